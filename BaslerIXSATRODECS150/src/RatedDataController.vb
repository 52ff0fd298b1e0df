' Backs the rated data screen in three ways: it recomputes the displayed current, real power and
' reactive power from stored settings, it re-ranges dependent setpoints when three rating controls
' change, and it keeps the power factor control inside a two-band range supplied by the
' IRegulation application. Validation, ranges and calculations all go through _app, which
' Initialize sets. CheckFieldCurrentSettings is shared, so StyleNumberController also uses it to
' clamp a fixed list of settings to their maxima and show one combined warning.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

Public Class RatedDataController
    Inherits AppController

#Region "Class Variable Declarations"

  ''' <summary>
  ''' Assigned from the app passed to Initialize, which converts it implicitly to IRegulation;
  ''' Nothing until then.
  ''' </summary>
  Private _app As IRegulation

#End Region

#Region "Initialization/Dispose Functions"

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _app = app
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>Attach to events here.</summary>
  Private Sub _RatedDataControllerController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

    'Setup Delegates
    AddRule(DirectCast(View.ControlTable("GenDataRating"), NumericTextBoxAndLabel).Name, AddressOf UpdateForKVAChange)
    ' Each rule ties a control name to a routine, so a change to GenDataRating, GenDataVoltage or
    ' FieldDataCurrentFullLoad re-ranges the four setpoints in the matching UpdateFor method.
    AddRule(DirectCast(View.ControlTable("GenDataVoltage"), NumericTextBoxAndLabel).Name, AddressOf UpdateForVoltsChange)
    AddRule(DirectCast(View.ControlTable("FieldDataCurrentFullLoad"), NumericTextBoxAndLabel).Name, AddressOf UpdateForFcRChange)
  End Sub

  Private Sub View_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    UpdateCalculatedControls()
  End Sub

#End Region

