' Fills in the device-information meter view each time its controls update. It sets the style
' number and device name, then reformats the application and boot code version values. Whether
' versions are shown in full or abbreviated is decided once in Initialize, from the program's test
' mode.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.Utilities

Public Class MeterDeviceInfoController
    Inherits AppMeterController

    Private _showFullVersion As Boolean

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Test mode is read only here, so a later change to it does not affect versions already
        ' being formatted.
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' This override only calls the base handler.
    ''' </summary>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        MyBase.SetCtlEnabledState_Handler(ctl)
    End Sub

    Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The style number is taken from the SETTINGS collection.
        CType(View.ControlTable("StyleNumber"), BaslerMeterValue).Value = App.StyleNumber(SettingCollectionTypeEnum.SETTINGS)
        View.ControlTable("DeviceID").Text = App.GetRTSettingValue("DeviceName")

        ' Determine if full or abbreviated version should be displayed
        FormatVersion(CType(View.ControlTable("AppVersion"), BaslerMeterValue))
        ' FormatVersion rewrites the control's current value in place, so it relies on the control
        ' already holding the raw version from the update.
        FormatVersion(CType(View.ControlTable("BootCodeVersion"), BaslerMeterValue))
    End Sub

    Private Sub FormatVersion(ctl As BaslerMeterValue)
        ctl.Value = VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)
    End Sub

End Class
