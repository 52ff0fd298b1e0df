' Settings controller that shows one checkbox only in test mode and, on each click, saves and
' sends "1" or "0" to the device depending on its checked state.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class AccessController
    Inherits BaseSettingsController

    Private checkBox As BaslerCheckBox

    Private _app As IApplication

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Read after MyBase.Initialize; ControlClick depends on this field being set.
        Me.checkBox = AutoGenView.ControlTable("TelnetEnable")

        If app.ProgramData.InTestMode Then
            Me.checkBox.Visible = True
        Else
            Me.checkBox.Visible = False
        End If
    End Sub

    Protected Overrides Sub ControlClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Indeterminate state also sends "0".
        If Me.checkBox.CheckState = CheckState.Checked Then
            SaveAndSendDataToDevice("1", "600191101", False, False)
        Else
            SaveAndSendDataToDevice("0", "600191101", False, False)
        End If
    End Sub

End Class