#Region "Overrides"

  Protected Overrides Sub ControlValidating(sender As Object, e As ValidatingEventArgs)
    Select Case CType(sender, Control).Name
      ' Power factor validation is delegated to the application; all other controls use base
      ' validation.
      Case "GenDataPowerFactor"
        _app.ValidateRatedPF(CType(sender, INumericControl), e)
      Case Else
        MyBase.ControlValidating(sender, e)
    End Select
  End Sub

  Protected Overrides Function GetDescFromSettingNameRef(settingNameRef As String) As String
    Select Case settingNameRef
      ' The two ambient choices get descriptions from fixed limits of 70 and 55 degrees Celsius.
      Case "AmbientTemp0"
        Return GetAmbientTempDescription(70)
      Case "AmbientTemp1"
        Return GetAmbientTempDescription(55)
      Case Else
        Return MyBase.GetDescFromSettingNameRef(settingNameRef)
    End Select
  End Function

  ''' <summary>
  ''' For the power factor control, the minimum shown is the upper band's Min and the maximum is the
  ''' lower band's Max. The device increment is used only when it is numeric and not "0"; otherwise
  ''' formattedIncrement keeps the caller's value.
  ''' </summary>
  Public Overrides Sub UseCustomSettingInfo(ByRef ctl As INumericControl, ByRef formattedMin As String, ByRef formattedMax As String, ByRef formattedIncrement As String)
    Dim pfRange = _app.GetDefaultPFRange
    With ctl
      Select Case ctl.ControlName
        Case "GenDataPowerFactor"
          formattedMin = pfRange.UpperBand.Min
          formattedMax = pfRange.LowerBand.Max
          If IsNumeric(.DeviceNumIncrement) And .DeviceNumIncrement <> "0" Then
            formattedIncrement = .DeviceNumIncrement
          End If
        Case Else
          MyBase.UseCustomSettingInfo(ctl, formattedMin, formattedMax, formattedIncrement)
      End Select
    End With
  End Sub

  ''' <summary>
  ''' A power factor step outside LowerBand.Min to UpperBand.Max is cancelled. When the old and new
  ''' values are both 1, or both -1, the step is cancelled and the value is set directly: to -1 for
  ''' a positive increment, otherwise to 1.
  ''' </summary>
  Protected Overrides Sub ControlSpinChangeValidating(sender As Object, e As SpinChangeValidatingEventArgs)
    Dim pfRange = _app.GetDefaultPFRange
    Select Case CType(sender, Control).Name
      Case "GenDataPowerFactor"
        If e.NewValue < Convert.ToDouble(pfRange.LowerBand.Min) Or e.NewValue > Convert.ToDouble(pfRange.UpperBand.Max) Then
          e.Cancel = True
        ElseIf e.OriginalValue = 1 And e.NewValue = 1 _
        Or e.OriginalValue = -1 And e.NewValue = -1 Then
          If Convert.ToDouble(e.NumIncrement) > 0 Then
            e.Cancel = True
            SetValue(CType(sender, Control).Name, "-1", True, False)
          Else
            e.Cancel = True
            SetValue(CType(sender, Control).Name, "1", True, False)
          End If
        Else
          If Convert.ToDouble(e.NumIncrement) > 0 Then
            ' A value strictly between LowerBand.Max and UpperBand.Min moves to a band edge by
            ' step direction. With -0.6 and 0.6 as those edges, 0.2 becomes -0.6 on an upward step
            ' and 0.6 on a downward one. A zero increment leaves it as is.
            If e.NewValue > pfRange.LowerBand.Max And e.NewValue < pfRange.UpperBand.Min Then
              e.NewValue = pfRange.LowerBand.Max
            End If
          ElseIf Convert.ToDouble(e.NumIncrement) < 0 Then
            If e.NewValue > pfRange.LowerBand.Max And e.NewValue < pfRange.UpperBand.Min Then
              e.NewValue = pfRange.UpperBand.Min
            End If
          End If
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Every click asks for confirmation. On No, the sender, which must be a BaslerCheckBox, goes
  ''' back to OldState while ViewActive is off, and ViewActive is then restored to its earlier
  ''' value. The base handler runs for either answer, and e is not cancelled here.
  ''' </summary>
  Public Overrides Sub BeforeControlClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Dim msg As String = MLString.ml_string(7018, "This setting may cause damage to the system.  Do you want to proceed?")
    Dim caption As String = String.Format(MLString.ml_string(7019, "{0} Warning"), App.ProgramData.DeviceName)
    Dim result As DialogResult = MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

    If result = System.Windows.Forms.DialogResult.No Then
      Dim viewState = ViewActive
      ViewActive = False
      With DirectCast(sender, BaslerCheckBox)
        .Checked = .OldState
      End With
      ViewActive = viewState
    End If

    MyBase.BeforeControlClick(sender, e)
  End Sub

  ''' <summary>
  ''' Derived displays are recalculated from the stored settings before the base handler runs.
  ''' </summary>
  Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
    UpdateCalculatedControls()
    MyBase.ControlSaved(sender, e)
  End Sub

  Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
    ' A new ambient choice clamps the field-current settings, possibly sending to the device, and
    ' then refreshes every control.
    If CType(sender, Control).Name = "AmbientTemp" Then
      CheckFieldCurrentSettings(App, View)
      UpdateAllControls()
    End If

    MyBase.ControlSelectedIndexChanged(sender, e)
  End Sub

  ''' <summary>
  ''' Sixteen fixed keys are checked in order, and one warning line is collected per clamped
  ''' setting. The lines are joined with newlines and shown in a single box only when at least one
  ''' setting was clamped.
  ''' </summary>
  Public Shared Sub CheckFieldCurrentSettings(app As IApplication, owner As ContainerControl)
    Dim warningSettings As New List(Of String)

    CheckForUpdate("507000001", app, warningSettings, owner)
    CheckForUpdate("507000000", app, warningSettings, owner)
    CheckForUpdate("200020005", app, warningSettings, owner)
    CheckForUpdate("200020021", app, warningSettings, owner)
    CheckForUpdate("200020006", app, warningSettings, owner)
    CheckForUpdate("200020022", app, warningSettings, owner)
    CheckForUpdate("200020000", app, warningSettings, owner)
    CheckForUpdate("200020016", app, warningSettings, owner)
    CheckForUpdate("200020002", app, warningSettings, owner)
    CheckForUpdate("200020018", app, warningSettings, owner)
    CheckForUpdate("200020001", app, warningSettings, owner)
    CheckForUpdate("200020017", app, warningSettings, owner)
    CheckForUpdate("200020025", app, warningSettings, owner)
    CheckForUpdate("200020009", app, warningSettings, owner)
    CheckForUpdate("200020012", app, warningSettings, owner)
    CheckForUpdate("200020028", app, warningSettings, owner)

    If warningSettings.Count > 0 AndAlso Not String.IsNullOrWhiteSpace(warningSettings.ToString) Then
      Dim warning = String.Join(Environment.NewLine, warningSettings.ToArray)
      Dim message = MLString.ml_string(7981, "The following settings will be limited to their Minimum or Maximum value.  Please verify these settings are still acceptable.")
      Dim header As String = MLString.ml_string(7982, "Setting warnings")
      CustomMessageBoxController.ShowMessage(owner, message, warning, header, MessageBoxButtons.OK, MessageBoxIcon.Warning, False, True)
    End If
  End Sub

  ''' <summary>
  ''' Finds the setting's work object for the active CCData and its element attribute for the
  ''' configuration it belongs to. Only the upper limit is tested: a larger value is replaced by
  ''' attr.Maximum, which is sent to the device in live mode with valid comms and otherwise only
  ''' saved. A warning naming the screen control is then added.
  ''' </summary>
  Private Shared Sub CheckForUpdate(SettingKey As String, app As IApplication, ByRef settingsList As List(Of String), owner As ContainerControl)
    Dim swi As MainLibrary.ScreenObjectCollection.ScreenObjectItem = app.Dac.GetWorkObject(SettingKey, app.ActiveCCData())
    Dim formattedMax As Double = FormatUtils.Format(CDbl(app.GetSettingValueByKey(SettingKey)), app.GetSettingFormat(SettingKey), "0")
    Dim attr As DataLibrary.ElementAttribute = swi.ElementAttribute(app.GetConfigurationMembership(swi.SettingName, swi.ElementAttributeName))
    Dim screenControlName As String = app.Dac.ScreenObjects.GetUserSettingName(swi.SettingName)
    Dim warningMessage As String = String.Empty
    'enforce limits
    If formattedMax > attr.Maximum Then
      If app.IsLiveMode And app.ServiceManager.IsValidComms Then
        app.SaveAndSendDataToDevice(attr.Maximum.ToString, SettingKey, owner, "", True, False, True, False, True, True)
      Else
        app.SaveSettingByKey(SettingKey, attr.Maximum.ToString)
      End If
      warningMessage = String.Format(MLString.ml_string(7983, "{0} has been limited to its Maximum value of {1}"), screenControlName, attr.Maximum)
      settingsList.Add(warningMessage)
    End If
  End Sub

  ''' <summary>
  ''' In standard units, C*9/5+32 is stored as Integer, so 70 gives 158 and 55 gives 131.
  ''' </summary>
  Private Function GetAmbientTempDescription(degreesC As Integer) As String
    Dim tempUnit As String
    Dim temp As Integer
    If App.SystemUnits() = IApplication.SystemUnitModes.Standard Then
      tempUnit = MLString.ml_string(7975, "Fahrenheit")
      temp = degreesC * 9 / 5 + 32
    Else
      tempUnit = MLString.ml_string(7976, "Celsius")
      temp = degreesC
    End If

    Return String.Format(MLString.ml_string(7977, "Max Ambient Temperature is {0} degrees {1}"), temp, tempUnit)
  End Function

  ''' <summary>
  ''' Each UpdateFor method re-ranges four setpoint keys against the same three shared keys.
  ''' </summary>
  Private Sub UpdateForKVAChange()

    _app.UpdateSetpointRangeByKey("200000016", "505000002", "200000022", "200000023")
    _app.UpdateSetpointRangeByKey("200000019", "505000002", "200000022", "200000023")
    _app.UpdateSetpointRangeByKey("200000021", "505000002", "200000022", "200000023")
    _app.UpdateSetpointRangeByKey("200000055", "505000002", "200000022", "200000023")
  End Sub

  Private Sub UpdateForVoltsChange()

    _app.UpdateSetpointRangeByKey("200000008", "501000004", "200000014", "200000015")
    _app.UpdateSetpointRangeByKey("200000011", "501000004", "200000014", "200000015")
    _app.UpdateSetpointRangeByKey("200000013", "501000004", "200000014", "200000015")
    _app.UpdateSetpointRangeByKey("200000053", "501000004", "200000014", "200000015")
  End Sub

  Private Sub UpdateForFcRChange()

    _app.UpdateSetpointRangeByKey("200000000", "507000001", "200000006", "200000007")
    _app.UpdateSetpointRangeByKey("200000003", "507000001", "200000006", "200000007")
    _app.UpdateSetpointRangeByKey("200000005", "507000001", "200000006", "200000007")
    _app.UpdateSetpointRangeByKey("200000051", "507000001", "200000006", "200000007")
  End Sub

  ''' <summary>
  ''' Each calculation reads stored settings and writes only its own control, so their order does
  ''' not matter.
  ''' </summary>
  Private Sub UpdateCalculatedControls()
    ComputeAndUpdateRatedCurrent()
    ComputeAndUpdateRealPower()
    ComputeAndUpdateReactivePower()
  End Sub

  Private Sub ComputeAndUpdateRatedCurrent()
    Dim rCtl As INumericControl = CType(View.ControlTable("GenDataCurrent"), INumericControl)
    Dim rCurrrent As String = FormatUtils.Format(_app.GetRatedCurrent(IRegulation.RatingType.Generator), rCtl.DeviceFormat, rCtl.DeviceNumIncrement)
    rCtl.Text = rCurrrent
  End Sub

  ''' <summary>
  ''' The real power shown is the product of the settings at 505000002 and 505000003: 100 and 0.8
  ''' show 80.
  ''' </summary>
  Private Sub ComputeAndUpdateRealPower()
    Dim pwr As INumericControl = CType(View.ControlTable("GenDataRealPower"), INumericControl)
    Dim watts As String = FormatUtils.Format(CDbl(App.GetSettingValueByKey("505000002")) * CDbl(App.GetSettingValueByKey("505000003")), pwr.DeviceFormat, pwr.DeviceNumIncrement)

    pwr.Text = watts
  End Sub

  ''' <summary>
  ''' With a and b the settings at 505000002 and 505000003, the result is sqrt(a^2 - (a*b)^2). For
  ''' 100 and 0.8 that is sqrt(10000 - 6400) = 60. If the magnitude of a*b exceeds a, Math.Sqrt
  ''' gives NaN.
  ''' </summary>
  Private Sub ComputeAndUpdateReactivePower()
    Dim pwr As INumericControl = CType(View.ControlTable("GenDataReactivePower"), INumericControl)
    Dim kVarSetting As Double = CDbl(App.GetSettingValueByKey("505000002"))
    Dim rPwr As Double = kVarSetting * (CDbl(App.GetSettingValueByKey("505000003")))
    Dim kVars As String = FormatUtils.Format(Math.Sqrt((Math.Pow(kVarSetting, 2)) - (Math.Pow(rPwr, 2))), pwr.DeviceFormat, pwr.DeviceNumIncrement)

    pwr.Text = kVars
  End Sub
#End Region

#Region "Disposal"
  Public Overrides Sub ViewClosed()
    RemoveEventHandlers()
    MyBase.ViewClosed()
  End Sub

  Public Overrides Sub Destroy()
    RemoveEventHandlers()
    MyBase.Destroy()
  End Sub

  Private Sub RemoveEventHandlers()

  End Sub
#End Region

End Class
