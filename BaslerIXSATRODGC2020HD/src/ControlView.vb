Imports Basler.IXSATRO.CustomControls

Public Class ControlView

#Region "Public Methods"

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)

        ' The designer already sets these colors. They are applied again here, after switching to
        ' Standard style, so the emergency stop shows red.
        Me.uiEmergencyStopButton.FlatStyle = Windows.Forms.FlatStyle.Standard
        'Windows/Framework 4.0 appears to use a FLAT style, which ignores BackColor from Visual Studio
        Me.uiEmergencyStopButton.BackColor = System.Drawing.Color.Red
        Me.uiEmergencyStopButton.ForeColor = System.Drawing.Color.White
        MyBase.Initialize(controller)

    End Sub

#End Region

#Region "Objects"

#End Region


#Region "Event Definitions"

#End Region


End Class
