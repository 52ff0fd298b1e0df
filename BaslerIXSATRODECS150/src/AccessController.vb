' Shows the TelnetEnable check box only in test mode. On any click routed here by the base class,
' it writes the box's state to setting 600191101 as "1" or "0".
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class AccessController
    Inherits BaseSettingsController

    Dim checkBox As BaslerCheckBox
    Private _app As IApplication

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        Me.checkBox = Me.AutoGenView.ControlTable("TelnetEnable")
        If app.ProgramData.InTestMode Then
            Me.checkBox.Visible = True
        Else
            Me.checkBox.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The base handler is not called, so every routed click resends the current check box state,
    ''' whichever control was clicked.
    ''' </summary>
    Protected Overrides Sub ControlClick(sender As Object, e As EventArgs)
        If Me.checkBox.CheckState = CheckState.Checked Then
            SaveAndSendDataToDevice("1", "600191101", False, False)
        Else
            SaveAndSendDataToDevice("0", "600191101", False, False)
        End If
    End Sub

End Class
