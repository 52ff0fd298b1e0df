' Fills the device information view with the style number, the device, station and user
' identifiers, and formatted firmware versions. It also keeps the style number out of printouts.
' Initialize records whether the program is in test mode. The identifier keys are registered so
' their runtime values are present when ControlsUpdated copies them into the view. FormatVersion
' then reformats the application and boot code versions using the test-mode flag.
Imports System.Runtime.InteropServices
Imports System.Drawing

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities.BinaryUtils


Public Class MeterDeviceInfoController
    Inherits AppMeterController

    ''' <summary>
    ''' True in test mode; decides whether FormatVersion shows the full version or the formatted
    ''' short form.
    ''' </summary>
    Private _showFullVersion As Boolean

    Sub New()
    End Sub

#Region " Overrides "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The flag is captured before the base initialization runs, so it is already set before
        ' any later version formatting.
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Overrides Function IsControlPrintable(ByVal ctl As System.Windows.Forms.Control) As Boolean
        'Overriding for device information to exclude the StyleNumber control as it is already 
        'included in the tables
        If ctl.Name = "StyleNumber" Then Return False
        ' Every control other than StyleNumber uses the base printability rule.
        Return MyBase.IsControlPrintable(ctl)
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)

        ' The station name is registered at Low priority and the user ID at High priority.
        ' ControlsUpdated reads both back from the runtime settings.
        keys.Add(App.GetSettingKey("UserProgrammableLabels.StationNameLabel"), RegisteredMeteringController.MeteringPriority.Low)
        keys.Add(App.GetSettingKey("UserProgrammableLabels.UserID"), RegisteredMeteringController.MeteringPriority.High)

        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The style number is always taken from the runtime settings.
        CType(View.ControlTable("DeviceInfo_StyleNumber"), BaslerMeterValue).Value = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RuntimeSettings)
        View.ControlTable("DeviceID_DeviceID").Text = App.GetRTSettingValue("DeviceName")
        View.ControlTable("DeviceID_StationID").Text = App.GetRTSettingValue("UserProgrammableLabels.StationNameLabel")
        View.ControlTable("DeviceID_UserID").Text = App.GetRTSettingValue("UserProgrammableLabels.UserID")

        ' Both version controls are rewritten in place after each update, using the same test-mode
        ' flag.
        FormatVersion(CType(View.ControlTable("DeviceInfo_AppVersion"), BaslerMeterValue))
        FormatVersion(CType(View.ControlTable("DeviceInfo_BootCodeVersion"), BaslerMeterValue))
    End Sub

    Private Sub FormatVersion(ByVal ctl As BaslerMeterValue)
        ' Replaces the control's current value with its formatted form.
        ctl.Value = Basler.Utilities.VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)
    End Sub

#End Region

End Class
