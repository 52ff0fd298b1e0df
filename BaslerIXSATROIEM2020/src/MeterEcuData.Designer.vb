<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterEcuData
    Inherits AppMeterView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiAlarmsContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiEcuProtectLamp As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuMlfnctnLamp As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuWarningLamp As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuStopLamp As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiECUDataContainer As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiEcuInputVolts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuBatteryVolts As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuExhaustTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuAirFltrDiffPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuIntakeTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuBoostPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuAirInletTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuAmbAirTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuBarometricPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelRate As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuCoolantLevel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuCoolantPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuOilPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuOilLevel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuIntercoolerTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuOilTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuCoolantTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuFuelUsed As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuTripFuel As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngineHours As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuInjRailPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuInjControlPres As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuEngineSpeed As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuPercentTorque As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuPercentLoad As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents ShutdownFromEcu As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents AlarmResetFeedback As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents FuelLeakFilter1 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents FuelLeakFilter2 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents ChargeAirTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents ExhaustTempB As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents RatedRpm As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents ExhaustTempA As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents RatedPower As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents AuxPressure2 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents Winding2Temp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents EcuTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents TranOilTemp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents AuxPressure1 As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents Winding1Temp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents Winding3Temp As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents TranOilPressure As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiDefTank2Level As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiDefTank1Level As Basler.IXSATRO.CustomControls.BaslerMeterValue
    Friend WithEvents uiEcuThrottlePosition As Basler.IXSATRO.CustomControls.BaslerMeterValue
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterEcuData))
        Me.uiAlarmsContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiEcuProtectLamp = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEcuMlfnctnLamp = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEcuWarningLamp = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEcuStopLamp = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiECUDataContainer = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiDefTank2Level = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.ShutdownFromEcu = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiDefTank1Level = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.AlarmResetFeedback = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.FuelLeakFilter1 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.FuelLeakFilter2 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.ChargeAirTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.ExhaustTempB = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.RatedRpm = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.ExhaustTempA = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.RatedPower = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.AuxPressure2 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.Winding2Temp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.EcuTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.TranOilTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.AuxPressure1 = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.Winding1Temp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.Winding3Temp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuInputVolts = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.TranOilPressure = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuBatteryVolts = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuExhaustTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuAirFltrDiffPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuIntakeTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuBoostPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuAirInletTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuAmbAirTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuBarometricPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuFuelRate = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuCoolantLevel = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuCoolantPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuOilPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuOilLevel = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuFuelPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuIntercoolerTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuOilTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuFuelTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuCoolantTemp = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuFuelUsed = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuTripFuel = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngineHours = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuInjRailPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuInjControlPres = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuEngineSpeed = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuPercentTorque = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuPercentLoad = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiEcuThrottlePosition = New Basler.IXSATRO.CustomControls.BaslerMeterValue()
        Me.uiAlarmsContainer.SuspendLayout()
        Me.uiECUDataContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = System.Drawing.Color.White
        Me.uiToolTipController.Appearance.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(201, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.uiToolTipController.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(111, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.uiToolTipController.Appearance.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.uiToolTipController.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiToolTipController.AppearanceTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiAlarmsContainer
        '
        Me.uiAlarmsContainer.Controls.Add(Me.uiEcuProtectLamp)
        Me.uiAlarmsContainer.Controls.Add(Me.uiEcuMlfnctnLamp)
        Me.uiAlarmsContainer.Controls.Add(Me.uiEcuWarningLamp)
        Me.uiAlarmsContainer.Controls.Add(Me.uiEcuStopLamp)
        Me.uiAlarmsContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAlarmsContainer, "uiAlarmsContainer")
        Me.uiAlarmsContainer.MinimumColumnWidth = 100
        Me.uiAlarmsContainer.Name = "uiAlarmsContainer"
        Me.uiAlarmsContainer.NumberofColumns = 2
        Me.uiAlarmsContainer.TabStop = False
        '
        'uiEcuProtectLamp
        '
        Me.uiEcuProtectLamp.Bit = 31
        Me.uiEcuProtectLamp.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuProtectLamp, "uiEcuProtectLamp")
        Me.uiEcuProtectLamp.DisableUpdates = False
        Me.uiEcuProtectLamp.LEDState = 0
        Me.uiEcuProtectLamp.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuProtectLamp.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuProtectLamp.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuProtectLamp.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuProtectLamp.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuProtectLamp.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuProtectLamp.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuProtectLamp.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuProtectLamp.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuProtectLamp.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.ShowStateTextIfNotDescription
        Me.uiEcuProtectLamp.Name = "uiEcuProtectLamp"
        Me.uiEcuProtectLamp.TabStop = False
        Me.uiEcuProtectLamp.UseDescription = True
        '
        'uiEcuMlfnctnLamp
        '
        Me.uiEcuMlfnctnLamp.Bit = 24
        Me.uiEcuMlfnctnLamp.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuMlfnctnLamp, "uiEcuMlfnctnLamp")
        Me.uiEcuMlfnctnLamp.DisableUpdates = False
        Me.uiEcuMlfnctnLamp.LEDState = 0
        Me.uiEcuMlfnctnLamp.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuMlfnctnLamp.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuMlfnctnLamp.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuMlfnctnLamp.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuMlfnctnLamp.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuMlfnctnLamp.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuMlfnctnLamp.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuMlfnctnLamp.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuMlfnctnLamp.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuMlfnctnLamp.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.ShowStateTextIfNotDescription
        Me.uiEcuMlfnctnLamp.Name = "uiEcuMlfnctnLamp"
        Me.uiEcuMlfnctnLamp.TabStop = False
        Me.uiEcuMlfnctnLamp.UseDescription = True
        '
        'uiEcuWarningLamp
        '
        Me.uiEcuWarningLamp.Bit = 28
        resources.ApplyResources(Me.uiEcuWarningLamp, "uiEcuWarningLamp")
        Me.uiEcuWarningLamp.DisableUpdates = False
        Me.uiEcuWarningLamp.LEDState = 0
        Me.uiEcuWarningLamp.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuWarningLamp.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuWarningLamp.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuWarningLamp.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuWarningLamp.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuWarningLamp.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuWarningLamp.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuWarningLamp.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuWarningLamp.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuWarningLamp.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.ShowStateTextIfNotDescription
        Me.uiEcuWarningLamp.Name = "uiEcuWarningLamp"
        Me.uiEcuWarningLamp.TabStop = False
        Me.uiEcuWarningLamp.UseDescription = True
        '
        'uiEcuStopLamp
        '
        Me.uiEcuStopLamp.Bit = 27
        resources.ApplyResources(Me.uiEcuStopLamp, "uiEcuStopLamp")
        Me.uiEcuStopLamp.DisableUpdates = False
        Me.uiEcuStopLamp.LEDState = 0
        Me.uiEcuStopLamp.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuStopLamp.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuStopLamp.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuStopLamp.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuStopLamp.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuStopLamp.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuStopLamp.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Standard
        Me.uiEcuStopLamp.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuStopLamp.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuStopLamp.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.ShowStateTextIfNotDescription
        Me.uiEcuStopLamp.Name = "uiEcuStopLamp"
        Me.uiEcuStopLamp.TabStop = False
        Me.uiEcuStopLamp.UseDescription = True
        '
        'uiECUDataContainer
        '
        Me.uiECUDataContainer.Controls.Add(Me.uiDefTank2Level)
        Me.uiECUDataContainer.Controls.Add(Me.ShutdownFromEcu)
        Me.uiECUDataContainer.Controls.Add(Me.uiDefTank1Level)
        Me.uiECUDataContainer.Controls.Add(Me.AlarmResetFeedback)
        Me.uiECUDataContainer.Controls.Add(Me.FuelLeakFilter1)
        Me.uiECUDataContainer.Controls.Add(Me.FuelLeakFilter2)
        Me.uiECUDataContainer.Controls.Add(Me.ChargeAirTemp)
        Me.uiECUDataContainer.Controls.Add(Me.ExhaustTempB)
        Me.uiECUDataContainer.Controls.Add(Me.RatedRpm)
        Me.uiECUDataContainer.Controls.Add(Me.ExhaustTempA)
        Me.uiECUDataContainer.Controls.Add(Me.RatedPower)
        Me.uiECUDataContainer.Controls.Add(Me.AuxPressure2)
        Me.uiECUDataContainer.Controls.Add(Me.Winding2Temp)
        Me.uiECUDataContainer.Controls.Add(Me.EcuTemp)
        Me.uiECUDataContainer.Controls.Add(Me.TranOilTemp)
        Me.uiECUDataContainer.Controls.Add(Me.AuxPressure1)
        Me.uiECUDataContainer.Controls.Add(Me.Winding1Temp)
        Me.uiECUDataContainer.Controls.Add(Me.Winding3Temp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuInputVolts)
        Me.uiECUDataContainer.Controls.Add(Me.TranOilPressure)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuBatteryVolts)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuExhaustTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuAirFltrDiffPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuIntakeTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuBoostPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuAirInletTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuAmbAirTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuBarometricPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuFuelRate)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuCoolantLevel)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuCoolantPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuOilPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuOilLevel)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuFuelPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuIntercoolerTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuOilTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuFuelTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuCoolantTemp)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuFuelUsed)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuTripFuel)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuEngineHours)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuInjRailPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuInjControlPres)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuEngineSpeed)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuPercentTorque)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuPercentLoad)
        Me.uiECUDataContainer.Controls.Add(Me.uiEcuThrottlePosition)
        Me.uiECUDataContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiECUDataContainer, "uiECUDataContainer")
        Me.uiECUDataContainer.MinimumColumnWidth = 200
        Me.uiECUDataContainer.Name = "uiECUDataContainer"
        Me.uiECUDataContainer.NumberofColumns = 2
        Me.uiECUDataContainer.TabStop = False
        '
        'uiDefTank2Level
        '
        Me.uiDefTank2Level.ColumnNumber = 2
        resources.ApplyResources(Me.uiDefTank2Level, "uiDefTank2Level")
        Me.uiDefTank2Level.DisplayRangesCollection = Nothing
        Me.uiDefTank2Level.Name = "uiDefTank2Level"
        Me.uiDefTank2Level.Strings = Nothing
        Me.uiDefTank2Level.TabStop = False
        Me.uiDefTank2Level.Units = ""
        Me.uiDefTank2Level.UseDescription = True
        Me.uiDefTank2Level.Value = ""
        Me.uiDefTank2Level.ValueLength = 100
        '
        'ShutdownFromEcu
        '
        Me.ShutdownFromEcu.ColumnNumber = 2
        resources.ApplyResources(Me.ShutdownFromEcu, "ShutdownFromEcu")
        Me.ShutdownFromEcu.DisplayRangesCollection = Nothing
        Me.ShutdownFromEcu.Name = "ShutdownFromEcu"
        Me.ShutdownFromEcu.Strings = Nothing
        Me.ShutdownFromEcu.TabStop = False
        Me.ShutdownFromEcu.Units = ""
        Me.ShutdownFromEcu.UseDescription = True
        Me.ShutdownFromEcu.Value = ""
        Me.ShutdownFromEcu.ValueLength = 100
        '
        'uiDefTank1Level
        '
        Me.uiDefTank1Level.ColumnNumber = 2
        resources.ApplyResources(Me.uiDefTank1Level, "uiDefTank1Level")
        Me.uiDefTank1Level.DisplayRangesCollection = Nothing
        Me.uiDefTank1Level.Name = "uiDefTank1Level"
        Me.uiDefTank1Level.Strings = Nothing
        Me.uiDefTank1Level.TabStop = False
        Me.uiDefTank1Level.Units = ""
        Me.uiDefTank1Level.UseDescription = True
        Me.uiDefTank1Level.Value = ""
        Me.uiDefTank1Level.ValueLength = 100
        '
        'AlarmResetFeedback
        '
        Me.AlarmResetFeedback.ColumnNumber = 2
        resources.ApplyResources(Me.AlarmResetFeedback, "AlarmResetFeedback")
        Me.AlarmResetFeedback.DisplayRangesCollection = Nothing
        Me.AlarmResetFeedback.Name = "AlarmResetFeedback"
        Me.AlarmResetFeedback.Strings = Nothing
        Me.AlarmResetFeedback.TabStop = False
        Me.AlarmResetFeedback.Units = ""
        Me.AlarmResetFeedback.UseDescription = True
        Me.AlarmResetFeedback.Value = ""
        Me.AlarmResetFeedback.ValueLength = 100
        '
        'FuelLeakFilter1
        '
        Me.FuelLeakFilter1.ColumnNumber = 2
        resources.ApplyResources(Me.FuelLeakFilter1, "FuelLeakFilter1")
        Me.FuelLeakFilter1.DisplayRangesCollection = Nothing
        Me.FuelLeakFilter1.Name = "FuelLeakFilter1"
        Me.FuelLeakFilter1.Strings = Nothing
        Me.FuelLeakFilter1.TabStop = False
        Me.FuelLeakFilter1.Units = ""
        Me.FuelLeakFilter1.UseDescription = True
        Me.FuelLeakFilter1.Value = ""
        Me.FuelLeakFilter1.ValueLength = 100
        '
        'FuelLeakFilter2
        '
        Me.FuelLeakFilter2.ColumnNumber = 2
        resources.ApplyResources(Me.FuelLeakFilter2, "FuelLeakFilter2")
        Me.FuelLeakFilter2.DisplayRangesCollection = Nothing
        Me.FuelLeakFilter2.Name = "FuelLeakFilter2"
        Me.FuelLeakFilter2.Strings = Nothing
        Me.FuelLeakFilter2.TabStop = False
        Me.FuelLeakFilter2.Units = "Hrs"
        Me.FuelLeakFilter2.UseDescription = True
        Me.FuelLeakFilter2.Value = ""
        Me.FuelLeakFilter2.ValueLength = 100
        '
        'ChargeAirTemp
        '
        Me.ChargeAirTemp.ColumnNumber = 2
        resources.ApplyResources(Me.ChargeAirTemp, "ChargeAirTemp")
        Me.ChargeAirTemp.DisplayRangesCollection = Nothing
        Me.ChargeAirTemp.Name = "ChargeAirTemp"
        Me.ChargeAirTemp.Strings = Nothing
        Me.ChargeAirTemp.TabStop = False
        Me.ChargeAirTemp.Units = "Hrs"
        Me.ChargeAirTemp.UseDescription = True
        Me.ChargeAirTemp.Value = ""
        Me.ChargeAirTemp.ValueLength = 100
        '
        'ExhaustTempB
        '
        Me.ExhaustTempB.ColumnNumber = 2
        resources.ApplyResources(Me.ExhaustTempB, "ExhaustTempB")
        Me.ExhaustTempB.DisplayRangesCollection = Nothing
        Me.ExhaustTempB.Name = "ExhaustTempB"
        Me.ExhaustTempB.Strings = Nothing
        Me.ExhaustTempB.TabStop = False
        Me.ExhaustTempB.Units = ""
        Me.ExhaustTempB.UseDescription = True
        Me.ExhaustTempB.Value = ""
        Me.ExhaustTempB.ValueLength = 100
        '
        'RatedRpm
        '
        Me.RatedRpm.ColumnNumber = 2
        resources.ApplyResources(Me.RatedRpm, "RatedRpm")
        Me.RatedRpm.DisplayRangesCollection = Nothing
        Me.RatedRpm.Name = "RatedRpm"
        Me.RatedRpm.Strings = Nothing
        Me.RatedRpm.TabStop = False
        Me.RatedRpm.Units = ""
        Me.RatedRpm.UseDescription = True
        Me.RatedRpm.Value = ""
        Me.RatedRpm.ValueLength = 100
        '
        'ExhaustTempA
        '
        Me.ExhaustTempA.ColumnNumber = 2
        resources.ApplyResources(Me.ExhaustTempA, "ExhaustTempA")
        Me.ExhaustTempA.DisplayRangesCollection = Nothing
        Me.ExhaustTempA.Name = "ExhaustTempA"
        Me.ExhaustTempA.Strings = Nothing
        Me.ExhaustTempA.TabStop = False
        Me.ExhaustTempA.Units = "Hrs"
        Me.ExhaustTempA.UseDescription = True
        Me.ExhaustTempA.Value = ""
        Me.ExhaustTempA.ValueLength = 100
        '
        'RatedPower
        '
        Me.RatedPower.ColumnNumber = 2
        resources.ApplyResources(Me.RatedPower, "RatedPower")
        Me.RatedPower.DisplayRangesCollection = Nothing
        Me.RatedPower.Name = "RatedPower"
        Me.RatedPower.Strings = Nothing
        Me.RatedPower.TabStop = False
        Me.RatedPower.Units = "Hrs"
        Me.RatedPower.UseDescription = True
        Me.RatedPower.Value = ""
        Me.RatedPower.ValueLength = 100
        '
        'AuxPressure2
        '
        Me.AuxPressure2.ColumnNumber = 2
        resources.ApplyResources(Me.AuxPressure2, "AuxPressure2")
        Me.AuxPressure2.DisplayRangesCollection = Nothing
        Me.AuxPressure2.Name = "AuxPressure2"
        Me.AuxPressure2.Strings = Nothing
        Me.AuxPressure2.TabStop = False
        Me.AuxPressure2.Units = ""
        Me.AuxPressure2.UseDescription = True
        Me.AuxPressure2.Value = ""
        Me.AuxPressure2.ValueLength = 100
        '
        'Winding2Temp
        '
        Me.Winding2Temp.ColumnNumber = 2
        resources.ApplyResources(Me.Winding2Temp, "Winding2Temp")
        Me.Winding2Temp.DisplayRangesCollection = Nothing
        Me.Winding2Temp.Name = "Winding2Temp"
        Me.Winding2Temp.Strings = Nothing
        Me.Winding2Temp.TabStop = False
        Me.Winding2Temp.Units = ""
        Me.Winding2Temp.UseDescription = True
        Me.Winding2Temp.Value = ""
        Me.Winding2Temp.ValueLength = 100
        '
        'EcuTemp
        '
        Me.EcuTemp.ColumnNumber = 2
        resources.ApplyResources(Me.EcuTemp, "EcuTemp")
        Me.EcuTemp.DisplayRangesCollection = Nothing
        Me.EcuTemp.Name = "EcuTemp"
        Me.EcuTemp.Strings = Nothing
        Me.EcuTemp.TabStop = False
        Me.EcuTemp.Units = ""
        Me.EcuTemp.UseDescription = True
        Me.EcuTemp.Value = ""
        Me.EcuTemp.ValueLength = 100
        '
        'TranOilTemp
        '
        Me.TranOilTemp.ColumnNumber = 2
        resources.ApplyResources(Me.TranOilTemp, "TranOilTemp")
        Me.TranOilTemp.DisplayRangesCollection = Nothing
        Me.TranOilTemp.Name = "TranOilTemp"
        Me.TranOilTemp.Strings = Nothing
        Me.TranOilTemp.TabStop = False
        Me.TranOilTemp.Units = ""
        Me.TranOilTemp.UseDescription = True
        Me.TranOilTemp.Value = ""
        Me.TranOilTemp.ValueLength = 100
        '
        'AuxPressure1
        '
        Me.AuxPressure1.ColumnNumber = 2
        resources.ApplyResources(Me.AuxPressure1, "AuxPressure1")
        Me.AuxPressure1.DisplayRangesCollection = Nothing
        Me.AuxPressure1.Name = "AuxPressure1"
        Me.AuxPressure1.Strings = Nothing
        Me.AuxPressure1.TabStop = False
        Me.AuxPressure1.Units = "Hrs"
        Me.AuxPressure1.UseDescription = True
        Me.AuxPressure1.Value = ""
        Me.AuxPressure1.ValueLength = 100
        '
        'Winding1Temp
        '
        Me.Winding1Temp.ColumnNumber = 2
        resources.ApplyResources(Me.Winding1Temp, "Winding1Temp")
        Me.Winding1Temp.DisplayRangesCollection = Nothing
        Me.Winding1Temp.Name = "Winding1Temp"
        Me.Winding1Temp.Strings = Nothing
        Me.Winding1Temp.TabStop = False
        Me.Winding1Temp.Units = "Hrs"
        Me.Winding1Temp.UseDescription = True
        Me.Winding1Temp.Value = ""
        Me.Winding1Temp.ValueLength = 100
        '
        'Winding3Temp
        '
        Me.Winding3Temp.ColumnNumber = 2
        resources.ApplyResources(Me.Winding3Temp, "Winding3Temp")
        Me.Winding3Temp.DisplayRangesCollection = Nothing
        Me.Winding3Temp.Name = "Winding3Temp"
        Me.Winding3Temp.Strings = Nothing
        Me.Winding3Temp.TabStop = False
        Me.Winding3Temp.Units = "Hrs"
        Me.Winding3Temp.UseDescription = True
        Me.Winding3Temp.Value = ""
        Me.Winding3Temp.ValueLength = 100
        '
        'uiEcuInputVolts
        '
        Me.uiEcuInputVolts.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuInputVolts, "uiEcuInputVolts")
        Me.uiEcuInputVolts.DisplayRangesCollection = Nothing
        Me.uiEcuInputVolts.Name = "uiEcuInputVolts"
        Me.uiEcuInputVolts.Strings = Nothing
        Me.uiEcuInputVolts.TabStop = False
        Me.uiEcuInputVolts.Units = ""
        Me.uiEcuInputVolts.UseDescription = True
        Me.uiEcuInputVolts.Value = ""
        Me.uiEcuInputVolts.ValueLength = 100
        '
        'TranOilPressure
        '
        Me.TranOilPressure.ColumnNumber = 2
        resources.ApplyResources(Me.TranOilPressure, "TranOilPressure")
        Me.TranOilPressure.DisplayRangesCollection = Nothing
        Me.TranOilPressure.Name = "TranOilPressure"
        Me.TranOilPressure.Strings = Nothing
        Me.TranOilPressure.TabStop = False
        Me.TranOilPressure.Units = "Hrs"
        Me.TranOilPressure.UseDescription = True
        Me.TranOilPressure.Value = ""
        Me.TranOilPressure.ValueLength = 100
        '
        'uiEcuBatteryVolts
        '
        Me.uiEcuBatteryVolts.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuBatteryVolts, "uiEcuBatteryVolts")
        Me.uiEcuBatteryVolts.DisplayRangesCollection = Nothing
        Me.uiEcuBatteryVolts.Name = "uiEcuBatteryVolts"
        Me.uiEcuBatteryVolts.Strings = Nothing
        Me.uiEcuBatteryVolts.TabStop = False
        Me.uiEcuBatteryVolts.Units = "Hrs"
        Me.uiEcuBatteryVolts.UseDescription = True
        Me.uiEcuBatteryVolts.Value = ""
        Me.uiEcuBatteryVolts.ValueLength = 100
        '
        'uiEcuExhaustTemp
        '
        Me.uiEcuExhaustTemp.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuExhaustTemp, "uiEcuExhaustTemp")
        Me.uiEcuExhaustTemp.DisplayRangesCollection = Nothing
        Me.uiEcuExhaustTemp.Name = "uiEcuExhaustTemp"
        Me.uiEcuExhaustTemp.Strings = Nothing
        Me.uiEcuExhaustTemp.TabStop = False
        Me.uiEcuExhaustTemp.Units = ""
        Me.uiEcuExhaustTemp.UseDescription = True
        Me.uiEcuExhaustTemp.Value = ""
        Me.uiEcuExhaustTemp.ValueLength = 100
        '
        'uiEcuAirFltrDiffPres
        '
        Me.uiEcuAirFltrDiffPres.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuAirFltrDiffPres, "uiEcuAirFltrDiffPres")
        Me.uiEcuAirFltrDiffPres.DisplayRangesCollection = Nothing
        Me.uiEcuAirFltrDiffPres.Name = "uiEcuAirFltrDiffPres"
        Me.uiEcuAirFltrDiffPres.Strings = Nothing
        Me.uiEcuAirFltrDiffPres.TabStop = False
        Me.uiEcuAirFltrDiffPres.Units = "Hrs"
        Me.uiEcuAirFltrDiffPres.UseDescription = True
        Me.uiEcuAirFltrDiffPres.Value = ""
        Me.uiEcuAirFltrDiffPres.ValueLength = 100
        '
        'uiEcuIntakeTemp
        '
        Me.uiEcuIntakeTemp.ColumnNumber = 2
        resources.ApplyResources(Me.uiEcuIntakeTemp, "uiEcuIntakeTemp")
        Me.uiEcuIntakeTemp.DisplayRangesCollection = Nothing
        Me.uiEcuIntakeTemp.Name = "uiEcuIntakeTemp"
        Me.uiEcuIntakeTemp.Strings = Nothing
        Me.uiEcuIntakeTemp.TabStop = False
        Me.uiEcuIntakeTemp.Units = ""
        Me.uiEcuIntakeTemp.UseDescription = True
        Me.uiEcuIntakeTemp.Value = ""
        Me.uiEcuIntakeTemp.ValueLength = 100
        '
        'uiEcuBoostPres
        '
        resources.ApplyResources(Me.uiEcuBoostPres, "uiEcuBoostPres")
        Me.uiEcuBoostPres.DisplayRangesCollection = Nothing
        Me.uiEcuBoostPres.Name = "uiEcuBoostPres"
        Me.uiEcuBoostPres.Strings = Nothing
        Me.uiEcuBoostPres.TabStop = False
        Me.uiEcuBoostPres.Units = "Hrs"
        Me.uiEcuBoostPres.UseDescription = True
        Me.uiEcuBoostPres.Value = ""
        Me.uiEcuBoostPres.ValueLength = 100
        '
        'uiEcuAirInletTemp
        '
        resources.ApplyResources(Me.uiEcuAirInletTemp, "uiEcuAirInletTemp")
        Me.uiEcuAirInletTemp.DisplayRangesCollection = Nothing
        Me.uiEcuAirInletTemp.Name = "uiEcuAirInletTemp"
        Me.uiEcuAirInletTemp.Strings = Nothing
        Me.uiEcuAirInletTemp.TabStop = False
        Me.uiEcuAirInletTemp.Units = ""
        Me.uiEcuAirInletTemp.UseDescription = True
        Me.uiEcuAirInletTemp.Value = ""
        Me.uiEcuAirInletTemp.ValueLength = 100
        '
        'uiEcuAmbAirTemp
        '
        resources.ApplyResources(Me.uiEcuAmbAirTemp, "uiEcuAmbAirTemp")
        Me.uiEcuAmbAirTemp.DisplayRangesCollection = Nothing
        Me.uiEcuAmbAirTemp.Name = "uiEcuAmbAirTemp"
        Me.uiEcuAmbAirTemp.Strings = Nothing
        Me.uiEcuAmbAirTemp.TabStop = False
        Me.uiEcuAmbAirTemp.Units = "Hrs"
        Me.uiEcuAmbAirTemp.UseDescription = True
        Me.uiEcuAmbAirTemp.Value = ""
        Me.uiEcuAmbAirTemp.ValueLength = 100
        '
        'uiEcuBarometricPres
        '
        resources.ApplyResources(Me.uiEcuBarometricPres, "uiEcuBarometricPres")
        Me.uiEcuBarometricPres.DisplayRangesCollection = Nothing
        Me.uiEcuBarometricPres.Name = "uiEcuBarometricPres"
        Me.uiEcuBarometricPres.Strings = Nothing
        Me.uiEcuBarometricPres.TabStop = False
        Me.uiEcuBarometricPres.Units = ""
        Me.uiEcuBarometricPres.UseDescription = True
        Me.uiEcuBarometricPres.Value = ""
        Me.uiEcuBarometricPres.ValueLength = 100
        '
        'uiEcuFuelRate
        '
        resources.ApplyResources(Me.uiEcuFuelRate, "uiEcuFuelRate")
        Me.uiEcuFuelRate.DisplayRangesCollection = Nothing
        Me.uiEcuFuelRate.Name = "uiEcuFuelRate"
        Me.uiEcuFuelRate.Strings = Nothing
        Me.uiEcuFuelRate.TabStop = False
        Me.uiEcuFuelRate.Units = "Hrs"
        Me.uiEcuFuelRate.UseDescription = True
        Me.uiEcuFuelRate.Value = ""
        Me.uiEcuFuelRate.ValueLength = 100
        '
        'uiEcuCoolantLevel
        '
        resources.ApplyResources(Me.uiEcuCoolantLevel, "uiEcuCoolantLevel")
        Me.uiEcuCoolantLevel.DisplayRangesCollection = Nothing
        Me.uiEcuCoolantLevel.Name = "uiEcuCoolantLevel"
        Me.uiEcuCoolantLevel.Strings = Nothing
        Me.uiEcuCoolantLevel.TabStop = False
        Me.uiEcuCoolantLevel.Units = ""
        Me.uiEcuCoolantLevel.UseDescription = True
        Me.uiEcuCoolantLevel.Value = ""
        Me.uiEcuCoolantLevel.ValueLength = 100
        '
        'uiEcuCoolantPres
        '
        resources.ApplyResources(Me.uiEcuCoolantPres, "uiEcuCoolantPres")
        Me.uiEcuCoolantPres.DisplayRangesCollection = Nothing
        Me.uiEcuCoolantPres.Name = "uiEcuCoolantPres"
        Me.uiEcuCoolantPres.Strings = Nothing
        Me.uiEcuCoolantPres.TabStop = False
        Me.uiEcuCoolantPres.Units = "Hrs"
        Me.uiEcuCoolantPres.UseDescription = True
        Me.uiEcuCoolantPres.Value = ""
        Me.uiEcuCoolantPres.ValueLength = 100
        '
        'uiEcuOilPres
        '
        resources.ApplyResources(Me.uiEcuOilPres, "uiEcuOilPres")
        Me.uiEcuOilPres.DisplayRangesCollection = Nothing
        Me.uiEcuOilPres.Name = "uiEcuOilPres"
        Me.uiEcuOilPres.Strings = Nothing
        Me.uiEcuOilPres.TabStop = False
        Me.uiEcuOilPres.Units = ""
        Me.uiEcuOilPres.UseDescription = True
        Me.uiEcuOilPres.Value = ""
        Me.uiEcuOilPres.ValueLength = 100
        '
        'uiEcuOilLevel
        '
        resources.ApplyResources(Me.uiEcuOilLevel, "uiEcuOilLevel")
        Me.uiEcuOilLevel.DisplayRangesCollection = Nothing
        Me.uiEcuOilLevel.Name = "uiEcuOilLevel"
        Me.uiEcuOilLevel.Strings = Nothing
        Me.uiEcuOilLevel.TabStop = False
        Me.uiEcuOilLevel.Units = "Hrs"
        Me.uiEcuOilLevel.UseDescription = True
        Me.uiEcuOilLevel.Value = ""
        Me.uiEcuOilLevel.ValueLength = 100
        '
        'uiEcuFuelPres
        '
        resources.ApplyResources(Me.uiEcuFuelPres, "uiEcuFuelPres")
        Me.uiEcuFuelPres.DisplayRangesCollection = Nothing
        Me.uiEcuFuelPres.Name = "uiEcuFuelPres"
        Me.uiEcuFuelPres.Strings = Nothing
        Me.uiEcuFuelPres.TabStop = False
        Me.uiEcuFuelPres.Units = ""
        Me.uiEcuFuelPres.UseDescription = True
        Me.uiEcuFuelPres.Value = ""
        Me.uiEcuFuelPres.ValueLength = 100
        '
        'uiEcuIntercoolerTemp
        '
        resources.ApplyResources(Me.uiEcuIntercoolerTemp, "uiEcuIntercoolerTemp")
        Me.uiEcuIntercoolerTemp.DisplayRangesCollection = Nothing
        Me.uiEcuIntercoolerTemp.Name = "uiEcuIntercoolerTemp"
        Me.uiEcuIntercoolerTemp.Strings = Nothing
        Me.uiEcuIntercoolerTemp.TabStop = False
        Me.uiEcuIntercoolerTemp.Units = "Hrs"
        Me.uiEcuIntercoolerTemp.UseDescription = True
        Me.uiEcuIntercoolerTemp.Value = ""
        Me.uiEcuIntercoolerTemp.ValueLength = 100
        '
        'uiEcuOilTemp
        '
        resources.ApplyResources(Me.uiEcuOilTemp, "uiEcuOilTemp")
        Me.uiEcuOilTemp.DisplayRangesCollection = Nothing
        Me.uiEcuOilTemp.Name = "uiEcuOilTemp"
        Me.uiEcuOilTemp.Strings = Nothing
        Me.uiEcuOilTemp.TabStop = False
        Me.uiEcuOilTemp.Units = ""
        Me.uiEcuOilTemp.UseDescription = True
        Me.uiEcuOilTemp.Value = ""
        Me.uiEcuOilTemp.ValueLength = 100
        '
        'uiEcuFuelTemp
        '
        resources.ApplyResources(Me.uiEcuFuelTemp, "uiEcuFuelTemp")
        Me.uiEcuFuelTemp.DisplayRangesCollection = Nothing
        Me.uiEcuFuelTemp.Name = "uiEcuFuelTemp"
        Me.uiEcuFuelTemp.Strings = Nothing
        Me.uiEcuFuelTemp.TabStop = False
        Me.uiEcuFuelTemp.Units = "Hrs"
        Me.uiEcuFuelTemp.UseDescription = True
        Me.uiEcuFuelTemp.Value = ""
        Me.uiEcuFuelTemp.ValueLength = 100
        '
        'uiEcuCoolantTemp
        '
        resources.ApplyResources(Me.uiEcuCoolantTemp, "uiEcuCoolantTemp")
        Me.uiEcuCoolantTemp.DisplayRangesCollection = Nothing
        Me.uiEcuCoolantTemp.Name = "uiEcuCoolantTemp"
        Me.uiEcuCoolantTemp.Strings = Nothing
        Me.uiEcuCoolantTemp.TabStop = False
        Me.uiEcuCoolantTemp.Units = ""
        Me.uiEcuCoolantTemp.UseDescription = True
        Me.uiEcuCoolantTemp.Value = ""
        Me.uiEcuCoolantTemp.ValueLength = 100
        '
        'uiEcuFuelUsed
        '
        resources.ApplyResources(Me.uiEcuFuelUsed, "uiEcuFuelUsed")
        Me.uiEcuFuelUsed.DisplayRangesCollection = Nothing
        Me.uiEcuFuelUsed.Name = "uiEcuFuelUsed"
        Me.uiEcuFuelUsed.Strings = Nothing
        Me.uiEcuFuelUsed.TabStop = False
        Me.uiEcuFuelUsed.Units = "Hrs"
        Me.uiEcuFuelUsed.UseDescription = True
        Me.uiEcuFuelUsed.Value = ""
        Me.uiEcuFuelUsed.ValueLength = 100
        '
        'uiEcuTripFuel
        '
        resources.ApplyResources(Me.uiEcuTripFuel, "uiEcuTripFuel")
        Me.uiEcuTripFuel.DisplayRangesCollection = Nothing
        Me.uiEcuTripFuel.Name = "uiEcuTripFuel"
        Me.uiEcuTripFuel.Strings = Nothing
        Me.uiEcuTripFuel.TabStop = False
        Me.uiEcuTripFuel.Units = ""
        Me.uiEcuTripFuel.UseDescription = True
        Me.uiEcuTripFuel.Value = ""
        Me.uiEcuTripFuel.ValueLength = 100
        '
        'uiEcuEngineHours
        '
        resources.ApplyResources(Me.uiEcuEngineHours, "uiEcuEngineHours")
        Me.uiEcuEngineHours.DisplayRangesCollection = Nothing
        Me.uiEcuEngineHours.Name = "uiEcuEngineHours"
        Me.uiEcuEngineHours.Strings = Nothing
        Me.uiEcuEngineHours.TabStop = False
        Me.uiEcuEngineHours.Units = "Hrs"
        Me.uiEcuEngineHours.UseDescription = True
        Me.uiEcuEngineHours.Value = ""
        Me.uiEcuEngineHours.ValueLength = 100
        '
        'uiEcuInjRailPres
        '
        resources.ApplyResources(Me.uiEcuInjRailPres, "uiEcuInjRailPres")
        Me.uiEcuInjRailPres.DisplayRangesCollection = Nothing
        Me.uiEcuInjRailPres.Name = "uiEcuInjRailPres"
        Me.uiEcuInjRailPres.Strings = Nothing
        Me.uiEcuInjRailPres.TabStop = False
        Me.uiEcuInjRailPres.Units = ""
        Me.uiEcuInjRailPres.UseDescription = True
        Me.uiEcuInjRailPres.Value = ""
        Me.uiEcuInjRailPres.ValueLength = 100
        '
        'uiEcuInjControlPres
        '
        resources.ApplyResources(Me.uiEcuInjControlPres, "uiEcuInjControlPres")
        Me.uiEcuInjControlPres.DisplayRangesCollection = Nothing
        Me.uiEcuInjControlPres.Name = "uiEcuInjControlPres"
        Me.uiEcuInjControlPres.Strings = Nothing
        Me.uiEcuInjControlPres.TabStop = False
        Me.uiEcuInjControlPres.Units = "Hrs"
        Me.uiEcuInjControlPres.UseDescription = True
        Me.uiEcuInjControlPres.Value = ""
        Me.uiEcuInjControlPres.ValueLength = 100
        '
        'uiEcuEngineSpeed
        '
        resources.ApplyResources(Me.uiEcuEngineSpeed, "uiEcuEngineSpeed")
        Me.uiEcuEngineSpeed.DisplayRangesCollection = Nothing
        Me.uiEcuEngineSpeed.Name = "uiEcuEngineSpeed"
        Me.uiEcuEngineSpeed.Strings = Nothing
        Me.uiEcuEngineSpeed.TabStop = False
        Me.uiEcuEngineSpeed.Units = ""
        Me.uiEcuEngineSpeed.UseDescription = True
        Me.uiEcuEngineSpeed.Value = ""
        Me.uiEcuEngineSpeed.ValueLength = 100
        '
        'uiEcuPercentTorque
        '
        resources.ApplyResources(Me.uiEcuPercentTorque, "uiEcuPercentTorque")
        Me.uiEcuPercentTorque.DisplayRangesCollection = Nothing
        Me.uiEcuPercentTorque.Name = "uiEcuPercentTorque"
        Me.uiEcuPercentTorque.Strings = Nothing
        Me.uiEcuPercentTorque.TabStop = False
        Me.uiEcuPercentTorque.Units = "Hrs"
        Me.uiEcuPercentTorque.UseDescription = True
        Me.uiEcuPercentTorque.Value = ""
        Me.uiEcuPercentTorque.ValueLength = 100
        '
        'uiEcuPercentLoad
        '
        resources.ApplyResources(Me.uiEcuPercentLoad, "uiEcuPercentLoad")
        Me.uiEcuPercentLoad.DisplayRangesCollection = Nothing
        Me.uiEcuPercentLoad.Name = "uiEcuPercentLoad"
        Me.uiEcuPercentLoad.Strings = Nothing
        Me.uiEcuPercentLoad.TabStop = False
        Me.uiEcuPercentLoad.Units = ""
        Me.uiEcuPercentLoad.UseDescription = True
        Me.uiEcuPercentLoad.Value = ""
        Me.uiEcuPercentLoad.ValueLength = 100
        '
        'uiEcuThrottlePosition
        '
        resources.ApplyResources(Me.uiEcuThrottlePosition, "uiEcuThrottlePosition")
        Me.uiEcuThrottlePosition.DisplayRangesCollection = Nothing
        Me.uiEcuThrottlePosition.Name = "uiEcuThrottlePosition"
        Me.uiEcuThrottlePosition.Strings = Nothing
        Me.uiEcuThrottlePosition.TabStop = False
        Me.uiEcuThrottlePosition.Units = "Hrs"
        Me.uiEcuThrottlePosition.UseDescription = True
        Me.uiEcuThrottlePosition.Value = ""
        Me.uiEcuThrottlePosition.ValueLength = 100
        '
        'MeterEcuData
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiECUDataContainer)
        Me.Controls.Add(Me.uiAlarmsContainer)
        Me.Name = "MeterEcuData"
        Me.TabText = "<ECU Data>"
        Me.uiAlarmsContainer.ResumeLayout(False)
        Me.uiECUDataContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
