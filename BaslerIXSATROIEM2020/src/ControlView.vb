Imports Basler.IXSATRO.MainLibrary
Partial Public Class ControlView
    Private _controller As ControlViewController
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        ' Standard style keeps the red back colour visible; a System-drawn button ignores
        ' BackColor.
        Me.uiEmergencyStopButton.FlatStyle = FlatStyle.Standard
        Me.uiEmergencyStopButton.BackColor = Color.Red
        Me.uiEmergencyStopButton.ForeColor = Color.White
        ' Controller must be a ControlViewController, otherwise this cast throws
        ' InvalidCastException.
        Me._controller = (CType(controller, ControlViewController))
        MyBase.Controller = controller
    End Sub

End Class
