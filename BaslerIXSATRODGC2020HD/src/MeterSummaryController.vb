' Drives the summary metering screen by deciding, per control, whether it is shown, hidden or
' disabled, and by keeping its labels in step with the device settings. Initialize keeps the
' application as IAEMex before base setup, and GetControlState and GetOfflineControlState check
' the tie-breaker setup, the generator CT and voltage connection modes and AEM1 presence. The
' Register overrides add metering keys and the power-factor lagging binary point to the base
' lists. After each ControlsUpdated event the generator label, the lagging real-time setting and
' the AEM1 RTD and thermocouple descriptions are refreshed.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterSummaryController
  Inherits AppMeterController

#Region " Private Members "
  ''' <summary>
  ''' Holds the same application object that Initialize receives, viewed through IAEMex;
  ''' GetControlState and UpdateAEMLabels read it, so both depend on Initialize having run.
  ''' </summary>
  Dim _aemApp As IAEMex
#End Region

  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    ' Assigned before MyBase.Initialize, so any override that runs during base initialization
    ' already sees the IAEMex reference.
    _aemApp = app

    MyBase.Initialize(app, viewNameSuffix, viewText)

  End Sub

  ''' <summary>
  ''' Only returns Disabled or Hidden itself; anything it does not force falls through to the base
  ''' state. For example, with GenCTConnection B, GenIA and GenIC are hidden while GenIB goes to the
  ''' base.
  ''' </summary>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum

    Dim ctlName As String = ctl.Name

    ' Covers every control whose name begins with Summary, not only the one named Summary, and
    ' reads online or offline settings depending on whether the device is connected.
    If ctl.Name.StartsWith("Summary") Then
      Dim SettingCollectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Online
      If Not App.IsConnected Then
        SettingCollectionType = SettingsCollection.SettingCollectionTypeEnum.Offline
      End If
      If Plugin.TieBreakerConfigured(SettingCollectionType) Then
        Return BaseMeterController.ControlStateEnum.Disabled
      End If
    End If

    Select Case ctlName
      Case "Summary"
        ' Summary and TieBrk are complementary: with a tie breaker configured, Summary is disabled
        ' and TieBrk goes to the base; without one, TieBrk is disabled.
        If Plugin.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Online) Then
          Return BaseMeterController.ControlStateEnum.Disabled
        End If
      Case "TieBrk"
        If Not Plugin.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Online) Then
          Return BaseMeterController.ControlStateEnum.Disabled
        End If
      Case "GenVA", "GenVB", "GenVC", "GenVAB", "GenVBC", "GenVCA"
        ' The six generator voltage readings are hidden only when the generator bus connection
        ' mode rules that phase out, as decided in IsVoltagePhaseEnabled.
        If Not IsVoltagePhaseEnabled(IDGC2020HD.SourceConfiguration.Generator, ctlName) Then
          Return BaseMeterController.ControlStateEnum.Hidden
        End If
      Case "GenIA"
        Select Case Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.Online)
          Case IDGC2020HD.GenCTConnectionModes.B, IDGC2020HD.GenCTConnectionModes.C, IDGC2020HD.GenCTConnectionModes.BC
            Return BaseMeterController.ControlStateEnum.Hidden
        End Select
      Case "GenIB"
        Select Case Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.Online)
          Case IDGC2020HD.GenCTConnectionModes.A, IDGC2020HD.GenCTConnectionModes.C, IDGC2020HD.GenCTConnectionModes.CA
            Return BaseMeterController.ControlStateEnum.Hidden
        End Select
      Case "GenIC"
        Select Case Plugin.GenCTConnection(SettingsCollection.SettingCollectionTypeEnum.Online)
          Case IDGC2020HD.GenCTConnectionModes.A, IDGC2020HD.GenCTConnectionModes.B, IDGC2020HD.GenCTConnectionModes.AB
            Return BaseMeterController.ControlStateEnum.Hidden
        End Select
      Case "AEM1"
        ' The indexed lookup on the IAEMex object gives a Boolean for AEM1 in online settings;
        ' when it is False the AEM1 control is hidden.
        If Not _aemApp(IAEMex.AemModules.Aem1, SettingsCollection.SettingCollectionTypeEnum.Online) Then
          Return BaseMeterController.ControlStateEnum.Hidden
        End If
      Case Else
        Return MyBase.GetControlState(ctl)
    End Select

    ' Reached by the matched cases that did not return above, so the base still decides their
    ' final state.
    Return MyBase.GetControlState(ctl)
  End Function 'GetControlState

  ''' <summary>
  ''' Only Summary and TieBrk are decided here, against offline settings and with the same
  ''' complementary rule as the online path; every other control goes to the base offline state.
  ''' </summary>
  Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
    Dim ctlName As String = ctl.Name
    Select Case ctlName
      Case "Summary"
        If Plugin.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Offline) Then
          Return BaseMeterController.ControlStateEnum.Disabled
        End If
      Case "TieBrk"
        If Not Plugin.TieBreakerConfigured(SettingsCollection.SettingCollectionTypeEnum.Offline) Then
          Return BaseMeterController.ControlStateEnum.Disabled
        End If
      Case Else
        Return MyBase.GetOfflineControlState(ctl)
    End Select

    Return MyBase.GetOfflineControlState(ctl)
  End Function 'GetOfflineControlState

  Public Overrides Sub RegisterAdditionalKeys(keys As RegisteredMeteringController.MeterKeys)
    ' The AEM1 RTD and thermocouple label keys are polled at Low priority, the five fixed keys
    ' below at High, and the base adds its own keys last.
    Array.ForEach(AppCommonKeys.AEM1RTDLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))
    Array.ForEach(AppCommonKeys.AEM1ThermoLabels, Sub(key) keys.Add(key, RegisteredMeteringController.MeteringPriority.Low))

    keys.Add("600680000", RegisteredMeteringController.MeteringPriority.High)
    keys.Add("600870309", RegisteredMeteringController.MeteringPriority.High)
    keys.Add("408103066", RegisteredMeteringController.MeteringPriority.High)
    keys.Add("1901000", RegisteredMeteringController.MeteringPriority.High)
    keys.Add("502000000", RegisteredMeteringController.MeteringPriority.High)

    MyBase.RegisterAdditionalKeys(keys)

  End Sub

  Public Overrides Sub RegisterAdditionalBinaryPoints(ByVal binaryPoints As System.Collections.Generic.IList(Of Integer))

    ' Registers the same binary point that UpdateLeadLag later reads through GetBpiValue.
    binaryPoints.Add(App.Dac.BinaryPoints.GetBPI("POWERMETER1_PF_LAGGING"))
    MyBase.RegisterAdditionalBinaryPoints(binaryPoints)

  End Sub 'RegisterAdditionalBinaryPoints

  ''' <summary>
  ''' Runs after every control update: the label refresh may trigger a relayout before the lagging
  ''' value and the AEM descriptions are written.
  ''' </summary>
  Private Sub MeterSummaryController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    UpdateBusLabels()
    UpdateLeadLag()
    UpdateAEMLabels()
  End Sub 'MeterSummaryController_ControlsUpdated

#Region " Private methods "

  ''' <summary>
  ''' Starts as True and is cleared only in three cases. With 1PhaseAB, GenVBC, GenVCA and GenVC are
  ''' hidden. With 1PhaseAC, GenVAB, GenVBC and GenVB are hidden. With Delta, the line-to-neutral
  ''' readings GenVA, GenVB and GenVC are hidden only when GroundedDeltaInput is 0. Any other mode
  ''' keeps every phase.
  ''' </summary>
  Private Function IsVoltagePhaseEnabled(ByVal bus As IDGC2020HD.SourceConfiguration, ByVal ctlName As String) As Boolean

    IsVoltagePhaseEnabled = True

    Select Case Plugin.BusVoltageConnection(bus, SettingsCollection.SettingCollectionTypeEnum.Online)
      Case IDGC2020HD.GeneratorConnectionModes._1PhaseAB
        Select Case ctlName
          Case "GenVBC", "GenVCA", "GenVC"
            IsVoltagePhaseEnabled = False
        End Select
      Case IDGC2020HD.GeneratorConnectionModes._1PhaseAC
        Select Case ctlName
          Case "GenVAB", "GenVBC", "GenVB"
            IsVoltagePhaseEnabled = False
        End Select
      Case IDGC2020HD.GeneratorConnectionModes.Delta
        Select Case ctlName
          Case "GenVA", "GenVB", "GenVC"
            If Plugin.GroundedDeltaInput = 0 Then
              IsVoltagePhaseEnabled = False
            End If
        End Select
    End Select

  End Function

  Private Sub UpdateBusLabels()

    ' Reads the setting from the connected device or from the loaded file.
    Dim stringValue As String = GetDeviceOrFileSettingValueByKey("600330000")

    Dim layout_change As Boolean = False

    ' The screen is laid out again only when the Gen label text actually changes, so an unchanged
    ' value costs no relayout on each update.
    If Not AutoGenView.ControlTable("Gen").Text.Equals(stringValue) Then
      layout_change = True
    End If

    AutoGenView.ControlTable("Gen").Text = stringValue

    If layout_change Then
      ResizeAndLayoutScreen()
    End If

  End Sub

  Private Sub UpdateLeadLag()
    ' Copies the live state of the power-factor lagging binary point into a real-time setting
    ' under the same name.
    App.SaveRTSetting("POWERMETER1_PF_LAGGING", GetBpiValue(App.Dac.BinaryPoints.GetBPI("POWERMETER1_PF_LAGGING")))
  End Sub

  Private Sub UpdateAEMLabels()

    Dim SettingCollectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Online
    If Not App.IsConnected Then
      SettingCollectionType = SettingsCollection.SettingCollectionTypeEnum.Offline
    End If

    ' Label arrays are 0-based and control names 1-based, so index 1 writes element 0 to AEM1RTD1.
    ' An empty array skips the loop, and each index needs a BaslerMeterValue control of that name
    ' for the DirectCast.
    For rtdIndex As Integer = 1 To _aemApp.RemoteRTDInputLabels(IAEMex.AemModules.Aem1, SettingCollectionType).Length
      Dim controlName As String = String.Format("AEM1RTD{0}", rtdIndex)
      Dim descriptionText As String = _aemApp.RemoteRTDInputLabels(IAEMex.AemModules.Aem1, SettingCollectionType)(rtdIndex - 1)
      DirectCast(AutoGenView.ControlTable(controlName), CustomControls.BaslerMeterValue).Description = descriptionText
    Next

    For thermoIndex As Integer = 1 To _aemApp.RemoteThermoInputLabels(IAEMex.AemModules.Aem1, SettingCollectionType).Length
      Dim controlName As String = String.Format("AEM1TC{0}", thermoIndex)
      Dim descriptionText As String = _aemApp.RemoteThermoInputLabels(IAEMex.AemModules.Aem1, SettingCollectionType)(thermoIndex - 1)
      DirectCast(AutoGenView.ControlTable(controlName), CustomControls.BaslerMeterValue).Description = descriptionText
    Next

  End Sub
#End Region


End Class
