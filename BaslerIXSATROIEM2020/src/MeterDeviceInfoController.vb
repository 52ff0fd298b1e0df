' Fills the device information screen. The load sharing, CEM and AEM group boxes are enabled only
' when that module is enabled in the connected settings. On each controls update it writes the
' style number and device ID, then reformats version strings in place through
' VersionUtils.FormatVerForBasler, with full detail only in test mode. A module's version fields
' are reformatted only when that module is enabled, which matches its group's enabled state.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterDeviceInfoController
    Inherits AppMeterController

#Region "Instance Data"

    ''' <summary>
    ''' Read once in Initialize from the program's test mode flag and passed to every version format
    ''' call.
    ''' </summary>
    Private _showFullVersion As Boolean

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Methods Overridden"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        ' Any control not named here falls through to the base rule.
        Select Case ctl.Name
            Case "LSMGroup"
                ctl.Enabled = IEM2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected)
            Case "CEMGroup"
                ctl.Enabled = Cem.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected)
            Case "AEMGroup"
                ctl.Enabled = Aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected)

            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated

        DirectCast(View.ControlTable("StyleNumber"), BaslerMeterValue).Value = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Connected)
        ' The device ID is written as plain text from the real-time setting
        ' systemActionGroup.unitNameData, not through a BaslerMeterValue.
        View.ControlTable("DeviceID").Text = App.GetRTSettingValue("systemActionGroup.unitNameData")

        FormatVersion(DirectCast(View.ControlTable("AppVersion"), BaslerMeterValue))
        FormatVersion(DirectCast(View.ControlTable("BootCodeVersion"), BaslerMeterValue))
        FormatVersion(DirectCast(View.ControlTable("LangModuleVersion"), BaslerMeterValue))

        'App Module Versions
        If Aem.AemEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected) Then
            FormatVersion(DirectCast(View.ControlTable("AemAppVersion"), BaslerMeterValue))
            FormatVersion(DirectCast(View.ControlTable("AemBootVersion"), BaslerMeterValue))
        End If

        If Cem.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected) Then
            FormatVersion(DirectCast(View.ControlTable("CemAppVersion"), BaslerMeterValue))
            FormatVersion(DirectCast(View.ControlTable("CemBootVersion"), BaslerMeterValue))
        End If

        If IEM2020.LoadSharingEnabled(SettingsCollection.SettingCollectionTypeEnum.Connected) Then
            FormatVersion(DirectCast(View.ControlTable("LsmAppVersion"), BaslerMeterValue))
            FormatVersion(DirectCast(View.ControlTable("LsmBootVersion"), BaslerMeterValue))
        End If
    End Sub

    Private Sub FormatVersion(ByVal ctl As BaslerMeterValue)
        ' The control's current text is the input, so the formatted result replaces the raw value
        ' that the same control showed.
        ctl.Value = VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)
    End Sub

#End Region


End Class
