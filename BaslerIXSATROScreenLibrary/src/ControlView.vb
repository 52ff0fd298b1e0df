Imports Basler.IXSATRO.MainLibrary

Public Class ControlView
    Inherits BaseMeterView

    Sub New()
        MyBase.New()
        'Init the .Net designer items
        InitializeComponent()
    End Sub

    Public Overrides Sub Initialize(ByVal controller As BaseController)
        'Mainly to make the emergency stop button correct
        uiEmergencyStopButton.FlatStyle = Windows.Forms.FlatStyle.Standard
        ' Standard style lets the red back color show; a System-style button ignores BackColor.
        uiEmergencyStopButton.BackColor = Color.Red
        uiEmergencyStopButton.ForeColor = Color.White
    End Sub

End Class
