''' <summary>
''' Settings view for ten timer name boxes that receives its controller through Initialize and hands
''' each box's validation to that controller.
''' </summary>
Public Class LogicTimersView
    Inherits MainLibrary.BaseSettingsView

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        MyBase.Controller = controller
        ' The base keeps the general controller, while this typed copy serves the validation
        ' handler; CType throws InvalidCastException for any other controller type.
        _controller = CType(controller, LogicTimersController)
    End Sub

    Private Sub TimerName_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiTimer9Name.Validating, _
            uiTimer8Name.Validating, uiTimer7Name.Validating, uiTimer6Name.Validating, uiTimer5Name.Validating, _
            uiTimer4Name.Validating, uiTimer3Name.Validating, uiTimer2Name.Validating, uiTimer10Name.Validating, _
            uiTimer1Name.Validating
        ' Initialize must run before any name box validates, since _controller is otherwise
        ' Nothing.
        _controller.TimerName_Validating(sender, e)
    End Sub

    '////////////////////////////////////////////////////////////////////////
    ' PRIVATE DATA MEMBERS
    '////////////////////////////////////////////////////////////////////////
    Private _controller As LogicTimersController

End Class
