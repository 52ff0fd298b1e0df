Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Public Class FrontPanelSettingsController
    Inherits AppController
    ''' <summary>
    ''' Last combo index seen, so a selection event that doesn't change the index does not trigger
    ''' LanguageChanged again.
    ''' </summary>
    Private _oldLanguageModule As Integer
    Private _aem As IAEM

#Region "Initialize"
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' CType throws if the application object doesn't implement IAEM. The field is assigned
        ' before base initialization runs.
        _aem = CType(app, IAEM)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub
#End Region

#Region "Event handlers"
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        Dim ctrlName As String = DirectCast(sender, Control).Name
        Select Case ctrlName
            Case "PanelLangSelection"
                If _oldLanguageModule <> GetSelectedIndex("PanelLangSelection") Then
                    LanguageChanged()
                    ' Assign the selected index to an integer to see if comm to AEM needs to be made again
                    _oldLanguageModule = GetSelectedIndex("PanelLangSelection")
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Need to clear out language module values when switching so they don't get set in the settings file
    ''' </summary>
    Private Sub LanguageChanged()
        ' Device info is requested again only when comms are valid and live. Offline, the module
        ' version and part number are overwritten with the not-applicable text so stale values
        ' don't reach the settings file.
        If App.ServiceManager.IsValidComms AndAlso App.IsLiveMode Then
            App.CustomAppRules.RequestExtraDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.CURRENT)
        Else
            App.SaveSettingByKey(App.CommonKeys.LanguageModuleVersion, Iem2020.NotApplicableString)
            App.SaveSettingByKey(App.CommonKeys.LanguageModulePartNum, Iem2020.NotApplicableString)
        End If
    End Sub
    Private Sub FrontPanelSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        Try
            ' The combo is rebuilt from the first three program entries. Fewer entries throw here,
            ' and that is caught and logged below.
            Dim menuList = App.GetScreenObject(CType(View, Control).Name, "PanelLangSelection", "").ComboProgramData
            Dim langModuleSettingName As String = App.GetSettingName(App.CommonKeys.ActiveGraphicsModule)
            Dim activeGraphicModule As Integer = CType(App.GetSettingValue(langModuleSettingName), Integer)

            Dim languageCombo = CType(AutoGenView.ControlTable("PanelLangSelection"), BaslerComboBoxAndLabel)
            languageCombo.Items.Clear()
            languageCombo.Items.Add(menuList(0))
            languageCombo.Items.Add(menuList(1))
            languageCombo.Items.Add(menuList(2))
            ' The stored active graphics module is used directly as a combo position (0 to 2).
            languageCombo.SelectedIndex = activeGraphicModule
            ' Taken after loading, so the next change check compares against the loaded value, not
            ' the user's previous choice.
            _oldLanguageModule = languageCombo.SelectedIndex
            languageCombo = Nothing
        Catch ex As Exception
            Log.Error(ex)
            'Primarly just don't want to break IXSATROPlus in case an error should occur related to the PanelLangSelection combo box
        End Try

    End Sub
#End Region

End Class
