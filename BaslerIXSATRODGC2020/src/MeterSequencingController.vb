' Controls on this screen keep the base enabling rule only while load sharing is enabled in the
' active settings collection; otherwise they are disabled.
Imports Basler.IXSATRO.DataLibrary

Public Class MeterSequencingController
    Inherits AppMeterController

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        Select Case True
            Case DGC2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.ActiveCollection)
                MyBase.SetCtlEnabledState_Handler(ctl)

            Case Else : ctl.Enabled = False
        End Select
    End Sub

End Class
