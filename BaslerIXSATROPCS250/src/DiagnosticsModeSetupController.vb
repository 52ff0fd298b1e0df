''' <summary>
''' Controller of DiagnosticsModeSetup: the password typed on the screen, when it equals the
''' diagnostics password setting, turns the application's diagnostics mode on.
''' </summary>
Public Class DiagnosticsModeSetupController
    Inherits AppController

    ''' <summary>
    ''' Compares the typed password with the diagnostics password setting
    ''' (AppCommonKeys.DiagnosticsPassword); a match turns diagnostics mode on and refreshes the
    ''' open screen, anything else is refused with a message.
    ''' </summary>
    Public Sub EnableDiagnostics()
        Dim found() As Control = View.Controls.Find("uiPassword", True)
        Dim password As String = If(found.Length > 0, found(0).Text, String.Empty)
        If TryEnableDiagnostics(password) Then
            App.RefreshActiveSettingsScreen(False, False)
            MessageBox.Show("Diagnostics mode is enabled.", App.ProgramData.DeviceName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("The password is not valid.", App.ProgramData.DeviceName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>True (and diagnostics mode on) when the password equals the diagnostics password setting.</summary>
    Friend Function TryEnableDiagnostics(ByVal password As String) As Boolean
        Dim expected As String = App.GetSettingValue(AppCommonKeys.DiagnosticsPassword)
        If String.IsNullOrEmpty(password) OrElse password <> expected Then Return False
        Pcs250.DiagnosticsMode = True
        Return True
    End Function

End Class
