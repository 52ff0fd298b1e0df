' Enables the remote output LEDs only while the CEM is enabled in the edited settings. Under the
' Type1 output style, LEDs numbered beyond a limit derived from the local output count are also
' disabled.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Resources

Public Class MeterRemoteOutputsController
    Inherits BaseMeterRemoteOutputsController

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        ' With the CEM disabled, every control is turned off, whatever its type.
        If Cem.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Edited) Then
            Dim style As ICEM.CEMOutputStyles = Cem.GetCemOutputStyle(SettingsCollection.SettingCollectionTypeEnum.Edited)
            If TypeOf ctl Is BaslerLEDAndLabel Then
                If style = ICEM.CEMOutputStyles.Type1 Then
                    ' Type1 allows outputs up to the local output count plus 18, e.g. 12 local
                    ' labels allow StatusOutput1 to StatusOutput30. The number is read from the
                    ' control name after removing "StatusOutput".
                    Dim lastOutputNumber As Integer = IoGenApp.OutputLabels.Length + 18
                    If CInt(ctl.Name.Replace("StatusOutput", "")) > lastOutputNumber Then
                        ctl.Enabled = False
                    Else
                        MyBase.SetCtlEnabledState_Handler(ctl)
                    End If
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Else
                MyBase.SetCtlEnabledState_Handler(ctl)
            End If
        Else
            ctl.Enabled = False
        End If
    End Sub

End Class
