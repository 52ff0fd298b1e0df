' Provides a label that can let mouse hit-testing pass through it at run time and that carries an
' auto-font opt-out flag through IAutoFont. Both flags are plain backing fields that the
' constructor sets to True. Only CaptureMouse changes behaviour here, inside WndProc. The designer
' attribute links BaslerLabelActionList to the label's smart-tag panel.
Imports Basler.IXSATRO.CustomControls.SmartTagDesigners

''' <summary>
''' Derived from Label.
''' </summary>
''' <remarks></remarks>

<System.ComponentModel.Designer(GetType(SmartTagScrollableControlDesigner(Of BaslerLabelActionList)))>
Partial Public Class BaslerLabel
    Inherits Label
    Implements IAutoFont

#Region "Member Variables"

    Private _CaptureMouse As Boolean
    Private _EnableAutoFont As Boolean
#End Region

#Region "Constructor"
    ''' <summary>
    ''' Both flags are set before InitializeComponent, so they match the DefaultValue(True)
    ''' attributes and any values assigned during initialization still take effect.
    ''' </summary>
    Public Sub New()
        CaptureMouse = True
        EnableAutoFont = True
        InitializeComponent()
    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Used to capture (or not) the mouse. Used in the run screens
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("Basler Properties")> _
  <System.ComponentModel.DefaultValue(True)> _
  <System.ComponentModel.Description("Tells the control whether or not to capture the mouse.")> _
    Public Property CaptureMouse() As Boolean
        Get
            Return _CaptureMouse
        End Get
        Set(ByVal value As Boolean)
            _CaptureMouse = value
        End Set
    End Property

    <System.ComponentModel.Category("Basler Properties")> _
<System.ComponentModel.DefaultValue(True)> _
<ComponentModel.Description("Set False to prevent BaseController from overriding design time font at run-time.")> _
    Public Property EnableAutoFont() As Boolean Implements IAutoFont.EnableAutoFont
        Get
            Return _EnableAutoFont
        End Get
        Set(ByVal value As Boolean)
            _EnableAutoFont = value
        End Set
    End Property

#End Region

#Region "WndProc"

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' In the designer every message goes to the base handler, so the label stays selectable
        ' and movable even when CaptureMouse is False.
        If Me.DesignMode Then
            MyBase.WndProc(m)
            Exit Sub
        End If

        'NCHITTEST is the event that looks at the mouse position to decide if focus change may happen
        'WM_NCHITTEST = 0x0084 analagous mouse event is WM_NCMOUSEMOVE = 0xa0
        If CaptureMouse = False AndAlso m.Msg = &H84 Then
            ' A hit-test result of -1 is HTTRANSPARENT, so Windows treats the label as see-through
            ' and sends the mouse input to the window beneath it. Returning here skips the base
            ' handler, which would otherwise overwrite this result.
            m.Result = New IntPtr(-1)
            Exit Sub
        End If
        MyBase.WndProc(m)

    End Sub

#End Region

End Class

''' <summary>
''' Supplies the smart-tag entries for BaslerLabel: a Main header followed by the Name and Text
''' properties, each with its caption and tooltip.
''' </summary>
Public Class BaslerLabelActionList
    Inherits SmartTagActionListBase

    Private _control As BaslerLabel

    Public Sub New(ByVal component As System.ComponentModel.IComponent)
        MyBase.New(component)
        ' The cast throws InvalidCastException if the designer attaches this list to a component
        ' that is not a BaslerLabel.
        _control = CType(component, BaslerLabel)
    End Sub

    Public Overrides Sub AddActionItems()
        MyBase.AddActionHeader("Main")
        AddActionProperty("Name", "Name:", "Main", "Set the control name")
        AddActionProperty("Text", "Text:", "Main", "Set the control text")
    End Sub

End Class
