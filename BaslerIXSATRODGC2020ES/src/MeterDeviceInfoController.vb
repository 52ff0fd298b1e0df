' Fills the device information screen. On each control update it writes the style number from
' offline settings and the device ID from a real-time setting. It then reformats each version
' value in place through FormatVerForBasler. Whether versions are shown in full is read from the
' application's test-mode flag in Initialize and kept for all later updates. The CEM group is
' enabled only by CemEnabled under actual settings, and the CEM versions are reformatted only
' while that same check passes.
Option Strict Off
Option Explicit On

Imports Basler.IXSATRO.DataLibrary

Public Class MeterDeviceInfoController
  Inherits AppMeterController

#Region "Member Variables"

  Dim _showFullVersion As Boolean

#End Region

#Region "Overrides"

  ''' <summary>
  ''' Calls the derived class's initialize function
  ''' </summary>
  ''' <param name="app"></param>
  ''' <param name="viewNameSuffix"></param>
  ''' <param name="viewText"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
             ByVal viewNameSuffix As String, ByVal viewText As String)
    ' Set before the base Initialize runs, so the flag is already in place for any update that
    ' follows.
    _showFullVersion = app.ProgramData.InTestMode
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>
  ''' Checks control name for prefix, then calls the base function to determine
  ''' if the control should be enabled.
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
    Dim settingCollectionType = SettingsCollection.SettingCollectionTypeEnum.Actual

    ' The CEM group skips the base enable rules; every other control still goes through them.
    Select Case ctl.Name
      Case DGC2020ES.CEMGroupCtlName
        ctl.Enabled = DGC2020ES.CEM.CemEnabled(settingCollectionType)
      Case Else
        MyBase.SetCtlEnabledState_Handler(ctl)
    End Select
  End Sub

#End Region

#Region "Event Handlers"

  Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    CType(View.ControlTable("StyleNumber"), CustomControls.BaslerMeterValue).Value = _
      App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Offline)
    View.ControlTable("DeviceID").Text = App.GetRTSettingValue("systemActionGroup.unitNameData")
    FormatVersion(CType(View.ControlTable("AppVersion"), CustomControls.BaslerMeterValue))
    FormatVersion(CType(View.ControlTable("BootCodeVersion"), CustomControls.BaslerMeterValue))
    FormatVersion(CType(View.ControlTable("LangModuleVersion"), CustomControls.BaslerMeterValue))
    FormatVersion(CType(View.ControlTable("FontModuleVersion"), CustomControls.BaslerMeterValue))

    If DGC2020ES.CEM.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Actual) Then
      FormatVersion(CType(View.ControlTable("CemAppVersion"), CustomControls.BaslerMeterValue))
      FormatVersion(CType(View.ControlTable("CemBootVersion"), CustomControls.BaslerMeterValue))
    End If
  End Sub

  ''' <summary>
  ''' Reformats the text the control already holds, so it works on whatever value the last update
  ''' left there.
  ''' </summary>
  Private Sub FormatVersion(ctl As CustomControls.BaslerMeterValue)
    ctl.Value = Utilities.VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)
  End Sub

#End Region

End Class
