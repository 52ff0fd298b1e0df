' Fills the device information screen: each time the base raises ControlsUpdated it writes the
' style number, device, station and user names into their controls, then rewrites the four version
' controls in place. The version text is passed through VersionUtils.FormatVerForBasler, with a
' full-or-short flag that is fixed once during Initialize from the program's test mode.
Option Explicit On 
Option Strict On

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.PCS_250.IMeter


Public Class MeterDeviceInfoController
    Inherits BaseMeterController

#Region " Required Initializations and Events "

    ''' <summary>
    ''' Copied from InTestMode only in Initialize, so a later change of test mode does not affect
    ''' how versions are shown.
    ''' </summary>
    Private _showFullVersion As Boolean

    Protected Overloads Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)

        _showFullVersion = app.ProgramData.InTestMode

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region


#Region " Private Methods "

    Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        DirectCast(View.ControlTable("StyleNumber"), BaslerMeterValue).Value = App.StyleNumber()
        View.ControlTable("DeviceID").Text = App.GetRTSettingValue(rtnDeviceName)
        View.ControlTable("StationID").Text = App.GetRTSettingValue(rtnStationName)
        View.ControlTable("UserID").Text = App.GetRTSettingValue(rtnUserID)

        ' FormatVersion reads each control's current Value and writes back the formatted text, so
        ' the raw version must already be in the control when this handler runs.
        FormatVersion(DirectCast(View.ControlTable("AppVersion"), BaslerMeterValue))
        FormatVersion(DirectCast(View.ControlTable("BootCodeVersion"), BaslerMeterValue))
        FormatVersion(DirectCast(View.ControlTable("ControlAppVersion"), BaslerMeterValue))
        FormatVersion(DirectCast(View.ControlTable("HMIAppVersion"), BaslerMeterValue))

    End Sub

    ''' <summary>
    ''' Formats the control's own Value in place and uses _showFullVersion to pick the full or short
    ''' form.
    ''' </summary>
    Private Sub FormatVersion(ByVal ctl As BaslerMeterValue)
        Dim val = ctl.Value
        ctl.Value = Basler.Utilities.VersionUtils.FormatVerForBasler(val, _showFullVersion)
    End Sub


#End Region


End Class
