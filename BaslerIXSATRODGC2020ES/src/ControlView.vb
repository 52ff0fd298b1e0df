Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Public Class ControlView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView
    Private _controller As ControlViewController

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        'Buttons needed to turn on red to bring notice to user to press them
        uiEmergencyStopButton.FlatStyle = Windows.Forms.FlatStyle.Standard
        uiEmergencyStopButton.BackColor = Color.Red
        uiEmergencyStopButton.ForeColor = Color.White

        ' CType throws an InvalidCastException unless the controller is a ControlViewController,
        ' so MyBase.Controller is then left unset.
        _controller = CType(controller, ControlViewController)
        MyBase.Controller = controller
    End Sub
End Class
