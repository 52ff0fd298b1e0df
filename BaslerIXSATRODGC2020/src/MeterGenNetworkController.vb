' Decides whether each control on the generator network meter is enabled. Load sharing in the
' edited settings gates all of them.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterGenNetworkController
    Inherits AppMeterController

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        If DGC2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Edited) Then
            If TypeOf ctl Is BaslerMeterValue Then
                ' A meter value that reads exactly "-1" after trimming is greyed out. Any other
                ' value falls back to the base enable rule.
                If DirectCast(ctl, BaslerMeterValue).Value.Trim() = CStr(-1) Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Else
                MyBase.SetCtlEnabledState_Handler(ctl)
            End If
        Else
            ' With load sharing off in the edited settings, every control is disabled, whatever
            ' its type or value.
            ctl.Enabled = False
        End If
    End Sub

End Class
