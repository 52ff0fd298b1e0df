' Drives a meter view for the thermal protection inputs of one of four AEM modules, chosen by the
' suffix "1" to "4" in Initialize. The module, its number and its function value set there drive
' everything else. They determine the binary point names behind the LED bits and the metering keys
' to register. They also set the enabled and function-disabled checks and the input labels
' reapplied on each ControlsUpdated.
Option Explicit On

Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary.RegisteredMeteringController.MeteringPriority

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterThermoInputsController

  Inherits AppMeterController

  ''' <summary>
  ''' Set once in Initialize from the application; later calls use it to read module state and
  ''' labels.
  ''' </summary>
  Private _aemApp As IAEMex
  Private _aemModule As IAEMex.AemModules = IAEMex.AemModules.Unknown
  Private _aemModuleNumber As Integer = 0
  Private _function As FunctionListEnum

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String,
                                   ByVal viewText As String)

    Me._aemApp = CType(app, IAEMex)
    ' Any other suffix leaves the module Unknown, the number 0 and the function at its default
    ' value.
    Select Case viewNameSuffix
      Case "1"
        Me._aemModule = IAEMex.AemModules.Aem1
        Me._aemModuleNumber = 1
        Me._function = FunctionListEnum.ThermoProtection1
      Case "2"
        Me._aemModule = IAEMex.AemModules.Aem2
        Me._aemModuleNumber = 2
        Me._function = FunctionListEnum.ThermoProtection2
      Case "3"
        Me._aemModule = IAEMex.AemModules.Aem3
        Me._aemModuleNumber = 3
        Me._function = FunctionListEnum.ThermoProtection3
      Case "4"
        Me._aemModule = IAEMex.AemModules.Aem4
        Me._aemModuleNumber = 4
        Me._function = FunctionListEnum.ThermoProtection4
    End Select

    MyBase.Initialize(app, viewNameSuffix, viewText)

  End Sub

