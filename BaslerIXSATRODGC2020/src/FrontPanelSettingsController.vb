Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class FrontPanelSettingsController
    Inherits AppController

#Region "Override Screen Methods"

    ''' <summary>
    ''' Only the language selector reacts to an index change on this screen.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case "PanelLangSelection"
                LanguageChanged()
        End Select
    End Sub

#End Region

#Region "Private Methods"

    Private Sub LanguageChanged()
        ' While connected live, the language module details are re-read from the device rather
        ' than cleared.
        If App.ServiceManager.IsValidComms AndAlso App.IsLiveMode Then
            App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.Settings)
        Else
            ' If any screen that sets the ml filename gets changed out of live mode we should reset Language info so IXSATRO behaves as expected when switching between devices.
            App.SaveSettingByKey(App.CommonKeys.LanguageModuleVersion, Dgc2020.NotApplicableString)
            App.SaveSettingByKey(App.CommonKeys.LanguageModulePartNum, Dgc2020.NotApplicableString)
        End If
    End Sub


    Private Sub FrontPanelSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The battery charger display stays editable only while the NFPA level is at or below
        ' Unsupported.
        SetEnabled("PanelBatteryChargerDisplay", CType(App, IDGC2020).NfpaLevel <= IDGC2020.NfpaLevels.Unsupported)
    End Sub


#End Region

End Class
