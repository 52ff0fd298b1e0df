''' <summary>
''' Settings for sensing alarm config's/fail alarm action delays.  (View layer for the MVC pattern.)
''' </summary>
''' <remarks>[MVC Pattern] View and Controller collaborate via events.</remarks>
Public Class SenderFailSettingsView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region "Member/Field/Attribute Definitions"
    '[MVC Pattern]
    ' View and Controller know of each other
    Private _controller As SenderFailSettingsController
#End Region

#Region "Methods and Functions"
#Region "Initialization"
    ''' <summary>
    ''' If any initialization of the class is necessary, do it here.
    ''' </summary>
    ''' <remarks>[MVC Pattern] Called by... Controller Code</remarks>
    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' DirectCast throws InvalidCastException unless the controller is a
        ' SenderFailSettingsController or Nothing, so this view only pairs with its own controller
        ' type.
        _controller = DirectCast(controller, SenderFailSettingsController)
        ' The base view holds the same controller object.
        MyBase.Controller = controller
    End Sub
#End Region
#End Region
End Class