#Region "ControllerEvents"
  ''' <summary>
  ''' For inputs 1 and 2, looks up the threshold-1 trip, alarm and pre-alarm points of this module
  ''' and uses each index as a starting bit. For example, module 2, input 1 reads
  ''' "AEM2_THERMPROTECTION1_THRESH1_TRIP". An exception is logged and skips the remaining lookups.
  ''' </summary>
  Private Sub MeterThermoInputsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    Try
      For index As Integer = 1 To 2
        Me.SetStatusBitNumber(String.Format("Input{0}", index), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_THERMPROTECTION{1}_THRESH1_TRIP", _aemModuleNumber, index)))
        Me.SetAlarmBitNumber(String.Format("Input{0}", index), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_THERMPROTECTION{1}_THRESH1_ALARM", _aemModuleNumber, index)))
        Me.SetPreAlarmBitNumber(String.Format("Input{0}", index), Me.App.Dac.BinaryPoints.GetBPI(String.Format("AEM{0}_THERMPROTECTION{1}_THRESH1_PREALARM", _aemModuleNumber, index)))
      Next
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Labels are reapplied on every update, so label settings read later from the device appear on
  ''' screen.
  ''' </summary>
  Private Sub MeterThermoInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    Me.SetProgrammableLabels(Me._aemApp.RemoteThermoInputLabels(Me._aemModule, SettingCollectionTypeEnum.MeterAndAppSetting))
  End Sub
#End Region

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Me.View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
  End Sub

  ''' <summary>
  ''' The view counts as disabled when the module's thermal protection function is disabled by the
  ''' style settings.
  ''' </summary>
  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return Me.FDApp.IsFunctionDisabledbyStyle(Me._function, "", SettingCollectionTypeEnum.MeterAndAppSetting)
  End Function

  ''' <summary>
  ''' Every control is disabled while the module itself is not enabled.
  ''' </summary>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As BaseMeterController.ControlStateEnum
    If Not Me.IsEnabled Then
      Return BaseMeterController.ControlStateEnum.Disabled
    Else
      Return MyBase.GetControlState(ctl)
    End If

  End Function

  ''' <summary>
  ''' Registers the module's label keys at system metering priority plus one module key at immediate
  ''' priority. An Unknown module adds only the base class keys.
  ''' </summary>
  Public Overrides Sub RegisterAdditionalKeys(ByVal keys As RegisteredMeteringController.MeterKeys)
    Select Case Me._aemModule
      Case IAEMex.AemModules.Aem1
        Array.ForEach(Of String)(AppCommonKeys.AEM1ThermoLabels, Sub(key As String)
                                                                   keys.Add(key, SystemMetering)
                                                                 End Sub)
        keys.Add("600680000", RegisteredMeteringController.MeteringPriority.Immediate)

      Case IAEMex.AemModules.Aem2
        Array.ForEach(Of String)(AppCommonKeys.AEM2ThermoLabels, Sub(key As String)
                                                                   keys.Add(key, SystemMetering)
                                                                 End Sub)
        keys.Add("601680000", RegisteredMeteringController.MeteringPriority.Immediate)

      Case IAEMex.AemModules.Aem3
        Array.ForEach(Of String)(AppCommonKeys.AEM3ThermoLabels, Sub(key As String)
                                                                   keys.Add(key, SystemMetering)
                                                                 End Sub)
        keys.Add("602680000", RegisteredMeteringController.MeteringPriority.Immediate)

      Case IAEMex.AemModules.Aem4
        Array.ForEach(Of String)(AppCommonKeys.AEM4ThermoLabels, Sub(key As String)
                                                                   keys.Add(key, SystemMetering)
                                                                 End Sub)
        keys.Add("603680000", RegisteredMeteringController.MeteringPriority.Immediate)

    End Select

    MyBase.RegisterAdditionalKeys(keys)

  End Sub

  Private Function IsEnabled() As Boolean
    Return Me._aemApp.AemEnabled(Me._aemModule, SettingCollectionTypeEnum.MeterAndAppSetting)
  End Function

  Private Sub SetStatusBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer)
    Me.SetContainerBitNumbers(String.Format("{0}Status", inputName), startingBitNumber)
  End Sub

  Private Sub SetAlarmBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer)
    Me.SetContainerBitNumbers(String.Format("{0}Alarm", inputName), startingBitNumber, True)
  End Sub

  Private Sub SetPreAlarmBitNumber(ByVal inputName As String, ByVal startingBitNumber As Integer)
    Me.SetContainerBitNumbers(String.Format("{0}PreAlarm", inputName), startingBitNumber, True)
  End Sub

  ''' <summary>
  ''' Each container has four threshold LEDs with bits four apart, so starting bit 20 gives 20, 24,
  ''' 28 and 32. The alarm and pre-alarm LEDs show red when active.
  ''' </summary>
  Private Sub SetContainerBitNumbers(ByVal containerName As String, ByVal startingBitNumber As Integer, Optional ByVal isAlarm As Boolean = False)
    For index As Integer = 1 To 4
      Me.SetLEDBitNumber(String.Format("{0}Threshold{1}", containerName, index), startingBitNumber + ((index - 1) * 4))
      If isAlarm Then
        Me.SetActiveColorToRed(String.Format("{0}Threshold{1}", containerName, index))
      End If
    Next
  End Sub

  ''' <summary>
  ''' Label i goes to input i+1, and the number of inputs set follows the array length.
  ''' </summary>
  Private Sub SetProgrammableLabels(ByVal labels As String())

    For labelIndex As Integer = 0 To labels.Length - 1
      Me.SetProgrammableLabel(String.Format("Input{0}", 1 + labelIndex), labels(labelIndex))
    Next

  End Sub

  ''' <summary>
  ''' Puts the same text on the value control's description and on the input's own control.
  ''' </summary>
  Private Sub SetProgrammableLabel(ByVal inputName As String, ByVal label As String)
    CType(Me.AutoGenView.ControlTable(String.Format("{0}Value", inputName)), BaslerMeterValue).Description = label
    Me.AutoGenView.ControlTable(inputName).Text = label
  End Sub

End Class
