' Refreshes the breaker configuration description and diagram from the plugin for a chosen
' settings collection, defaulting to Settings. The label is skipped when the view lacks it, but
' BkrPicture must exist. Resizing rules run afterwards because the new diagram can change the
' layout.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.DGC_2020HD.MLString
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.Logger

Public Class BaseBreakerHardwareController
    Inherits AppController

    Protected Sub UpdateBreakerConfig(Optional ByVal defaultSetting As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings)
        Dim bkrConfig As BaslerLabel = TryCast(View.ControlTable("BkrConfig"), BaslerLabel)
        If Not bkrConfig Is Nothing Then
            bkrConfig.Text = Plugin.SystemBreakerConfigurationDescription(defaultSetting)
        End If

        Dim bkrPic As PictureBox = CType(View.ControlTable("BkrPicture"), PictureBox)
        bkrPic.Image = Plugin.SystemBreakerConfigurationDiagram(defaultSetting)
        LayoutController.RunResizingRules()

    End Sub

End Class
