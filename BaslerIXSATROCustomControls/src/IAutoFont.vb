Imports System.ComponentModel

''' <summary>
''' This interface allows the caller to require the implemented class to support font resizing based on
''' screen resolution.
''' </summary>
''' <remarks>Implementing this interface declares the class to be resizable. It must maintain
''' a property or field named EnableAutoFont with at least a get accessor, preferable get/set. It
''' has to be a Public InstanceReadAndWrite, Boolean, and marked with the [Category("Basler Properties")]
''' attribute.</remarks>
Public Interface IAutoFont

    ''' <summary>
    ''' Allows the client to prevent the BaseController from automatically resizing control
    ''' font at run-time.
    ''' </summary>
    <Category("Basler Properties"),
        DefaultValue(True),
        Description("Set False to prevent BaseController from overriding design time font at run-time.")>
    Property EnableAutoFont() As Boolean

End Interface
