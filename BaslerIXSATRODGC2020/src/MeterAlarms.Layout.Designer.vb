Imports System.ComponentModel
Imports Basler.IXSATRO
Imports Basler.IXSATRO.CustomControls

Partial Class MeterAlarms
  Inherits AppMeterView

  <DebuggerStepThrough()> Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterAlarms))
    Me.uiEcuComFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiActvDtcPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiBattOverVoltPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiKwOvrLoadPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiLoFuelLevelPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiLoCoolTempPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiHiCoolTempPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiLoOilPresPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiLoBattVoltPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiWeakBattVoltPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiEcuCoolLvlAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiMaintDuePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiEmStopAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLoFuelLevelAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiOverCrankAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiOverspeedAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiHiCoolTempAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLoOilPresAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiSndrFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiEcuShtdnAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiEcuComFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiGenVoltsLostSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiFuelSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiCoolTempSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiOilPresSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui81OTripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui81UTripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui59TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui27TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui47TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui51TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiAlarmsContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Me.uiAutoRestrtAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiGlobalAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiTransFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiBattChargerFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiFuelLeakDetectAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.PreAlarmsContainer = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Me.uiDEFInduceOverPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiSerialFlashReadFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDEFSevInducePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiChecksumFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDPFSootSevHiPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiFilter2LeakPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDEFPreSevInducePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiFilter1LeakPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDEFFluidLowPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDEFFluidEmptyPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDEFEngineDeratePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDPFSootHiPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiHiFuelLevelPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDPFSootModHiPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiKwOvrLoad2PreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiKwOvrLoad3PreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiGenSyncFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiGenBkrFailOpenPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiGenBkrFailClosePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiMnsSyncFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiMnsBkrFailOpenPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiMnsBkrFailClosePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiLowCoolLvlPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiBattChargerFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiFuelLeakDetectPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiMpuFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiHighExstTmpPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDPFRegenReqPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.uiDPFRegenDisabledPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Me.ui78VectorJump = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiSndrFailContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Me.uiMpuSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiGenProtectContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Me.uiROCOFThreshold = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui251TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui127TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui159TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui151TripAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui32Alm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.ui40Alm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLSMContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Me.uiLsmAvrOutLimit = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLsmGovOutLimit = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLsmInterGenCommsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLsmComsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiIdMissingPreAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiIdRepeatPreAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiLsmDuplicate = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiCemContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Me.uiCEMHWMismatch = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiCemComsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiCemDuplicate = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiAemContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Me.uiAemComsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiAemDuplicate = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiUnexpectedAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Me.uiAlarmsContainer.SuspendLayout()
    Me.PreAlarmsContainer.SuspendLayout()
    Me.uiSndrFailContainer.SuspendLayout()
    Me.uiGenProtectContainer.SuspendLayout()
    Me.uiLSMContainer.SuspendLayout()
    Me.uiCemContainer.SuspendLayout()
    Me.uiAemContainer.SuspendLayout()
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
    'uiEcuComFailPreAlm
    '
    resources.ApplyResources(Me.uiEcuComFailPreAlm, "uiEcuComFailPreAlm")
    Me.uiEcuComFailPreAlm.Bit = CType(8, Short)
    Me.uiEcuComFailPreAlm.DisableUpdates = False
    Me.uiEcuComFailPreAlm.LEDState = 0
    Me.uiEcuComFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuComFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiEcuComFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiEcuComFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuComFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiEcuComFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiEcuComFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuComFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiEcuComFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiEcuComFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiEcuComFailPreAlm.Name = "uiEcuComFailPreAlm"
    Me.uiEcuComFailPreAlm.TabStop = False
    Me.uiEcuComFailPreAlm.UseDescription = True
    '
    'uiActvDtcPreAlm
    '
    resources.ApplyResources(Me.uiActvDtcPreAlm, "uiActvDtcPreAlm")
    Me.uiActvDtcPreAlm.Bit = CType(9, Short)
    Me.uiActvDtcPreAlm.DisableUpdates = False
    Me.uiActvDtcPreAlm.LEDState = 0
    Me.uiActvDtcPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiActvDtcPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiActvDtcPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiActvDtcPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiActvDtcPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiActvDtcPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiActvDtcPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiActvDtcPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiActvDtcPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiActvDtcPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiActvDtcPreAlm.Name = "uiActvDtcPreAlm"
    Me.uiActvDtcPreAlm.TabStop = False
    Me.uiActvDtcPreAlm.UseDescription = True
    '
    'uiBattOverVoltPreAlm
    '
    resources.ApplyResources(Me.uiBattOverVoltPreAlm, "uiBattOverVoltPreAlm")
    Me.uiBattOverVoltPreAlm.Bit = CType(6, Short)
    Me.uiBattOverVoltPreAlm.DisableUpdates = False
    Me.uiBattOverVoltPreAlm.LEDState = 0
    Me.uiBattOverVoltPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattOverVoltPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiBattOverVoltPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiBattOverVoltPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattOverVoltPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiBattOverVoltPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiBattOverVoltPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattOverVoltPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiBattOverVoltPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiBattOverVoltPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiBattOverVoltPreAlm.Name = "uiBattOverVoltPreAlm"
    Me.uiBattOverVoltPreAlm.TabStop = False
    Me.uiBattOverVoltPreAlm.UseDescription = True
    '
    'uiKwOvrLoadPreAlm
    '
    resources.ApplyResources(Me.uiKwOvrLoadPreAlm, "uiKwOvrLoadPreAlm")
    Me.uiKwOvrLoadPreAlm.Bit = CType(10, Short)
    Me.uiKwOvrLoadPreAlm.DisableUpdates = False
    Me.uiKwOvrLoadPreAlm.LEDState = 0
    Me.uiKwOvrLoadPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoadPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiKwOvrLoadPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiKwOvrLoadPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoadPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiKwOvrLoadPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiKwOvrLoadPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoadPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiKwOvrLoadPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiKwOvrLoadPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiKwOvrLoadPreAlm.Name = "uiKwOvrLoadPreAlm"
    Me.uiKwOvrLoadPreAlm.TabStop = False
    Me.uiKwOvrLoadPreAlm.UseDescription = True
    '
    'uiLoFuelLevelPreAlm
    '
    resources.ApplyResources(Me.uiLoFuelLevelPreAlm, "uiLoFuelLevelPreAlm")
    Me.uiLoFuelLevelPreAlm.Bit = CType(2, Short)
    Me.uiLoFuelLevelPreAlm.DisableUpdates = False
    Me.uiLoFuelLevelPreAlm.LEDState = 0
    Me.uiLoFuelLevelPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoFuelLevelPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLoFuelLevelPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLoFuelLevelPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoFuelLevelPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLoFuelLevelPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLoFuelLevelPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoFuelLevelPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLoFuelLevelPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLoFuelLevelPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLoFuelLevelPreAlm.Name = "uiLoFuelLevelPreAlm"
    Me.uiLoFuelLevelPreAlm.TabStop = False
    Me.uiLoFuelLevelPreAlm.UseDescription = True
    '
    'uiLoCoolTempPreAlm
    '
    resources.ApplyResources(Me.uiLoCoolTempPreAlm, "uiLoCoolTempPreAlm")
    Me.uiLoCoolTempPreAlm.Bit = CType(3, Short)
    Me.uiLoCoolTempPreAlm.DisableUpdates = False
    Me.uiLoCoolTempPreAlm.LEDState = 0
    Me.uiLoCoolTempPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoCoolTempPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLoCoolTempPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLoCoolTempPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoCoolTempPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLoCoolTempPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLoCoolTempPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoCoolTempPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLoCoolTempPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLoCoolTempPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLoCoolTempPreAlm.Name = "uiLoCoolTempPreAlm"
    Me.uiLoCoolTempPreAlm.TabStop = False
    Me.uiLoCoolTempPreAlm.UseDescription = True
    '
    'uiHiCoolTempPreAlm
    '
    resources.ApplyResources(Me.uiHiCoolTempPreAlm, "uiHiCoolTempPreAlm")
    Me.uiHiCoolTempPreAlm.Bit = CType(0, Short)
    Me.uiHiCoolTempPreAlm.DisableUpdates = False
    Me.uiHiCoolTempPreAlm.LEDState = 0
    Me.uiHiCoolTempPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiCoolTempPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiHiCoolTempPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiHiCoolTempPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiCoolTempPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiHiCoolTempPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiHiCoolTempPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiCoolTempPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiHiCoolTempPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiHiCoolTempPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiHiCoolTempPreAlm.Name = "uiHiCoolTempPreAlm"
    Me.uiHiCoolTempPreAlm.TabStop = False
    Me.uiHiCoolTempPreAlm.UseDescription = True
    '
    'uiLoOilPresPreAlm
    '
    resources.ApplyResources(Me.uiLoOilPresPreAlm, "uiLoOilPresPreAlm")
    Me.uiLoOilPresPreAlm.Bit = CType(1, Short)
    Me.uiLoOilPresPreAlm.DisableUpdates = False
    Me.uiLoOilPresPreAlm.LEDState = 0
    Me.uiLoOilPresPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoOilPresPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLoOilPresPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLoOilPresPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoOilPresPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLoOilPresPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLoOilPresPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoOilPresPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLoOilPresPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLoOilPresPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLoOilPresPreAlm.Name = "uiLoOilPresPreAlm"
    Me.uiLoOilPresPreAlm.TabStop = False
    Me.uiLoOilPresPreAlm.UseDescription = True
    '
    'uiLoBattVoltPreAlm
    '
    resources.ApplyResources(Me.uiLoBattVoltPreAlm, "uiLoBattVoltPreAlm")
    Me.uiLoBattVoltPreAlm.Bit = CType(4, Short)
    Me.uiLoBattVoltPreAlm.DisableUpdates = False
    Me.uiLoBattVoltPreAlm.LEDState = 0
    Me.uiLoBattVoltPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoBattVoltPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLoBattVoltPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLoBattVoltPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoBattVoltPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLoBattVoltPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLoBattVoltPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoBattVoltPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLoBattVoltPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLoBattVoltPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLoBattVoltPreAlm.Name = "uiLoBattVoltPreAlm"
    Me.uiLoBattVoltPreAlm.TabStop = False
    Me.uiLoBattVoltPreAlm.UseDescription = True
    '
    'uiWeakBattVoltPreAlm
    '
    resources.ApplyResources(Me.uiWeakBattVoltPreAlm, "uiWeakBattVoltPreAlm")
    Me.uiWeakBattVoltPreAlm.Bit = CType(5, Short)
    Me.uiWeakBattVoltPreAlm.DisableUpdates = False
    Me.uiWeakBattVoltPreAlm.LEDState = 0
    Me.uiWeakBattVoltPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiWeakBattVoltPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiWeakBattVoltPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiWeakBattVoltPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiWeakBattVoltPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiWeakBattVoltPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiWeakBattVoltPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiWeakBattVoltPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiWeakBattVoltPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiWeakBattVoltPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiWeakBattVoltPreAlm.Name = "uiWeakBattVoltPreAlm"
    Me.uiWeakBattVoltPreAlm.TabStop = False
    Me.uiWeakBattVoltPreAlm.UseDescription = True
    '
    'uiEcuCoolLvlAlm
    '
    resources.ApplyResources(Me.uiEcuCoolLvlAlm, "uiEcuCoolLvlAlm")
    Me.uiEcuCoolLvlAlm.Bit = CType(9, Short)
    Me.uiEcuCoolLvlAlm.DisableUpdates = False
    Me.uiEcuCoolLvlAlm.LEDState = 0
    Me.uiEcuCoolLvlAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuCoolLvlAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiEcuCoolLvlAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiEcuCoolLvlAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuCoolLvlAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiEcuCoolLvlAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiEcuCoolLvlAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuCoolLvlAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiEcuCoolLvlAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiEcuCoolLvlAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiEcuCoolLvlAlm.Name = "uiEcuCoolLvlAlm"
    Me.uiEcuCoolLvlAlm.TabStop = False
    Me.uiEcuCoolLvlAlm.UseDescription = True
    '
    'uiMaintDuePreAlm
    '
    resources.ApplyResources(Me.uiMaintDuePreAlm, "uiMaintDuePreAlm")
    Me.uiMaintDuePreAlm.Bit = CType(7, Short)
    Me.uiMaintDuePreAlm.DisableUpdates = False
    Me.uiMaintDuePreAlm.LEDState = 0
    Me.uiMaintDuePreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMaintDuePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiMaintDuePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiMaintDuePreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMaintDuePreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiMaintDuePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiMaintDuePreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMaintDuePreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiMaintDuePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiMaintDuePreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiMaintDuePreAlm.Name = "uiMaintDuePreAlm"
    Me.uiMaintDuePreAlm.TabStop = False
    Me.uiMaintDuePreAlm.UseDescription = True
    '
    'uiEmStopAlm
    '
    resources.ApplyResources(Me.uiEmStopAlm, "uiEmStopAlm")
    Me.uiEmStopAlm.Bit = CType(7, Short)
    Me.uiEmStopAlm.DisableUpdates = False
    Me.uiEmStopAlm.LEDState = 0
    Me.uiEmStopAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEmStopAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiEmStopAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiEmStopAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEmStopAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiEmStopAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiEmStopAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEmStopAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiEmStopAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiEmStopAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiEmStopAlm.Name = "uiEmStopAlm"
    Me.uiEmStopAlm.TabStop = False
    Me.uiEmStopAlm.UseDescription = True
    '
    'uiLoFuelLevelAlm
    '
    resources.ApplyResources(Me.uiLoFuelLevelAlm, "uiLoFuelLevelAlm")
    Me.uiLoFuelLevelAlm.Bit = CType(3, Short)
    Me.uiLoFuelLevelAlm.DisableUpdates = False
    Me.uiLoFuelLevelAlm.LEDState = 0
    Me.uiLoFuelLevelAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoFuelLevelAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLoFuelLevelAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLoFuelLevelAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoFuelLevelAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLoFuelLevelAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLoFuelLevelAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoFuelLevelAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLoFuelLevelAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLoFuelLevelAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLoFuelLevelAlm.Name = "uiLoFuelLevelAlm"
    Me.uiLoFuelLevelAlm.TabStop = False
    Me.uiLoFuelLevelAlm.UseDescription = True
    '
    'uiOverCrankAlm
    '
    resources.ApplyResources(Me.uiOverCrankAlm, "uiOverCrankAlm")
    Me.uiOverCrankAlm.Bit = CType(6, Short)
    Me.uiOverCrankAlm.DisableUpdates = False
    Me.uiOverCrankAlm.LEDState = 0
    Me.uiOverCrankAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOverCrankAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiOverCrankAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiOverCrankAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOverCrankAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiOverCrankAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiOverCrankAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOverCrankAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiOverCrankAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiOverCrankAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiOverCrankAlm.Name = "uiOverCrankAlm"
    Me.uiOverCrankAlm.TabStop = False
    Me.uiOverCrankAlm.UseDescription = True
    '
    'uiOverspeedAlm
    '
    resources.ApplyResources(Me.uiOverspeedAlm, "uiOverspeedAlm")
    Me.uiOverspeedAlm.Bit = CType(0, Short)
    Me.uiOverspeedAlm.DisableUpdates = False
    Me.uiOverspeedAlm.LEDState = 0
    Me.uiOverspeedAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOverspeedAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiOverspeedAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiOverspeedAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOverspeedAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiOverspeedAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiOverspeedAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOverspeedAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiOverspeedAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiOverspeedAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiOverspeedAlm.Name = "uiOverspeedAlm"
    Me.uiOverspeedAlm.TabStop = False
    Me.uiOverspeedAlm.UseDescription = True
    '
    'uiHiCoolTempAlm
    '
    resources.ApplyResources(Me.uiHiCoolTempAlm, "uiHiCoolTempAlm")
    Me.uiHiCoolTempAlm.Bit = CType(1, Short)
    Me.uiHiCoolTempAlm.DisableUpdates = False
    Me.uiHiCoolTempAlm.LEDState = 0
    Me.uiHiCoolTempAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiCoolTempAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiHiCoolTempAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiHiCoolTempAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiCoolTempAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiHiCoolTempAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiHiCoolTempAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiCoolTempAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiHiCoolTempAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiHiCoolTempAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiHiCoolTempAlm.Name = "uiHiCoolTempAlm"
    Me.uiHiCoolTempAlm.TabStop = False
    Me.uiHiCoolTempAlm.UseDescription = True
    '
    'uiLoOilPresAlm
    '
    resources.ApplyResources(Me.uiLoOilPresAlm, "uiLoOilPresAlm")
    Me.uiLoOilPresAlm.Bit = CType(2, Short)
    Me.uiLoOilPresAlm.DisableUpdates = False
    Me.uiLoOilPresAlm.LEDState = 0
    Me.uiLoOilPresAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoOilPresAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLoOilPresAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLoOilPresAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoOilPresAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLoOilPresAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLoOilPresAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLoOilPresAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLoOilPresAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLoOilPresAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLoOilPresAlm.Name = "uiLoOilPresAlm"
    Me.uiLoOilPresAlm.TabStop = False
    Me.uiLoOilPresAlm.UseDescription = True
    '
    'uiSndrFailAlm
    '
    resources.ApplyResources(Me.uiSndrFailAlm, "uiSndrFailAlm")
    Me.uiSndrFailAlm.Bit = CType(4, Short)
    Me.uiSndrFailAlm.DisableUpdates = False
    Me.uiSndrFailAlm.LEDState = 0
    Me.uiSndrFailAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiSndrFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiSndrFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiSndrFailAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiSndrFailAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiSndrFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiSndrFailAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiSndrFailAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiSndrFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiSndrFailAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiSndrFailAlm.Name = "uiSndrFailAlm"
    Me.uiSndrFailAlm.TabStop = False
    Me.uiSndrFailAlm.UseDescription = True
    '
    'uiEcuShtdnAlm
    '
    resources.ApplyResources(Me.uiEcuShtdnAlm, "uiEcuShtdnAlm")
    Me.uiEcuShtdnAlm.Bit = CType(8, Short)
    Me.uiEcuShtdnAlm.DisableUpdates = False
    Me.uiEcuShtdnAlm.LEDState = 0
    Me.uiEcuShtdnAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuShtdnAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiEcuShtdnAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiEcuShtdnAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuShtdnAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiEcuShtdnAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiEcuShtdnAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuShtdnAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiEcuShtdnAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiEcuShtdnAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiEcuShtdnAlm.Name = "uiEcuShtdnAlm"
    Me.uiEcuShtdnAlm.TabStop = False
    Me.uiEcuShtdnAlm.UseDescription = True
    '
    'uiEcuComFailAlm
    '
    resources.ApplyResources(Me.uiEcuComFailAlm, "uiEcuComFailAlm")
    Me.uiEcuComFailAlm.Bit = CType(5, Short)
    Me.uiEcuComFailAlm.DisableUpdates = False
    Me.uiEcuComFailAlm.LEDState = 0
    Me.uiEcuComFailAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuComFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiEcuComFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiEcuComFailAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuComFailAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiEcuComFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiEcuComFailAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiEcuComFailAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiEcuComFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiEcuComFailAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiEcuComFailAlm.Name = "uiEcuComFailAlm"
    Me.uiEcuComFailAlm.TabStop = False
    Me.uiEcuComFailAlm.UseDescription = True
    '
    'uiGenVoltsLostSndrFail
    '
    resources.ApplyResources(Me.uiGenVoltsLostSndrFail, "uiGenVoltsLostSndrFail")
    Me.uiGenVoltsLostSndrFail.Bit = CType(4, Short)
    Me.uiGenVoltsLostSndrFail.DisableUpdates = False
    Me.uiGenVoltsLostSndrFail.LEDState = 0
    Me.uiGenVoltsLostSndrFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenVoltsLostSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiGenVoltsLostSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiGenVoltsLostSndrFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenVoltsLostSndrFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiGenVoltsLostSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiGenVoltsLostSndrFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenVoltsLostSndrFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiGenVoltsLostSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiGenVoltsLostSndrFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiGenVoltsLostSndrFail.Name = "uiGenVoltsLostSndrFail"
    Me.uiGenVoltsLostSndrFail.TabStop = False
    Me.uiGenVoltsLostSndrFail.UseDescription = True
    '
    'uiFuelSndrFail
    '
    resources.ApplyResources(Me.uiFuelSndrFail, "uiFuelSndrFail")
    Me.uiFuelSndrFail.Bit = CType(3, Short)
    Me.uiFuelSndrFail.DisableUpdates = False
    Me.uiFuelSndrFail.LEDState = 0
    Me.uiFuelSndrFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiFuelSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiFuelSndrFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelSndrFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiFuelSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiFuelSndrFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelSndrFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiFuelSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiFuelSndrFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiFuelSndrFail.Name = "uiFuelSndrFail"
    Me.uiFuelSndrFail.TabStop = False
    Me.uiFuelSndrFail.UseDescription = True
    '
    'uiCoolTempSndrFail
    '
    resources.ApplyResources(Me.uiCoolTempSndrFail, "uiCoolTempSndrFail")
    Me.uiCoolTempSndrFail.Bit = CType(2, Short)
    Me.uiCoolTempSndrFail.DisableUpdates = False
    Me.uiCoolTempSndrFail.LEDState = 0
    Me.uiCoolTempSndrFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCoolTempSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiCoolTempSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiCoolTempSndrFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCoolTempSndrFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiCoolTempSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiCoolTempSndrFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCoolTempSndrFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiCoolTempSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiCoolTempSndrFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiCoolTempSndrFail.Name = "uiCoolTempSndrFail"
    Me.uiCoolTempSndrFail.TabStop = False
    Me.uiCoolTempSndrFail.UseDescription = True
    '
    'uiOilPresSndrFail
    '
    resources.ApplyResources(Me.uiOilPresSndrFail, "uiOilPresSndrFail")
    Me.uiOilPresSndrFail.Bit = CType(1, Short)
    Me.uiOilPresSndrFail.DisableUpdates = False
    Me.uiOilPresSndrFail.LEDState = 0
    Me.uiOilPresSndrFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOilPresSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiOilPresSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiOilPresSndrFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOilPresSndrFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiOilPresSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiOilPresSndrFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiOilPresSndrFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiOilPresSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiOilPresSndrFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiOilPresSndrFail.Name = "uiOilPresSndrFail"
    Me.uiOilPresSndrFail.TabStop = False
    Me.uiOilPresSndrFail.UseDescription = True
    '
    'ui81OTripAlm
    '
    resources.ApplyResources(Me.ui81OTripAlm, "ui81OTripAlm")
    Me.ui81OTripAlm.Bit = CType(4, Short)
    Me.ui81OTripAlm.DisableUpdates = False
    Me.ui81OTripAlm.LEDState = 0
    Me.ui81OTripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui81OTripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui81OTripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui81OTripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui81OTripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui81OTripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui81OTripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui81OTripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui81OTripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui81OTripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui81OTripAlm.Name = "ui81OTripAlm"
    Me.ui81OTripAlm.TabStop = False
    Me.ui81OTripAlm.UseDescription = True
    '
    'ui81UTripAlm
    '
    resources.ApplyResources(Me.ui81UTripAlm, "ui81UTripAlm")
    Me.ui81UTripAlm.Bit = CType(5, Short)
    Me.ui81UTripAlm.DisableUpdates = False
    Me.ui81UTripAlm.LEDState = 0
    Me.ui81UTripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui81UTripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui81UTripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui81UTripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui81UTripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui81UTripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui81UTripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui81UTripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui81UTripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui81UTripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui81UTripAlm.Name = "ui81UTripAlm"
    Me.ui81UTripAlm.TabStop = False
    Me.ui81UTripAlm.UseDescription = True
    '
    'ui59TripAlm
    '
    resources.ApplyResources(Me.ui59TripAlm, "ui59TripAlm")
    Me.ui59TripAlm.Bit = CType(3, Short)
    Me.ui59TripAlm.DisableUpdates = False
    Me.ui59TripAlm.LEDState = 0
    Me.ui59TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui59TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui59TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui59TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui59TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui59TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui59TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui59TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui59TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui59TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui59TripAlm.Name = "ui59TripAlm"
    Me.ui59TripAlm.TabStop = False
    Me.ui59TripAlm.UseDescription = True
    '
    'ui27TripAlm
    '
    resources.ApplyResources(Me.ui27TripAlm, "ui27TripAlm")
    Me.ui27TripAlm.Bit = CType(2, Short)
    Me.ui27TripAlm.DisableUpdates = False
    Me.ui27TripAlm.LEDState = 0
    Me.ui27TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui27TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui27TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui27TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui27TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui27TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui27TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui27TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui27TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui27TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui27TripAlm.Name = "ui27TripAlm"
    Me.ui27TripAlm.TabStop = False
    Me.ui27TripAlm.UseDescription = True
    '
    'ui47TripAlm
    '
    resources.ApplyResources(Me.ui47TripAlm, "ui47TripAlm")
    Me.ui47TripAlm.Bit = CType(1, Short)
    Me.ui47TripAlm.DisableUpdates = False
    Me.ui47TripAlm.LEDState = 0
    Me.ui47TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui47TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui47TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui47TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui47TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui47TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui47TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui47TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui47TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui47TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui47TripAlm.Name = "ui47TripAlm"
    Me.ui47TripAlm.TabStop = False
    Me.ui47TripAlm.UseDescription = True
    '
    'ui51TripAlm
    '
    resources.ApplyResources(Me.ui51TripAlm, "ui51TripAlm")
    Me.ui51TripAlm.Bit = CType(0, Short)
    Me.ui51TripAlm.DisableUpdates = False
    Me.ui51TripAlm.LEDState = 0
    Me.ui51TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui51TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui51TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui51TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui51TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui51TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui51TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui51TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui51TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui51TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui51TripAlm.Name = "ui51TripAlm"
    Me.ui51TripAlm.TabStop = False
    Me.ui51TripAlm.UseDescription = True
    '
    'uiAlarmsContainer
    '
    Me.uiAlarmsContainer.ColumnNumber = 2
    Me.uiAlarmsContainer.Controls.Add(Me.uiUnexpectedAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiAutoRestrtAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiGlobalAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiLoOilPresAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiHiCoolTempAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiOverspeedAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiOverCrankAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiLoFuelLevelAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiEmStopAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiSndrFailAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiEcuShtdnAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiEcuComFailAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiEcuCoolLvlAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiTransFailAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiBattChargerFailAlm)
    Me.uiAlarmsContainer.Controls.Add(Me.uiFuelLeakDetectAlm)
    Me.uiAlarmsContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiAlarmsContainer, "uiAlarmsContainer")
    Me.uiAlarmsContainer.MinimumColumnWidth = 100
    Me.uiAlarmsContainer.Name = "uiAlarmsContainer"
    Me.uiAlarmsContainer.TabStop = False
    '
    'uiAutoRestrtAlm
    '
    resources.ApplyResources(Me.uiAutoRestrtAlm, "uiAutoRestrtAlm")
    Me.uiAutoRestrtAlm.Bit = CType(13, Short)
    Me.uiAutoRestrtAlm.DisableUpdates = False
    Me.uiAutoRestrtAlm.LEDState = 0
    Me.uiAutoRestrtAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAutoRestrtAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiAutoRestrtAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiAutoRestrtAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAutoRestrtAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiAutoRestrtAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiAutoRestrtAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAutoRestrtAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiAutoRestrtAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiAutoRestrtAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiAutoRestrtAlm.Name = "uiAutoRestrtAlm"
    Me.uiAutoRestrtAlm.TabStop = False
    Me.uiAutoRestrtAlm.UseDescription = True
    '
    'uiGlobalAlm
    '
    resources.ApplyResources(Me.uiGlobalAlm, "uiGlobalAlm")
    Me.uiGlobalAlm.Bit = CType(14, Short)
    Me.uiGlobalAlm.DisableUpdates = False
    Me.uiGlobalAlm.LEDState = 0
    Me.uiGlobalAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGlobalAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiGlobalAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiGlobalAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGlobalAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiGlobalAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiGlobalAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGlobalAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiGlobalAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiGlobalAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiGlobalAlm.Name = "uiGlobalAlm"
    Me.uiGlobalAlm.TabStop = False
    Me.uiGlobalAlm.UseDescription = True
    '
    'uiTransFailAlm
    '
    resources.ApplyResources(Me.uiTransFailAlm, "uiTransFailAlm")
    Me.uiTransFailAlm.Bit = CType(10, Short)
    Me.uiTransFailAlm.DisableUpdates = False
    Me.uiTransFailAlm.LEDState = 0
    Me.uiTransFailAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiTransFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiTransFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiTransFailAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiTransFailAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiTransFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiTransFailAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiTransFailAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiTransFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiTransFailAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiTransFailAlm.Name = "uiTransFailAlm"
    Me.uiTransFailAlm.TabStop = False
    Me.uiTransFailAlm.UseDescription = True
    '
    'uiBattChargerFailAlm
    '
    resources.ApplyResources(Me.uiBattChargerFailAlm, "uiBattChargerFailAlm")
    Me.uiBattChargerFailAlm.Bit = CType(11, Short)
    Me.uiBattChargerFailAlm.DisableUpdates = False
    Me.uiBattChargerFailAlm.LEDState = 0
    Me.uiBattChargerFailAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattChargerFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiBattChargerFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiBattChargerFailAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattChargerFailAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiBattChargerFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiBattChargerFailAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattChargerFailAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiBattChargerFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiBattChargerFailAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiBattChargerFailAlm.Name = "uiBattChargerFailAlm"
    Me.uiBattChargerFailAlm.TabStop = False
    Me.uiBattChargerFailAlm.UseDescription = True
    '
    'uiFuelLeakDetectAlm
    '
    resources.ApplyResources(Me.uiFuelLeakDetectAlm, "uiFuelLeakDetectAlm")
    Me.uiFuelLeakDetectAlm.Bit = CType(12, Short)
    Me.uiFuelLeakDetectAlm.DisableUpdates = False
    Me.uiFuelLeakDetectAlm.LEDState = 0
    Me.uiFuelLeakDetectAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelLeakDetectAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiFuelLeakDetectAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiFuelLeakDetectAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelLeakDetectAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiFuelLeakDetectAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiFuelLeakDetectAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelLeakDetectAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiFuelLeakDetectAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiFuelLeakDetectAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiFuelLeakDetectAlm.Name = "uiFuelLeakDetectAlm"
    Me.uiFuelLeakDetectAlm.TabStop = False
    Me.uiFuelLeakDetectAlm.UseDescription = True
    '
    'PreAlarmsContainer
    '
    Me.PreAlarmsContainer.ColumnNumber = 3
    Me.PreAlarmsContainer.Controls.Add(Me.uiDEFInduceOverPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiSerialFlashReadFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDEFSevInducePreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiChecksumFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDPFSootSevHiPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiFilter2LeakPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDEFPreSevInducePreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiFilter1LeakPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDEFFluidLowPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiLoOilPresPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDEFFluidEmptyPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiHiCoolTempPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDEFEngineDeratePreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiLoCoolTempPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDPFSootHiPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiHiFuelLevelPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDPFSootModHiPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiLoFuelLevelPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiKwOvrLoadPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiKwOvrLoad2PreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiKwOvrLoad3PreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiBattOverVoltPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiLoBattVoltPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiWeakBattVoltPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiMaintDuePreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiEcuComFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiActvDtcPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiGenSyncFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiGenBkrFailOpenPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiGenBkrFailClosePreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiMnsSyncFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiMnsBkrFailOpenPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiMnsBkrFailClosePreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiLowCoolLvlPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiBattChargerFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiFuelLeakDetectPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiMpuFailPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiHighExstTmpPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDPFRegenReqPreAlm)
    Me.PreAlarmsContainer.Controls.Add(Me.uiDPFRegenDisabledPreAlm)
    Me.PreAlarmsContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.PreAlarmsContainer, "PreAlarmsContainer")
    Me.PreAlarmsContainer.MinimumColumnWidth = 100
    Me.PreAlarmsContainer.Name = "PreAlarmsContainer"
    Me.PreAlarmsContainer.NumberofColumns = 2
    Me.PreAlarmsContainer.TabStop = False
    '
    'uiDEFInduceOverPreAlm
    '
    resources.ApplyResources(Me.uiDEFInduceOverPreAlm, "uiDEFInduceOverPreAlm")
    Me.uiDEFInduceOverPreAlm.Bit = CType(11, Short)
    Me.uiDEFInduceOverPreAlm.ColumnNumber = 2
    Me.uiDEFInduceOverPreAlm.DisableUpdates = False
    Me.uiDEFInduceOverPreAlm.LEDState = 0
    Me.uiDEFInduceOverPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFInduceOverPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDEFInduceOverPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDEFInduceOverPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFInduceOverPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDEFInduceOverPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDEFInduceOverPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFInduceOverPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDEFInduceOverPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDEFInduceOverPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDEFInduceOverPreAlm.Name = "uiDEFInduceOverPreAlm"
    Me.uiDEFInduceOverPreAlm.TabStop = False
    Me.uiDEFInduceOverPreAlm.UseDescription = True
    '
    'uiSerialFlashReadFailPreAlm
    '
    resources.ApplyResources(Me.uiSerialFlashReadFailPreAlm, "uiSerialFlashReadFailPreAlm")
    Me.uiSerialFlashReadFailPreAlm.Bit = CType(29, Short)
    Me.uiSerialFlashReadFailPreAlm.ColumnNumber = 2
    Me.uiSerialFlashReadFailPreAlm.DisableUpdates = False
    Me.uiSerialFlashReadFailPreAlm.LEDState = 0
    Me.uiSerialFlashReadFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiSerialFlashReadFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiSerialFlashReadFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiSerialFlashReadFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiSerialFlashReadFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiSerialFlashReadFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiSerialFlashReadFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiSerialFlashReadFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiSerialFlashReadFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiSerialFlashReadFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiSerialFlashReadFailPreAlm.Name = "uiSerialFlashReadFailPreAlm"
    Me.uiSerialFlashReadFailPreAlm.TabStop = False
    Me.uiSerialFlashReadFailPreAlm.UseDescription = True
    '
    'uiDEFSevInducePreAlm
    '
    resources.ApplyResources(Me.uiDEFSevInducePreAlm, "uiDEFSevInducePreAlm")
    Me.uiDEFSevInducePreAlm.Bit = CType(10, Short)
    Me.uiDEFSevInducePreAlm.ColumnNumber = 2
    Me.uiDEFSevInducePreAlm.DisableUpdates = False
    Me.uiDEFSevInducePreAlm.LEDState = 0
    Me.uiDEFSevInducePreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFSevInducePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDEFSevInducePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDEFSevInducePreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFSevInducePreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDEFSevInducePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDEFSevInducePreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFSevInducePreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDEFSevInducePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDEFSevInducePreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDEFSevInducePreAlm.Name = "uiDEFSevInducePreAlm"
    Me.uiDEFSevInducePreAlm.TabStop = False
    Me.uiDEFSevInducePreAlm.UseDescription = True
    '
    'uiChecksumFailPreAlm
    '
    resources.ApplyResources(Me.uiChecksumFailPreAlm, "uiChecksumFailPreAlm")
    Me.uiChecksumFailPreAlm.Bit = CType(28, Short)
    Me.uiChecksumFailPreAlm.ColumnNumber = 2
    Me.uiChecksumFailPreAlm.DisableUpdates = False
    Me.uiChecksumFailPreAlm.LEDState = 0
    Me.uiChecksumFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiChecksumFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiChecksumFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiChecksumFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiChecksumFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiChecksumFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiChecksumFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiChecksumFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiChecksumFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiChecksumFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiChecksumFailPreAlm.Name = "uiChecksumFailPreAlm"
    Me.uiChecksumFailPreAlm.TabStop = False
    Me.uiChecksumFailPreAlm.UseDescription = True
    '
    'uiDPFSootSevHiPreAlm
    '
    resources.ApplyResources(Me.uiDPFSootSevHiPreAlm, "uiDPFSootSevHiPreAlm")
    Me.uiDPFSootSevHiPreAlm.Bit = CType(5, Short)
    Me.uiDPFSootSevHiPreAlm.ColumnNumber = 2
    Me.uiDPFSootSevHiPreAlm.DisableUpdates = False
    Me.uiDPFSootSevHiPreAlm.LEDState = 0
    Me.uiDPFSootSevHiPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootSevHiPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDPFSootSevHiPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDPFSootSevHiPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootSevHiPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDPFSootSevHiPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDPFSootSevHiPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootSevHiPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDPFSootSevHiPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDPFSootSevHiPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDPFSootSevHiPreAlm.Name = "uiDPFSootSevHiPreAlm"
    Me.uiDPFSootSevHiPreAlm.TabStop = False
    Me.uiDPFSootSevHiPreAlm.UseDescription = True
    '
    'uiFilter2LeakPreAlm
    '
    resources.ApplyResources(Me.uiFilter2LeakPreAlm, "uiFilter2LeakPreAlm")
    Me.uiFilter2LeakPreAlm.Bit = CType(26, Short)
    Me.uiFilter2LeakPreAlm.ColumnNumber = 2
    Me.uiFilter2LeakPreAlm.DisableUpdates = False
    Me.uiFilter2LeakPreAlm.LEDState = 0
    Me.uiFilter2LeakPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFilter2LeakPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiFilter2LeakPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiFilter2LeakPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFilter2LeakPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiFilter2LeakPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiFilter2LeakPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFilter2LeakPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiFilter2LeakPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiFilter2LeakPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiFilter2LeakPreAlm.Name = "uiFilter2LeakPreAlm"
    Me.uiFilter2LeakPreAlm.TabStop = False
    Me.uiFilter2LeakPreAlm.UseDescription = True
    '
    'uiDEFPreSevInducePreAlm
    '
    resources.ApplyResources(Me.uiDEFPreSevInducePreAlm, "uiDEFPreSevInducePreAlm")
    Me.uiDEFPreSevInducePreAlm.Bit = CType(9, Short)
    Me.uiDEFPreSevInducePreAlm.ColumnNumber = 2
    Me.uiDEFPreSevInducePreAlm.DisableUpdates = False
    Me.uiDEFPreSevInducePreAlm.LEDState = 0
    Me.uiDEFPreSevInducePreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFPreSevInducePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDEFPreSevInducePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDEFPreSevInducePreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFPreSevInducePreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDEFPreSevInducePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDEFPreSevInducePreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFPreSevInducePreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDEFPreSevInducePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDEFPreSevInducePreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDEFPreSevInducePreAlm.Name = "uiDEFPreSevInducePreAlm"
    Me.uiDEFPreSevInducePreAlm.TabStop = False
    Me.uiDEFPreSevInducePreAlm.UseDescription = True
    '
    'uiFilter1LeakPreAlm
    '
    resources.ApplyResources(Me.uiFilter1LeakPreAlm, "uiFilter1LeakPreAlm")
    Me.uiFilter1LeakPreAlm.Bit = CType(25, Short)
    Me.uiFilter1LeakPreAlm.ColumnNumber = 2
    Me.uiFilter1LeakPreAlm.DisableUpdates = False
    Me.uiFilter1LeakPreAlm.LEDState = 0
    Me.uiFilter1LeakPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFilter1LeakPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiFilter1LeakPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiFilter1LeakPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFilter1LeakPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiFilter1LeakPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiFilter1LeakPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFilter1LeakPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiFilter1LeakPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiFilter1LeakPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiFilter1LeakPreAlm.Name = "uiFilter1LeakPreAlm"
    Me.uiFilter1LeakPreAlm.TabStop = False
    Me.uiFilter1LeakPreAlm.UseDescription = True
    '
    'uiDEFFluidLowPreAlm
    '
    resources.ApplyResources(Me.uiDEFFluidLowPreAlm, "uiDEFFluidLowPreAlm")
    Me.uiDEFFluidLowPreAlm.Bit = CType(6, Short)
    Me.uiDEFFluidLowPreAlm.ColumnNumber = 2
    Me.uiDEFFluidLowPreAlm.DisableUpdates = False
    Me.uiDEFFluidLowPreAlm.LEDState = 0
    Me.uiDEFFluidLowPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFFluidLowPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDEFFluidLowPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDEFFluidLowPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFFluidLowPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDEFFluidLowPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDEFFluidLowPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFFluidLowPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDEFFluidLowPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDEFFluidLowPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDEFFluidLowPreAlm.Name = "uiDEFFluidLowPreAlm"
    Me.uiDEFFluidLowPreAlm.TabStop = False
    Me.uiDEFFluidLowPreAlm.UseDescription = True
    '
    'uiDEFFluidEmptyPreAlm
    '
    resources.ApplyResources(Me.uiDEFFluidEmptyPreAlm, "uiDEFFluidEmptyPreAlm")
    Me.uiDEFFluidEmptyPreAlm.Bit = CType(7, Short)
    Me.uiDEFFluidEmptyPreAlm.ColumnNumber = 2
    Me.uiDEFFluidEmptyPreAlm.DisableUpdates = False
    Me.uiDEFFluidEmptyPreAlm.LEDState = 0
    Me.uiDEFFluidEmptyPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFFluidEmptyPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDEFFluidEmptyPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDEFFluidEmptyPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFFluidEmptyPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDEFFluidEmptyPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDEFFluidEmptyPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFFluidEmptyPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDEFFluidEmptyPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDEFFluidEmptyPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDEFFluidEmptyPreAlm.Name = "uiDEFFluidEmptyPreAlm"
    Me.uiDEFFluidEmptyPreAlm.TabStop = False
    Me.uiDEFFluidEmptyPreAlm.UseDescription = True
    '
    'uiDEFEngineDeratePreAlm
    '
    resources.ApplyResources(Me.uiDEFEngineDeratePreAlm, "uiDEFEngineDeratePreAlm")
    Me.uiDEFEngineDeratePreAlm.Bit = CType(8, Short)
    Me.uiDEFEngineDeratePreAlm.ColumnNumber = 2
    Me.uiDEFEngineDeratePreAlm.DisableUpdates = False
    Me.uiDEFEngineDeratePreAlm.LEDState = 0
    Me.uiDEFEngineDeratePreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFEngineDeratePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDEFEngineDeratePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDEFEngineDeratePreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFEngineDeratePreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDEFEngineDeratePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDEFEngineDeratePreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDEFEngineDeratePreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDEFEngineDeratePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDEFEngineDeratePreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDEFEngineDeratePreAlm.Name = "uiDEFEngineDeratePreAlm"
    Me.uiDEFEngineDeratePreAlm.TabStop = False
    Me.uiDEFEngineDeratePreAlm.UseDescription = True
    '
    'uiDPFSootHiPreAlm
    '
    resources.ApplyResources(Me.uiDPFSootHiPreAlm, "uiDPFSootHiPreAlm")
    Me.uiDPFSootHiPreAlm.Bit = CType(3, Short)
    Me.uiDPFSootHiPreAlm.ColumnNumber = 2
    Me.uiDPFSootHiPreAlm.DisableUpdates = False
    Me.uiDPFSootHiPreAlm.LEDState = 0
    Me.uiDPFSootHiPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootHiPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDPFSootHiPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDPFSootHiPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootHiPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDPFSootHiPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDPFSootHiPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootHiPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDPFSootHiPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDPFSootHiPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDPFSootHiPreAlm.Name = "uiDPFSootHiPreAlm"
    Me.uiDPFSootHiPreAlm.TabStop = False
    Me.uiDPFSootHiPreAlm.UseDescription = True
    '
    'uiHiFuelLevelPreAlm
    '
    resources.ApplyResources(Me.uiHiFuelLevelPreAlm, "uiHiFuelLevelPreAlm")
    Me.uiHiFuelLevelPreAlm.Bit = CType(12, Short)
    Me.uiHiFuelLevelPreAlm.DisableUpdates = False
    Me.uiHiFuelLevelPreAlm.LEDState = 0
    Me.uiHiFuelLevelPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiFuelLevelPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiHiFuelLevelPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiHiFuelLevelPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiFuelLevelPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiHiFuelLevelPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiHiFuelLevelPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHiFuelLevelPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiHiFuelLevelPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiHiFuelLevelPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiHiFuelLevelPreAlm.Name = "uiHiFuelLevelPreAlm"
    Me.uiHiFuelLevelPreAlm.TabStop = False
    Me.uiHiFuelLevelPreAlm.UseDescription = True
    '
    'uiDPFSootModHiPreAlm
    '
    resources.ApplyResources(Me.uiDPFSootModHiPreAlm, "uiDPFSootModHiPreAlm")
    Me.uiDPFSootModHiPreAlm.Bit = CType(4, Short)
    Me.uiDPFSootModHiPreAlm.ColumnNumber = 2
    Me.uiDPFSootModHiPreAlm.DisableUpdates = False
    Me.uiDPFSootModHiPreAlm.LEDState = 0
    Me.uiDPFSootModHiPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootModHiPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDPFSootModHiPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDPFSootModHiPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootModHiPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDPFSootModHiPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDPFSootModHiPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFSootModHiPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDPFSootModHiPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDPFSootModHiPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDPFSootModHiPreAlm.Name = "uiDPFSootModHiPreAlm"
    Me.uiDPFSootModHiPreAlm.TabStop = False
    Me.uiDPFSootModHiPreAlm.UseDescription = True
    '
    'uiKwOvrLoad2PreAlm
    '
    resources.ApplyResources(Me.uiKwOvrLoad2PreAlm, "uiKwOvrLoad2PreAlm")
    Me.uiKwOvrLoad2PreAlm.Bit = CType(23, Short)
    Me.uiKwOvrLoad2PreAlm.DisableUpdates = False
    Me.uiKwOvrLoad2PreAlm.LEDState = 0
    Me.uiKwOvrLoad2PreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoad2PreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiKwOvrLoad2PreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiKwOvrLoad2PreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoad2PreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiKwOvrLoad2PreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiKwOvrLoad2PreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoad2PreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiKwOvrLoad2PreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiKwOvrLoad2PreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiKwOvrLoad2PreAlm.Name = "uiKwOvrLoad2PreAlm"
    Me.uiKwOvrLoad2PreAlm.TabStop = False
    Me.uiKwOvrLoad2PreAlm.UseDescription = True
    '
    'uiKwOvrLoad3PreAlm
    '
    resources.ApplyResources(Me.uiKwOvrLoad3PreAlm, "uiKwOvrLoad3PreAlm")
    Me.uiKwOvrLoad3PreAlm.Bit = CType(24, Short)
    Me.uiKwOvrLoad3PreAlm.DisableUpdates = False
    Me.uiKwOvrLoad3PreAlm.LEDState = 0
    Me.uiKwOvrLoad3PreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoad3PreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiKwOvrLoad3PreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiKwOvrLoad3PreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoad3PreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiKwOvrLoad3PreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiKwOvrLoad3PreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiKwOvrLoad3PreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiKwOvrLoad3PreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiKwOvrLoad3PreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiKwOvrLoad3PreAlm.Name = "uiKwOvrLoad3PreAlm"
    Me.uiKwOvrLoad3PreAlm.TabStop = False
    Me.uiKwOvrLoad3PreAlm.UseDescription = True
    '
    'uiGenSyncFailPreAlm
    '
    resources.ApplyResources(Me.uiGenSyncFailPreAlm, "uiGenSyncFailPreAlm")
    Me.uiGenSyncFailPreAlm.Bit = CType(13, Short)
    Me.uiGenSyncFailPreAlm.DisableUpdates = False
    Me.uiGenSyncFailPreAlm.LEDState = 0
    Me.uiGenSyncFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenSyncFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiGenSyncFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiGenSyncFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenSyncFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiGenSyncFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiGenSyncFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenSyncFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiGenSyncFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiGenSyncFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiGenSyncFailPreAlm.Name = "uiGenSyncFailPreAlm"
    Me.uiGenSyncFailPreAlm.TabStop = False
    Me.uiGenSyncFailPreAlm.UseDescription = True
    '
    'uiGenBkrFailOpenPreAlm
    '
    resources.ApplyResources(Me.uiGenBkrFailOpenPreAlm, "uiGenBkrFailOpenPreAlm")
    Me.uiGenBkrFailOpenPreAlm.Bit = CType(15, Short)
    Me.uiGenBkrFailOpenPreAlm.DisableUpdates = False
    Me.uiGenBkrFailOpenPreAlm.LEDState = 0
    Me.uiGenBkrFailOpenPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenBkrFailOpenPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiGenBkrFailOpenPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiGenBkrFailOpenPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenBkrFailOpenPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiGenBkrFailOpenPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiGenBkrFailOpenPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenBkrFailOpenPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiGenBkrFailOpenPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiGenBkrFailOpenPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiGenBkrFailOpenPreAlm.Name = "uiGenBkrFailOpenPreAlm"
    Me.uiGenBkrFailOpenPreAlm.TabStop = False
    Me.uiGenBkrFailOpenPreAlm.UseDescription = True
    '
    'uiGenBkrFailClosePreAlm
    '
    resources.ApplyResources(Me.uiGenBkrFailClosePreAlm, "uiGenBkrFailClosePreAlm")
    Me.uiGenBkrFailClosePreAlm.Bit = CType(14, Short)
    Me.uiGenBkrFailClosePreAlm.DisableUpdates = False
    Me.uiGenBkrFailClosePreAlm.LEDState = 0
    Me.uiGenBkrFailClosePreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenBkrFailClosePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiGenBkrFailClosePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiGenBkrFailClosePreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenBkrFailClosePreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiGenBkrFailClosePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiGenBkrFailClosePreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiGenBkrFailClosePreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiGenBkrFailClosePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiGenBkrFailClosePreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiGenBkrFailClosePreAlm.Name = "uiGenBkrFailClosePreAlm"
    Me.uiGenBkrFailClosePreAlm.TabStop = False
    Me.uiGenBkrFailClosePreAlm.UseDescription = True
    '
    'uiMnsSyncFailPreAlm
    '
    resources.ApplyResources(Me.uiMnsSyncFailPreAlm, "uiMnsSyncFailPreAlm")
    Me.uiMnsSyncFailPreAlm.Bit = CType(16, Short)
    Me.uiMnsSyncFailPreAlm.DisableUpdates = False
    Me.uiMnsSyncFailPreAlm.LEDState = 0
    Me.uiMnsSyncFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsSyncFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiMnsSyncFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiMnsSyncFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsSyncFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiMnsSyncFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiMnsSyncFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsSyncFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiMnsSyncFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiMnsSyncFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiMnsSyncFailPreAlm.Name = "uiMnsSyncFailPreAlm"
    Me.uiMnsSyncFailPreAlm.TabStop = False
    Me.uiMnsSyncFailPreAlm.UseDescription = True
    '
    'uiMnsBkrFailOpenPreAlm
    '
    resources.ApplyResources(Me.uiMnsBkrFailOpenPreAlm, "uiMnsBkrFailOpenPreAlm")
    Me.uiMnsBkrFailOpenPreAlm.Bit = CType(18, Short)
    Me.uiMnsBkrFailOpenPreAlm.DisableUpdates = False
    Me.uiMnsBkrFailOpenPreAlm.LEDState = 0
    Me.uiMnsBkrFailOpenPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsBkrFailOpenPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiMnsBkrFailOpenPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiMnsBkrFailOpenPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsBkrFailOpenPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiMnsBkrFailOpenPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiMnsBkrFailOpenPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsBkrFailOpenPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiMnsBkrFailOpenPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiMnsBkrFailOpenPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiMnsBkrFailOpenPreAlm.Name = "uiMnsBkrFailOpenPreAlm"
    Me.uiMnsBkrFailOpenPreAlm.TabStop = False
    Me.uiMnsBkrFailOpenPreAlm.UseDescription = True
    '
    'uiMnsBkrFailClosePreAlm
    '
    resources.ApplyResources(Me.uiMnsBkrFailClosePreAlm, "uiMnsBkrFailClosePreAlm")
    Me.uiMnsBkrFailClosePreAlm.Bit = CType(17, Short)
    Me.uiMnsBkrFailClosePreAlm.DisableUpdates = False
    Me.uiMnsBkrFailClosePreAlm.LEDState = 0
    Me.uiMnsBkrFailClosePreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsBkrFailClosePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiMnsBkrFailClosePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiMnsBkrFailClosePreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsBkrFailClosePreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiMnsBkrFailClosePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiMnsBkrFailClosePreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMnsBkrFailClosePreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiMnsBkrFailClosePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiMnsBkrFailClosePreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiMnsBkrFailClosePreAlm.Name = "uiMnsBkrFailClosePreAlm"
    Me.uiMnsBkrFailClosePreAlm.TabStop = False
    Me.uiMnsBkrFailClosePreAlm.UseDescription = True
    '
    'uiLowCoolLvlPreAlm
    '
    resources.ApplyResources(Me.uiLowCoolLvlPreAlm, "uiLowCoolLvlPreAlm")
    Me.uiLowCoolLvlPreAlm.Bit = CType(19, Short)
    Me.uiLowCoolLvlPreAlm.ColumnNumber = 2
    Me.uiLowCoolLvlPreAlm.DisableUpdates = False
    Me.uiLowCoolLvlPreAlm.LEDState = 0
    Me.uiLowCoolLvlPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLowCoolLvlPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLowCoolLvlPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLowCoolLvlPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLowCoolLvlPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLowCoolLvlPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLowCoolLvlPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLowCoolLvlPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLowCoolLvlPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLowCoolLvlPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLowCoolLvlPreAlm.Name = "uiLowCoolLvlPreAlm"
    Me.uiLowCoolLvlPreAlm.TabStop = False
    Me.uiLowCoolLvlPreAlm.UseDescription = True
    '
    'uiBattChargerFailPreAlm
    '
    resources.ApplyResources(Me.uiBattChargerFailPreAlm, "uiBattChargerFailPreAlm")
    Me.uiBattChargerFailPreAlm.Bit = CType(20, Short)
    Me.uiBattChargerFailPreAlm.ColumnNumber = 2
    Me.uiBattChargerFailPreAlm.DisableUpdates = False
    Me.uiBattChargerFailPreAlm.LEDState = 0
    Me.uiBattChargerFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattChargerFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiBattChargerFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiBattChargerFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattChargerFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiBattChargerFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiBattChargerFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiBattChargerFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiBattChargerFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiBattChargerFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiBattChargerFailPreAlm.Name = "uiBattChargerFailPreAlm"
    Me.uiBattChargerFailPreAlm.TabStop = False
    Me.uiBattChargerFailPreAlm.UseDescription = True
    '
    'uiFuelLeakDetectPreAlm
    '
    resources.ApplyResources(Me.uiFuelLeakDetectPreAlm, "uiFuelLeakDetectPreAlm")
    Me.uiFuelLeakDetectPreAlm.Bit = CType(21, Short)
    Me.uiFuelLeakDetectPreAlm.ColumnNumber = 2
    Me.uiFuelLeakDetectPreAlm.DisableUpdates = False
    Me.uiFuelLeakDetectPreAlm.LEDState = 0
    Me.uiFuelLeakDetectPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelLeakDetectPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiFuelLeakDetectPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiFuelLeakDetectPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelLeakDetectPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiFuelLeakDetectPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiFuelLeakDetectPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiFuelLeakDetectPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiFuelLeakDetectPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiFuelLeakDetectPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiFuelLeakDetectPreAlm.Name = "uiFuelLeakDetectPreAlm"
    Me.uiFuelLeakDetectPreAlm.TabStop = False
    Me.uiFuelLeakDetectPreAlm.UseDescription = True
    '
    'uiMpuFailPreAlm
    '
    resources.ApplyResources(Me.uiMpuFailPreAlm, "uiMpuFailPreAlm")
    Me.uiMpuFailPreAlm.Bit = CType(22, Short)
    Me.uiMpuFailPreAlm.ColumnNumber = 2
    Me.uiMpuFailPreAlm.DisableUpdates = False
    Me.uiMpuFailPreAlm.LEDState = 0
    Me.uiMpuFailPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMpuFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiMpuFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiMpuFailPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMpuFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiMpuFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiMpuFailPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMpuFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiMpuFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiMpuFailPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiMpuFailPreAlm.Name = "uiMpuFailPreAlm"
    Me.uiMpuFailPreAlm.TabStop = False
    Me.uiMpuFailPreAlm.UseDescription = True
    '
    'uiHighExstTmpPreAlm
    '
    resources.ApplyResources(Me.uiHighExstTmpPreAlm, "uiHighExstTmpPreAlm")
    Me.uiHighExstTmpPreAlm.Bit = CType(2, Short)
    Me.uiHighExstTmpPreAlm.ColumnNumber = 2
    Me.uiHighExstTmpPreAlm.DisableUpdates = False
    Me.uiHighExstTmpPreAlm.LEDState = 0
    Me.uiHighExstTmpPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHighExstTmpPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiHighExstTmpPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiHighExstTmpPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHighExstTmpPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiHighExstTmpPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiHighExstTmpPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiHighExstTmpPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiHighExstTmpPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiHighExstTmpPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiHighExstTmpPreAlm.Name = "uiHighExstTmpPreAlm"
    Me.uiHighExstTmpPreAlm.TabStop = False
    Me.uiHighExstTmpPreAlm.UseDescription = True
    '
    'uiDPFRegenReqPreAlm
    '
    resources.ApplyResources(Me.uiDPFRegenReqPreAlm, "uiDPFRegenReqPreAlm")
    Me.uiDPFRegenReqPreAlm.Bit = CType(0, Short)
    Me.uiDPFRegenReqPreAlm.ColumnNumber = 2
    Me.uiDPFRegenReqPreAlm.DisableUpdates = False
    Me.uiDPFRegenReqPreAlm.LEDState = 0
    Me.uiDPFRegenReqPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFRegenReqPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDPFRegenReqPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDPFRegenReqPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFRegenReqPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDPFRegenReqPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDPFRegenReqPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFRegenReqPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDPFRegenReqPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDPFRegenReqPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDPFRegenReqPreAlm.Name = "uiDPFRegenReqPreAlm"
    Me.uiDPFRegenReqPreAlm.TabStop = False
    Me.uiDPFRegenReqPreAlm.UseDescription = True
    '
    'uiDPFRegenDisabledPreAlm
    '
    resources.ApplyResources(Me.uiDPFRegenDisabledPreAlm, "uiDPFRegenDisabledPreAlm")
    Me.uiDPFRegenDisabledPreAlm.Bit = CType(1, Short)
    Me.uiDPFRegenDisabledPreAlm.ColumnNumber = 2
    Me.uiDPFRegenDisabledPreAlm.DisableUpdates = False
    Me.uiDPFRegenDisabledPreAlm.LEDState = 0
    Me.uiDPFRegenDisabledPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFRegenDisabledPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiDPFRegenDisabledPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiDPFRegenDisabledPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFRegenDisabledPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiDPFRegenDisabledPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiDPFRegenDisabledPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiDPFRegenDisabledPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiDPFRegenDisabledPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiDPFRegenDisabledPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiDPFRegenDisabledPreAlm.Name = "uiDPFRegenDisabledPreAlm"
    Me.uiDPFRegenDisabledPreAlm.TabStop = False
    Me.uiDPFRegenDisabledPreAlm.UseDescription = True
    '
    'ui78VectorJump
    '
    resources.ApplyResources(Me.ui78VectorJump, "ui78VectorJump")
    Me.ui78VectorJump.Bit = CType(12, Short)
    Me.ui78VectorJump.DisableUpdates = False
    Me.ui78VectorJump.LEDState = 0
    Me.ui78VectorJump.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui78VectorJump.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui78VectorJump.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui78VectorJump.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui78VectorJump.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui78VectorJump.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui78VectorJump.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui78VectorJump.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui78VectorJump.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui78VectorJump.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui78VectorJump.Name = "ui78VectorJump"
    Me.ui78VectorJump.TabStop = False
    Me.ui78VectorJump.UseDescription = True
    '
    'uiSndrFailContainer
    '
    Me.uiSndrFailContainer.Controls.Add(Me.uiOilPresSndrFail)
    Me.uiSndrFailContainer.Controls.Add(Me.uiCoolTempSndrFail)
    Me.uiSndrFailContainer.Controls.Add(Me.uiFuelSndrFail)
    Me.uiSndrFailContainer.Controls.Add(Me.uiGenVoltsLostSndrFail)
    Me.uiSndrFailContainer.Controls.Add(Me.uiMpuSndrFail)
    Me.uiSndrFailContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiSndrFailContainer, "uiSndrFailContainer")
    Me.uiSndrFailContainer.MinimumColumnWidth = 100
    Me.uiSndrFailContainer.Name = "uiSndrFailContainer"
    Me.uiSndrFailContainer.TabStop = False
    '
    'uiMpuSndrFail
    '
    resources.ApplyResources(Me.uiMpuSndrFail, "uiMpuSndrFail")
    Me.uiMpuSndrFail.Bit = CType(0, Short)
    Me.uiMpuSndrFail.DisableUpdates = False
    Me.uiMpuSndrFail.LEDState = 0
    Me.uiMpuSndrFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMpuSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiMpuSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiMpuSndrFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMpuSndrFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiMpuSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiMpuSndrFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiMpuSndrFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiMpuSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiMpuSndrFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiMpuSndrFail.Name = "uiMpuSndrFail"
    Me.uiMpuSndrFail.TabStop = False
    Me.uiMpuSndrFail.UseDescription = True
    '
    'uiGenProtectContainer
    '
    Me.uiGenProtectContainer.Controls.Add(Me.uiROCOFThreshold)
    Me.uiGenProtectContainer.Controls.Add(Me.ui78VectorJump)
    Me.uiGenProtectContainer.Controls.Add(Me.ui251TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui27TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui127TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui59TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui159TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui81UTripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui81OTripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui51TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui151TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui47TripAlm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui32Alm)
    Me.uiGenProtectContainer.Controls.Add(Me.ui40Alm)
    Me.uiGenProtectContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiGenProtectContainer, "uiGenProtectContainer")
    Me.uiGenProtectContainer.MinimumColumnWidth = 100
    Me.uiGenProtectContainer.Name = "uiGenProtectContainer"
    Me.uiGenProtectContainer.TabStop = False
    '
    'uiROCOFThreshold
    '
    resources.ApplyResources(Me.uiROCOFThreshold, "uiROCOFThreshold")
    Me.uiROCOFThreshold.Bit = CType(13, Short)
    Me.uiROCOFThreshold.DisableUpdates = False
    Me.uiROCOFThreshold.LEDState = 0
    Me.uiROCOFThreshold.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiROCOFThreshold.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiROCOFThreshold.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiROCOFThreshold.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiROCOFThreshold.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiROCOFThreshold.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiROCOFThreshold.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiROCOFThreshold.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiROCOFThreshold.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiROCOFThreshold.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiROCOFThreshold.Name = "uiROCOFThreshold"
    Me.uiROCOFThreshold.TabStop = False
    Me.uiROCOFThreshold.UseDescription = True
    '
    'ui251TripAlm
    '
    resources.ApplyResources(Me.ui251TripAlm, "ui251TripAlm")
    Me.ui251TripAlm.Bit = CType(11, Short)
    Me.ui251TripAlm.DisableUpdates = False
    Me.ui251TripAlm.LEDState = 0
    Me.ui251TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui251TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui251TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui251TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui251TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui251TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui251TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui251TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui251TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui251TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui251TripAlm.Name = "ui251TripAlm"
    Me.ui251TripAlm.TabStop = False
    Me.ui251TripAlm.UseDescription = True
    '
    'ui127TripAlm
    '
    resources.ApplyResources(Me.ui127TripAlm, "ui127TripAlm")
    Me.ui127TripAlm.Bit = CType(7, Short)
    Me.ui127TripAlm.DisableUpdates = False
    Me.ui127TripAlm.LEDState = 0
    Me.ui127TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui127TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui127TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui127TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui127TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui127TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui127TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui127TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui127TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui127TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui127TripAlm.Name = "ui127TripAlm"
    Me.ui127TripAlm.TabStop = False
    Me.ui127TripAlm.UseDescription = True
    '
    'ui159TripAlm
    '
    resources.ApplyResources(Me.ui159TripAlm, "ui159TripAlm")
    Me.ui159TripAlm.Bit = CType(8, Short)
    Me.ui159TripAlm.DisableUpdates = False
    Me.ui159TripAlm.LEDState = 0
    Me.ui159TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui159TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui159TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui159TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui159TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui159TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui159TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui159TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui159TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui159TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui159TripAlm.Name = "ui159TripAlm"
    Me.ui159TripAlm.TabStop = False
    Me.ui159TripAlm.UseDescription = True
    '
    'ui151TripAlm
    '
    resources.ApplyResources(Me.ui151TripAlm, "ui151TripAlm")
    Me.ui151TripAlm.Bit = CType(6, Short)
    Me.ui151TripAlm.DisableUpdates = False
    Me.ui151TripAlm.LEDState = 0
    Me.ui151TripAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui151TripAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui151TripAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui151TripAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui151TripAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui151TripAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui151TripAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui151TripAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui151TripAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui151TripAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui151TripAlm.Name = "ui151TripAlm"
    Me.ui151TripAlm.TabStop = False
    Me.ui151TripAlm.UseDescription = True
    '
    'ui32Alm
    '
    resources.ApplyResources(Me.ui32Alm, "ui32Alm")
    Me.ui32Alm.Bit = CType(9, Short)
    Me.ui32Alm.DisableUpdates = False
    Me.ui32Alm.LEDState = 0
    Me.ui32Alm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui32Alm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui32Alm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui32Alm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui32Alm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui32Alm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui32Alm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui32Alm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui32Alm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui32Alm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui32Alm.Name = "ui32Alm"
    Me.ui32Alm.TabStop = False
    Me.ui32Alm.UseDescription = True
    '
    'ui40Alm
    '
    resources.ApplyResources(Me.ui40Alm, "ui40Alm")
    Me.ui40Alm.Bit = CType(10, Short)
    Me.ui40Alm.DisableUpdates = False
    Me.ui40Alm.LEDState = 0
    Me.ui40Alm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui40Alm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.ui40Alm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.ui40Alm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui40Alm.LEDState2EndColor = System.Drawing.Color.Red
    Me.ui40Alm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.ui40Alm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.ui40Alm.LEDState3EndColor = System.Drawing.Color.Green
    Me.ui40Alm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.ui40Alm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.ui40Alm.Name = "ui40Alm"
    Me.ui40Alm.TabStop = False
    Me.ui40Alm.UseDescription = True
    '
    'uiLSMContainer
    '
    Me.uiLSMContainer.ColumnNumber = 2
    Me.uiLSMContainer.Controls.Add(Me.uiLsmAvrOutLimit)
    Me.uiLSMContainer.Controls.Add(Me.uiLsmGovOutLimit)
    Me.uiLSMContainer.Controls.Add(Me.uiLsmInterGenCommsFail)
    Me.uiLSMContainer.Controls.Add(Me.uiLsmComsFail)
    Me.uiLSMContainer.Controls.Add(Me.uiIdMissingPreAlm)
    Me.uiLSMContainer.Controls.Add(Me.uiIdRepeatPreAlm)
    Me.uiLSMContainer.Controls.Add(Me.uiLsmDuplicate)
    Me.uiLSMContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiLSMContainer, "uiLSMContainer")
    Me.uiLSMContainer.MinimumColumnWidth = 100
    Me.uiLSMContainer.Name = "uiLSMContainer"
    Me.uiLSMContainer.TabStop = False
    '
    'uiLsmAvrOutLimit
    '
    resources.ApplyResources(Me.uiLsmAvrOutLimit, "uiLsmAvrOutLimit")
    Me.uiLsmAvrOutLimit.Bit = CType(0, Short)
    Me.uiLsmAvrOutLimit.DisableUpdates = False
    Me.uiLsmAvrOutLimit.LEDState = 0
    Me.uiLsmAvrOutLimit.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmAvrOutLimit.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLsmAvrOutLimit.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLsmAvrOutLimit.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmAvrOutLimit.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLsmAvrOutLimit.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLsmAvrOutLimit.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmAvrOutLimit.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLsmAvrOutLimit.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLsmAvrOutLimit.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLsmAvrOutLimit.Name = "uiLsmAvrOutLimit"
    Me.uiLsmAvrOutLimit.TabStop = False
    Me.uiLsmAvrOutLimit.UseDescription = True
    '
    'uiLsmGovOutLimit
    '
    resources.ApplyResources(Me.uiLsmGovOutLimit, "uiLsmGovOutLimit")
    Me.uiLsmGovOutLimit.Bit = CType(1, Short)
    Me.uiLsmGovOutLimit.DisableUpdates = False
    Me.uiLsmGovOutLimit.LEDState = 0
    Me.uiLsmGovOutLimit.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmGovOutLimit.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLsmGovOutLimit.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLsmGovOutLimit.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmGovOutLimit.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLsmGovOutLimit.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLsmGovOutLimit.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmGovOutLimit.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLsmGovOutLimit.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLsmGovOutLimit.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLsmGovOutLimit.Name = "uiLsmGovOutLimit"
    Me.uiLsmGovOutLimit.TabStop = False
    Me.uiLsmGovOutLimit.UseDescription = True
    '
    'uiLsmInterGenCommsFail
    '
    resources.ApplyResources(Me.uiLsmInterGenCommsFail, "uiLsmInterGenCommsFail")
    Me.uiLsmInterGenCommsFail.Bit = CType(2, Short)
    Me.uiLsmInterGenCommsFail.DisableUpdates = False
    Me.uiLsmInterGenCommsFail.LEDState = 0
    Me.uiLsmInterGenCommsFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmInterGenCommsFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLsmInterGenCommsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLsmInterGenCommsFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmInterGenCommsFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLsmInterGenCommsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLsmInterGenCommsFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmInterGenCommsFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLsmInterGenCommsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLsmInterGenCommsFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLsmInterGenCommsFail.Name = "uiLsmInterGenCommsFail"
    Me.uiLsmInterGenCommsFail.TabStop = False
    Me.uiLsmInterGenCommsFail.UseDescription = True
    '
    'uiLsmComsFail
    '
    resources.ApplyResources(Me.uiLsmComsFail, "uiLsmComsFail")
    Me.uiLsmComsFail.Bit = CType(3, Short)
    Me.uiLsmComsFail.DisableUpdates = False
    Me.uiLsmComsFail.LEDState = 0
    Me.uiLsmComsFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmComsFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLsmComsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLsmComsFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmComsFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLsmComsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLsmComsFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmComsFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLsmComsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLsmComsFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLsmComsFail.Name = "uiLsmComsFail"
    Me.uiLsmComsFail.TabStop = False
    Me.uiLsmComsFail.UseDescription = True
    '
    'uiIdMissingPreAlm
    '
    resources.ApplyResources(Me.uiIdMissingPreAlm, "uiIdMissingPreAlm")
    Me.uiIdMissingPreAlm.Bit = CType(4, Short)
    Me.uiIdMissingPreAlm.DisableUpdates = False
    Me.uiIdMissingPreAlm.LEDState = 0
    Me.uiIdMissingPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiIdMissingPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiIdMissingPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiIdMissingPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiIdMissingPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiIdMissingPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiIdMissingPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiIdMissingPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiIdMissingPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiIdMissingPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiIdMissingPreAlm.Name = "uiIdMissingPreAlm"
    Me.uiIdMissingPreAlm.TabStop = False
    Me.uiIdMissingPreAlm.UseDescription = True
    '
    'uiIdRepeatPreAlm
    '
    resources.ApplyResources(Me.uiIdRepeatPreAlm, "uiIdRepeatPreAlm")
    Me.uiIdRepeatPreAlm.Bit = CType(5, Short)
    Me.uiIdRepeatPreAlm.DisableUpdates = False
    Me.uiIdRepeatPreAlm.LEDState = 0
    Me.uiIdRepeatPreAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiIdRepeatPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiIdRepeatPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiIdRepeatPreAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiIdRepeatPreAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiIdRepeatPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiIdRepeatPreAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiIdRepeatPreAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiIdRepeatPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiIdRepeatPreAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiIdRepeatPreAlm.Name = "uiIdRepeatPreAlm"
    Me.uiIdRepeatPreAlm.TabStop = False
    Me.uiIdRepeatPreAlm.UseDescription = True
    '
    'uiLsmDuplicate
    '
    resources.ApplyResources(Me.uiLsmDuplicate, "uiLsmDuplicate")
    Me.uiLsmDuplicate.Bit = CType(6, Short)
    Me.uiLsmDuplicate.DisableUpdates = False
    Me.uiLsmDuplicate.LEDState = 0
    Me.uiLsmDuplicate.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmDuplicate.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiLsmDuplicate.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiLsmDuplicate.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmDuplicate.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiLsmDuplicate.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiLsmDuplicate.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiLsmDuplicate.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiLsmDuplicate.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiLsmDuplicate.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiLsmDuplicate.Name = "uiLsmDuplicate"
    Me.uiLsmDuplicate.TabStop = False
    Me.uiLsmDuplicate.UseDescription = True
    '
    'uiCemContainer
    '
    Me.uiCemContainer.ColumnNumber = 3
    Me.uiCemContainer.Controls.Add(Me.uiCEMHWMismatch)
    Me.uiCemContainer.Controls.Add(Me.uiCemComsFail)
    Me.uiCemContainer.Controls.Add(Me.uiCemDuplicate)
    Me.uiCemContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiCemContainer, "uiCemContainer")
    Me.uiCemContainer.MinimumColumnWidth = 100
    Me.uiCemContainer.Name = "uiCemContainer"
    Me.uiCemContainer.TabStop = False
    '
    'uiCEMHWMismatch
    '
    resources.ApplyResources(Me.uiCEMHWMismatch, "uiCEMHWMismatch")
    Me.uiCEMHWMismatch.Bit = CType(2, Short)
    Me.uiCEMHWMismatch.DisableUpdates = False
    Me.uiCEMHWMismatch.LEDState = 0
    Me.uiCEMHWMismatch.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCEMHWMismatch.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiCEMHWMismatch.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiCEMHWMismatch.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCEMHWMismatch.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiCEMHWMismatch.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiCEMHWMismatch.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCEMHWMismatch.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiCEMHWMismatch.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiCEMHWMismatch.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiCEMHWMismatch.Name = "uiCEMHWMismatch"
    Me.uiCEMHWMismatch.TabStop = False
    Me.uiCEMHWMismatch.UseDescription = True
    '
    'uiCemComsFail
    '
    resources.ApplyResources(Me.uiCemComsFail, "uiCemComsFail")
    Me.uiCemComsFail.Bit = CType(0, Short)
    Me.uiCemComsFail.DisableUpdates = False
    Me.uiCemComsFail.LEDState = 0
    Me.uiCemComsFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCemComsFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiCemComsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiCemComsFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCemComsFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiCemComsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiCemComsFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCemComsFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiCemComsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiCemComsFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiCemComsFail.Name = "uiCemComsFail"
    Me.uiCemComsFail.TabStop = False
    Me.uiCemComsFail.UseDescription = True
    '
    'uiCemDuplicate
    '
    resources.ApplyResources(Me.uiCemDuplicate, "uiCemDuplicate")
    Me.uiCemDuplicate.Bit = CType(1, Short)
    Me.uiCemDuplicate.DisableUpdates = False
    Me.uiCemDuplicate.LEDState = 0
    Me.uiCemDuplicate.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCemDuplicate.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiCemDuplicate.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiCemDuplicate.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCemDuplicate.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiCemDuplicate.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiCemDuplicate.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiCemDuplicate.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiCemDuplicate.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiCemDuplicate.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiCemDuplicate.Name = "uiCemDuplicate"
    Me.uiCemDuplicate.TabStop = False
    Me.uiCemDuplicate.UseDescription = True
    '
    'uiAemContainer
    '
    Me.uiAemContainer.Controls.Add(Me.uiAemComsFail)
    Me.uiAemContainer.Controls.Add(Me.uiAemDuplicate)
    Me.uiAemContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
    resources.ApplyResources(Me.uiAemContainer, "uiAemContainer")
    Me.uiAemContainer.MinimumColumnWidth = 100
    Me.uiAemContainer.Name = "uiAemContainer"
    Me.uiAemContainer.TabStop = False
    '
    'uiAemComsFail
    '
    resources.ApplyResources(Me.uiAemComsFail, "uiAemComsFail")
    Me.uiAemComsFail.Bit = CType(0, Short)
    Me.uiAemComsFail.DisableUpdates = False
    Me.uiAemComsFail.LEDState = 0
    Me.uiAemComsFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAemComsFail.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiAemComsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiAemComsFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAemComsFail.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiAemComsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiAemComsFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAemComsFail.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiAemComsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiAemComsFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiAemComsFail.Name = "uiAemComsFail"
    Me.uiAemComsFail.TabStop = False
    Me.uiAemComsFail.UseDescription = True
    '
    'uiAemDuplicate
    '
    resources.ApplyResources(Me.uiAemDuplicate, "uiAemDuplicate")
    Me.uiAemDuplicate.Bit = CType(1, Short)
    Me.uiAemDuplicate.DisableUpdates = False
    Me.uiAemDuplicate.LEDState = 0
    Me.uiAemDuplicate.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAemDuplicate.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiAemDuplicate.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiAemDuplicate.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAemDuplicate.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiAemDuplicate.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiAemDuplicate.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiAemDuplicate.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiAemDuplicate.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiAemDuplicate.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiAemDuplicate.Name = "uiAemDuplicate"
    Me.uiAemDuplicate.TabStop = False
    Me.uiAemDuplicate.UseDescription = True
    '
    'uiUnexpectedAlm
    '
    resources.ApplyResources(Me.uiUnexpectedAlm, "uiUnexpectedAlm")
    Me.uiUnexpectedAlm.Bit = CType(15, Short)
    Me.uiUnexpectedAlm.DisableUpdates = False
    Me.uiUnexpectedAlm.LEDState = 0
    Me.uiUnexpectedAlm.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiUnexpectedAlm.LEDState1EndColor = System.Drawing.Color.Gray
    Me.uiUnexpectedAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
    Me.uiUnexpectedAlm.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiUnexpectedAlm.LEDState2EndColor = System.Drawing.Color.Red
    Me.uiUnexpectedAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
    Me.uiUnexpectedAlm.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
    Me.uiUnexpectedAlm.LEDState3EndColor = System.Drawing.Color.Green
    Me.uiUnexpectedAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
    Me.uiUnexpectedAlm.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
    Me.uiUnexpectedAlm.Name = "uiUnexpectedAlm"
    Me.uiUnexpectedAlm.TabStop = False
    Me.uiUnexpectedAlm.UseDescription = True
    '
    'MeterAlarms
    '
    resources.ApplyResources(Me, "$this")
    Me.Controls.Add(Me.uiAemContainer)
    Me.Controls.Add(Me.uiCemContainer)
    Me.Controls.Add(Me.uiGenProtectContainer)
    Me.Controls.Add(Me.uiSndrFailContainer)
    Me.Controls.Add(Me.PreAlarmsContainer)
    Me.Controls.Add(Me.uiAlarmsContainer)
    Me.Controls.Add(Me.uiLSMContainer)
    Me.Name = "MeterAlarms"
    Me.TabText = "<Alarms>"
    Me.uiAlarmsContainer.ResumeLayout(False)
    Me.uiAlarmsContainer.PerformLayout()
    Me.PreAlarmsContainer.ResumeLayout(False)
    Me.PreAlarmsContainer.PerformLayout()
    Me.uiSndrFailContainer.ResumeLayout(False)
    Me.uiSndrFailContainer.PerformLayout()
    Me.uiGenProtectContainer.ResumeLayout(False)
    Me.uiGenProtectContainer.PerformLayout()
    Me.uiLSMContainer.ResumeLayout(False)
    Me.uiLSMContainer.PerformLayout()
    Me.uiCemContainer.ResumeLayout(False)
    Me.uiCemContainer.PerformLayout()
    Me.uiAemContainer.ResumeLayout(False)
    Me.uiAemContainer.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
End Class
