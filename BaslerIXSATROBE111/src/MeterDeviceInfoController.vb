' Fills the device information view each time the base controller raises ControlsUpdated. The
' style number and the device, station and user ID labels come from the application's runtime
' settings. The three version values are then rewritten through VersionUtils.FormatVerForBasler,
' with the full-version flag captured once in Initialize from test mode.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class MeterDeviceInfoController
    Inherits BaseMeterController


#Region " Private "

    ''' <summary>
    ''' Set from InitTestMode only in Initialize, so a later change of test mode is not seen until
    ''' the controller is initialized again.
    ''' </summary>
    Private _showFullVersion As Boolean

#End Region

    ''' <summary>
    ''' Creates a new instance of MeterDeviceInfoController.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    Protected Overrides Sub Initialize(ByVal appInstance As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Captured before base initialization so the flag is already in place for any update that
        ' follows.
        _showFullVersion = appInstance.ProgramData.InTestMode
        MyBase.Initialize(appInstance, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CType(View.ControlTable("StyleNumber"), BaslerMeterValue).Value = App.StyleNumber(SettingCollectionTypeEnum.Meter)
        View.ControlTable("DeviceID").Text = App.GetRTSettingValue("DeviceName")
        View.ControlTable("StationID").Text = App.GetRTSettingValue("StationName")
        View.ControlTable("UserID").Text = App.GetRTSettingValue("UserProgrammableLabels.UserID")

        ' Formats in place: the value read is whatever the control holds when this handler runs,
        ' and the formatted text replaces it.
        FormatVersion(CType(View.ControlTable("AppVersion"), BaslerMeterValue))
        FormatVersion(CType(View.ControlTable("BootCodeVersion"), BaslerMeterValue))
        FormatVersion(CType(View.ControlTable("LangModuleVersion"), BaslerMeterValue))
    End Sub

    Private Sub FormatVersion(ByVal ctl As BaslerMeterValue)
        ctl.Value = VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)
    End Sub
End Class
