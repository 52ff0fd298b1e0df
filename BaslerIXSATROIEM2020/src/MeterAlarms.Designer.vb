<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterAlarms
    Inherits AppMeterView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterAlarms))
        Me.uiEcuComFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiActvDtcPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBattOverVoltPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLoFuelLevelPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLoCoolTempPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiHiCoolTempPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLoOilPresPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLoBattVoltPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiWeakBattVoltPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiEcuCoolLvlAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiMaintDuePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiEmStopAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiLoFuelLevelAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiOverCrankAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiOverspeedAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiHiCoolTempAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiLoOilPresAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiSndrFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEcuShtdnAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiEcuComFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiFuelSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiCoolTempSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiOilPresSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAlarmsContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiBattChargerFailAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiFuelLeakDetectAlm = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiPreAlarmsContainer = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiDEFInduceOverPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiMaxRpmLimitPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDEFSevInducePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDPFSootSevHiPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDEFPreSevInducePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiMinRpmLimitPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDEFFluidLowPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDEFFluidEmptyPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiHighExstTmpPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDEFEngineDeratePreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDPFSootHiPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDPFSootModHiPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiChecksumFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDPFRegenReqPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiDPFRegenDisabledPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiFilter2LeakPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiFilter1LeakPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiHiFuelLevelPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLowCoolLvlPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBattChargerFailPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiFuelLeakDetectPreAlm = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSndrFailContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiMpuSndrFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiLSMContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiLsmComsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiLsmDuplicate = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiCemContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiCEMHWMismatch = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiCemComsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiCemDuplicate = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAemContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiAemComsFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAemDuplicate = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiAlarmsContainer.SuspendLayout()
        Me.uiPreAlarmsContainer.SuspendLayout()
        Me.uiSndrFailContainer.SuspendLayout()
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
        Me.uiEcuComFailPreAlm.Bit = 8
        Me.uiEcuComFailPreAlm.DisableUpdates = False
        Me.uiEcuComFailPreAlm.LEDState = 0
        Me.uiEcuComFailPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuComFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuComFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuComFailPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuComFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuComFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuComFailPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuComFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuComFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuComFailPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiEcuComFailPreAlm.Name = "uiEcuComFailPreAlm"
        Me.uiEcuComFailPreAlm.TabStop = False
        Me.uiEcuComFailPreAlm.UseDescription = True
        '
        'uiActvDtcPreAlm
        '
        resources.ApplyResources(Me.uiActvDtcPreAlm, "uiActvDtcPreAlm")
        Me.uiActvDtcPreAlm.Bit = 9
        Me.uiActvDtcPreAlm.DisableUpdates = False
        Me.uiActvDtcPreAlm.LEDState = 0
        Me.uiActvDtcPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiActvDtcPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiActvDtcPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiActvDtcPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiActvDtcPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiActvDtcPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiActvDtcPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiActvDtcPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiActvDtcPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiActvDtcPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiActvDtcPreAlm.Name = "uiActvDtcPreAlm"
        Me.uiActvDtcPreAlm.TabStop = False
        Me.uiActvDtcPreAlm.UseDescription = True
        '
        'uiBattOverVoltPreAlm
        '
        resources.ApplyResources(Me.uiBattOverVoltPreAlm, "uiBattOverVoltPreAlm")
        Me.uiBattOverVoltPreAlm.Bit = 6
        Me.uiBattOverVoltPreAlm.DisableUpdates = False
        Me.uiBattOverVoltPreAlm.LEDState = 0
        Me.uiBattOverVoltPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattOverVoltPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBattOverVoltPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBattOverVoltPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattOverVoltPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBattOverVoltPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBattOverVoltPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattOverVoltPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBattOverVoltPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBattOverVoltPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiBattOverVoltPreAlm.Name = "uiBattOverVoltPreAlm"
        Me.uiBattOverVoltPreAlm.TabStop = False
        Me.uiBattOverVoltPreAlm.UseDescription = True
        '
        'uiLoFuelLevelPreAlm
        '
        resources.ApplyResources(Me.uiLoFuelLevelPreAlm, "uiLoFuelLevelPreAlm")
        Me.uiLoFuelLevelPreAlm.Bit = 2
        Me.uiLoFuelLevelPreAlm.DisableUpdates = False
        Me.uiLoFuelLevelPreAlm.LEDState = 0
        Me.uiLoFuelLevelPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoFuelLevelPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoFuelLevelPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoFuelLevelPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoFuelLevelPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoFuelLevelPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoFuelLevelPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoFuelLevelPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoFuelLevelPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoFuelLevelPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLoFuelLevelPreAlm.Name = "uiLoFuelLevelPreAlm"
        Me.uiLoFuelLevelPreAlm.TabStop = False
        Me.uiLoFuelLevelPreAlm.UseDescription = True
        '
        'uiLoCoolTempPreAlm
        '
        resources.ApplyResources(Me.uiLoCoolTempPreAlm, "uiLoCoolTempPreAlm")
        Me.uiLoCoolTempPreAlm.Bit = 3
        Me.uiLoCoolTempPreAlm.DisableUpdates = False
        Me.uiLoCoolTempPreAlm.LEDState = 0
        Me.uiLoCoolTempPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoCoolTempPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoCoolTempPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoCoolTempPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoCoolTempPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoCoolTempPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoCoolTempPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoCoolTempPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoCoolTempPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoCoolTempPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLoCoolTempPreAlm.Name = "uiLoCoolTempPreAlm"
        Me.uiLoCoolTempPreAlm.TabStop = False
        Me.uiLoCoolTempPreAlm.UseDescription = True
        '
        'uiHiCoolTempPreAlm
        '
        resources.ApplyResources(Me.uiHiCoolTempPreAlm, "uiHiCoolTempPreAlm")
        Me.uiHiCoolTempPreAlm.Bit = 0
        Me.uiHiCoolTempPreAlm.DisableUpdates = False
        Me.uiHiCoolTempPreAlm.LEDState = 0
        Me.uiHiCoolTempPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiCoolTempPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiHiCoolTempPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiHiCoolTempPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiCoolTempPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiHiCoolTempPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiHiCoolTempPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiCoolTempPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiHiCoolTempPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiHiCoolTempPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiHiCoolTempPreAlm.Name = "uiHiCoolTempPreAlm"
        Me.uiHiCoolTempPreAlm.TabStop = False
        Me.uiHiCoolTempPreAlm.UseDescription = True
        '
        'uiLoOilPresPreAlm
        '
        resources.ApplyResources(Me.uiLoOilPresPreAlm, "uiLoOilPresPreAlm")
        Me.uiLoOilPresPreAlm.Bit = 1
        Me.uiLoOilPresPreAlm.DisableUpdates = False
        Me.uiLoOilPresPreAlm.LEDState = 0
        Me.uiLoOilPresPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoOilPresPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoOilPresPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoOilPresPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoOilPresPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoOilPresPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoOilPresPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoOilPresPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoOilPresPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoOilPresPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLoOilPresPreAlm.Name = "uiLoOilPresPreAlm"
        Me.uiLoOilPresPreAlm.TabStop = False
        Me.uiLoOilPresPreAlm.UseDescription = True
        '
        'uiLoBattVoltPreAlm
        '
        resources.ApplyResources(Me.uiLoBattVoltPreAlm, "uiLoBattVoltPreAlm")
        Me.uiLoBattVoltPreAlm.Bit = 4
        Me.uiLoBattVoltPreAlm.DisableUpdates = False
        Me.uiLoBattVoltPreAlm.LEDState = 0
        Me.uiLoBattVoltPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoBattVoltPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoBattVoltPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoBattVoltPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoBattVoltPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoBattVoltPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoBattVoltPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoBattVoltPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoBattVoltPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoBattVoltPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLoBattVoltPreAlm.Name = "uiLoBattVoltPreAlm"
        Me.uiLoBattVoltPreAlm.TabStop = False
        Me.uiLoBattVoltPreAlm.UseDescription = True
        '
        'uiWeakBattVoltPreAlm
        '
        resources.ApplyResources(Me.uiWeakBattVoltPreAlm, "uiWeakBattVoltPreAlm")
        Me.uiWeakBattVoltPreAlm.Bit = 5
        Me.uiWeakBattVoltPreAlm.DisableUpdates = False
        Me.uiWeakBattVoltPreAlm.LEDState = 0
        Me.uiWeakBattVoltPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiWeakBattVoltPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiWeakBattVoltPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiWeakBattVoltPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiWeakBattVoltPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiWeakBattVoltPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiWeakBattVoltPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiWeakBattVoltPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiWeakBattVoltPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiWeakBattVoltPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiWeakBattVoltPreAlm.Name = "uiWeakBattVoltPreAlm"
        Me.uiWeakBattVoltPreAlm.TabStop = False
        Me.uiWeakBattVoltPreAlm.UseDescription = True
        '
        'uiEcuCoolLvlAlm
        '
        resources.ApplyResources(Me.uiEcuCoolLvlAlm, "uiEcuCoolLvlAlm")
        Me.uiEcuCoolLvlAlm.Bit = 9
        Me.uiEcuCoolLvlAlm.DisableUpdates = False
        Me.uiEcuCoolLvlAlm.LEDState = 0
        Me.uiEcuCoolLvlAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuCoolLvlAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuCoolLvlAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuCoolLvlAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuCoolLvlAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuCoolLvlAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuCoolLvlAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuCoolLvlAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuCoolLvlAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuCoolLvlAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiEcuCoolLvlAlm.Name = "uiEcuCoolLvlAlm"
        Me.uiEcuCoolLvlAlm.TabStop = False
        Me.uiEcuCoolLvlAlm.UseDescription = True
        '
        'uiMaintDuePreAlm
        '
        resources.ApplyResources(Me.uiMaintDuePreAlm, "uiMaintDuePreAlm")
        Me.uiMaintDuePreAlm.Bit = 7
        Me.uiMaintDuePreAlm.DisableUpdates = False
        Me.uiMaintDuePreAlm.LEDState = 0
        Me.uiMaintDuePreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMaintDuePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiMaintDuePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMaintDuePreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMaintDuePreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMaintDuePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMaintDuePreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMaintDuePreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiMaintDuePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiMaintDuePreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiMaintDuePreAlm.Name = "uiMaintDuePreAlm"
        Me.uiMaintDuePreAlm.TabStop = False
        Me.uiMaintDuePreAlm.UseDescription = True
        '
        'uiEmStopAlm
        '
        resources.ApplyResources(Me.uiEmStopAlm, "uiEmStopAlm")
        Me.uiEmStopAlm.Bit = 7
        Me.uiEmStopAlm.DisableUpdates = False
        Me.uiEmStopAlm.LEDState = 0
        Me.uiEmStopAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEmStopAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEmStopAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEmStopAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEmStopAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEmStopAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEmStopAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEmStopAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEmStopAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEmStopAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiEmStopAlm.Name = "uiEmStopAlm"
        Me.uiEmStopAlm.TabStop = False
        Me.uiEmStopAlm.UseDescription = True
        '
        'uiLoFuelLevelAlm
        '
        resources.ApplyResources(Me.uiLoFuelLevelAlm, "uiLoFuelLevelAlm")
        Me.uiLoFuelLevelAlm.Bit = 3
        Me.uiLoFuelLevelAlm.DisableUpdates = False
        Me.uiLoFuelLevelAlm.LEDState = 0
        Me.uiLoFuelLevelAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoFuelLevelAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoFuelLevelAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoFuelLevelAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoFuelLevelAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoFuelLevelAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoFuelLevelAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoFuelLevelAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoFuelLevelAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoFuelLevelAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLoFuelLevelAlm.Name = "uiLoFuelLevelAlm"
        Me.uiLoFuelLevelAlm.TabStop = False
        Me.uiLoFuelLevelAlm.UseDescription = True
        '
        'uiOverCrankAlm
        '
        resources.ApplyResources(Me.uiOverCrankAlm, "uiOverCrankAlm")
        Me.uiOverCrankAlm.Bit = 6
        Me.uiOverCrankAlm.DisableUpdates = False
        Me.uiOverCrankAlm.LEDState = 0
        Me.uiOverCrankAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOverCrankAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOverCrankAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOverCrankAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOverCrankAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiOverCrankAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiOverCrankAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOverCrankAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiOverCrankAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiOverCrankAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiOverCrankAlm.Name = "uiOverCrankAlm"
        Me.uiOverCrankAlm.TabStop = False
        Me.uiOverCrankAlm.UseDescription = True
        '
        'uiOverspeedAlm
        '
        resources.ApplyResources(Me.uiOverspeedAlm, "uiOverspeedAlm")
        Me.uiOverspeedAlm.Bit = 0
        Me.uiOverspeedAlm.DisableUpdates = False
        Me.uiOverspeedAlm.LEDState = 0
        Me.uiOverspeedAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOverspeedAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOverspeedAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOverspeedAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOverspeedAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiOverspeedAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiOverspeedAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOverspeedAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiOverspeedAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiOverspeedAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiOverspeedAlm.Name = "uiOverspeedAlm"
        Me.uiOverspeedAlm.TabStop = False
        Me.uiOverspeedAlm.UseDescription = True
        '
        'uiHiCoolTempAlm
        '
        resources.ApplyResources(Me.uiHiCoolTempAlm, "uiHiCoolTempAlm")
        Me.uiHiCoolTempAlm.Bit = 1
        Me.uiHiCoolTempAlm.DisableUpdates = False
        Me.uiHiCoolTempAlm.LEDState = 0
        Me.uiHiCoolTempAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiCoolTempAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiHiCoolTempAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiHiCoolTempAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiCoolTempAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiHiCoolTempAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiHiCoolTempAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiCoolTempAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiHiCoolTempAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiHiCoolTempAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiHiCoolTempAlm.Name = "uiHiCoolTempAlm"
        Me.uiHiCoolTempAlm.TabStop = False
        Me.uiHiCoolTempAlm.UseDescription = True
        '
        'uiLoOilPresAlm
        '
        resources.ApplyResources(Me.uiLoOilPresAlm, "uiLoOilPresAlm")
        Me.uiLoOilPresAlm.Bit = 2
        Me.uiLoOilPresAlm.DisableUpdates = False
        Me.uiLoOilPresAlm.LEDState = 0
        Me.uiLoOilPresAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoOilPresAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoOilPresAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoOilPresAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoOilPresAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoOilPresAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoOilPresAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLoOilPresAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoOilPresAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoOilPresAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLoOilPresAlm.Name = "uiLoOilPresAlm"
        Me.uiLoOilPresAlm.TabStop = False
        Me.uiLoOilPresAlm.UseDescription = True
        '
        'uiSndrFailAlm
        '
        resources.ApplyResources(Me.uiSndrFailAlm, "uiSndrFailAlm")
        Me.uiSndrFailAlm.Bit = 4
        Me.uiSndrFailAlm.DisableUpdates = False
        Me.uiSndrFailAlm.LEDState = 0
        Me.uiSndrFailAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiSndrFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSndrFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSndrFailAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiSndrFailAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSndrFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSndrFailAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiSndrFailAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSndrFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSndrFailAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiSndrFailAlm.Name = "uiSndrFailAlm"
        Me.uiSndrFailAlm.TabStop = False
        Me.uiSndrFailAlm.UseDescription = True
        '
        'uiEcuShtdnAlm
        '
        resources.ApplyResources(Me.uiEcuShtdnAlm, "uiEcuShtdnAlm")
        Me.uiEcuShtdnAlm.Bit = 8
        Me.uiEcuShtdnAlm.DisableUpdates = False
        Me.uiEcuShtdnAlm.LEDState = 0
        Me.uiEcuShtdnAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuShtdnAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuShtdnAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuShtdnAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuShtdnAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuShtdnAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuShtdnAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuShtdnAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuShtdnAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuShtdnAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiEcuShtdnAlm.Name = "uiEcuShtdnAlm"
        Me.uiEcuShtdnAlm.TabStop = False
        Me.uiEcuShtdnAlm.UseDescription = True
        '
        'uiEcuComFailAlm
        '
        resources.ApplyResources(Me.uiEcuComFailAlm, "uiEcuComFailAlm")
        Me.uiEcuComFailAlm.Bit = 5
        Me.uiEcuComFailAlm.DisableUpdates = False
        Me.uiEcuComFailAlm.LEDState = 0
        Me.uiEcuComFailAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuComFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEcuComFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEcuComFailAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuComFailAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEcuComFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEcuComFailAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiEcuComFailAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEcuComFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEcuComFailAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiEcuComFailAlm.Name = "uiEcuComFailAlm"
        Me.uiEcuComFailAlm.TabStop = False
        Me.uiEcuComFailAlm.UseDescription = True
        '
        'uiFuelSndrFail
        '
        resources.ApplyResources(Me.uiFuelSndrFail, "uiFuelSndrFail")
        Me.uiFuelSndrFail.Bit = 3
        Me.uiFuelSndrFail.DisableUpdates = False
        Me.uiFuelSndrFail.LEDState = 0
        Me.uiFuelSndrFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFuelSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFuelSndrFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelSndrFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFuelSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFuelSndrFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelSndrFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFuelSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFuelSndrFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiFuelSndrFail.Name = "uiFuelSndrFail"
        Me.uiFuelSndrFail.TabStop = False
        Me.uiFuelSndrFail.UseDescription = True
        '
        'uiCoolTempSndrFail
        '
        resources.ApplyResources(Me.uiCoolTempSndrFail, "uiCoolTempSndrFail")
        Me.uiCoolTempSndrFail.Bit = 2
        Me.uiCoolTempSndrFail.DisableUpdates = False
        Me.uiCoolTempSndrFail.LEDState = 0
        Me.uiCoolTempSndrFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCoolTempSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCoolTempSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCoolTempSndrFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCoolTempSndrFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiCoolTempSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiCoolTempSndrFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCoolTempSndrFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiCoolTempSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiCoolTempSndrFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiCoolTempSndrFail.Name = "uiCoolTempSndrFail"
        Me.uiCoolTempSndrFail.TabStop = False
        Me.uiCoolTempSndrFail.UseDescription = True
        '
        'uiOilPresSndrFail
        '
        resources.ApplyResources(Me.uiOilPresSndrFail, "uiOilPresSndrFail")
        Me.uiOilPresSndrFail.Bit = 1
        Me.uiOilPresSndrFail.DisableUpdates = False
        Me.uiOilPresSndrFail.LEDState = 0
        Me.uiOilPresSndrFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOilPresSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiOilPresSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiOilPresSndrFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOilPresSndrFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiOilPresSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiOilPresSndrFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiOilPresSndrFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiOilPresSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiOilPresSndrFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiOilPresSndrFail.Name = "uiOilPresSndrFail"
        Me.uiOilPresSndrFail.TabStop = False
        Me.uiOilPresSndrFail.UseDescription = True
        '
        'uiAlarmsContainer
        '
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
        Me.uiAlarmsContainer.Controls.Add(Me.uiBattChargerFailAlm)
        Me.uiAlarmsContainer.Controls.Add(Me.uiFuelLeakDetectAlm)
        Me.uiAlarmsContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAlarmsContainer, "uiAlarmsContainer")
        Me.uiAlarmsContainer.MinimumColumnWidth = 100
        Me.uiAlarmsContainer.Name = "uiAlarmsContainer"
        Me.uiAlarmsContainer.TabStop = False
        '
        'uiBattChargerFailAlm
        '
        resources.ApplyResources(Me.uiBattChargerFailAlm, "uiBattChargerFailAlm")
        Me.uiBattChargerFailAlm.Bit = 11
        Me.uiBattChargerFailAlm.DisableUpdates = False
        Me.uiBattChargerFailAlm.LEDState = 0
        Me.uiBattChargerFailAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattChargerFailAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBattChargerFailAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBattChargerFailAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattChargerFailAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBattChargerFailAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBattChargerFailAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattChargerFailAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBattChargerFailAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBattChargerFailAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiBattChargerFailAlm.Name = "uiBattChargerFailAlm"
        Me.uiBattChargerFailAlm.TabStop = False
        Me.uiBattChargerFailAlm.UseDescription = True
        '
        'uiFuelLeakDetectAlm
        '
        resources.ApplyResources(Me.uiFuelLeakDetectAlm, "uiFuelLeakDetectAlm")
        Me.uiFuelLeakDetectAlm.Bit = 12
        Me.uiFuelLeakDetectAlm.DisableUpdates = False
        Me.uiFuelLeakDetectAlm.LEDState = 0
        Me.uiFuelLeakDetectAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelLeakDetectAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFuelLeakDetectAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFuelLeakDetectAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelLeakDetectAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFuelLeakDetectAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFuelLeakDetectAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelLeakDetectAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFuelLeakDetectAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFuelLeakDetectAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiFuelLeakDetectAlm.Name = "uiFuelLeakDetectAlm"
        Me.uiFuelLeakDetectAlm.TabStop = False
        Me.uiFuelLeakDetectAlm.UseDescription = True
        '
        'uiPreAlarmsContainer
        '
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDEFInduceOverPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiMaxRpmLimitPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDEFSevInducePreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDPFSootSevHiPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDEFPreSevInducePreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiMinRpmLimitPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDEFFluidLowPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDEFFluidEmptyPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiHighExstTmpPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDEFEngineDeratePreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDPFSootHiPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDPFSootModHiPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiChecksumFailPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDPFRegenReqPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiDPFRegenDisabledPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiFilter2LeakPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiFilter1LeakPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiLoOilPresPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiHiCoolTempPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiLoCoolTempPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiHiFuelLevelPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiLoFuelLevelPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiBattOverVoltPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiLoBattVoltPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiWeakBattVoltPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiMaintDuePreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiEcuComFailPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiActvDtcPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiLowCoolLvlPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiBattChargerFailPreAlm)
        Me.uiPreAlarmsContainer.Controls.Add(Me.uiFuelLeakDetectPreAlm)
        Me.uiPreAlarmsContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiPreAlarmsContainer, "uiPreAlarmsContainer")
        Me.uiPreAlarmsContainer.MinimumColumnWidth = 100
        Me.uiPreAlarmsContainer.Name = "uiPreAlarmsContainer"
        Me.uiPreAlarmsContainer.NumberofColumns = 2
        Me.uiPreAlarmsContainer.TabStop = False
        '
        'uiDEFInduceOverPreAlm
        '
        resources.ApplyResources(Me.uiDEFInduceOverPreAlm, "uiDEFInduceOverPreAlm")
        Me.uiDEFInduceOverPreAlm.Bit = 23
        Me.uiDEFInduceOverPreAlm.ColumnNumber = 2
        Me.uiDEFInduceOverPreAlm.DisableUpdates = False
        Me.uiDEFInduceOverPreAlm.LEDState = 0
        Me.uiDEFInduceOverPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFInduceOverPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDEFInduceOverPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDEFInduceOverPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFInduceOverPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDEFInduceOverPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDEFInduceOverPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFInduceOverPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDEFInduceOverPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDEFInduceOverPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDEFInduceOverPreAlm.Name = "uiDEFInduceOverPreAlm"
        Me.uiDEFInduceOverPreAlm.TabStop = False
        Me.uiDEFInduceOverPreAlm.UseDescription = True
        '
        'uiMaxRpmLimitPreAlm
        '
        resources.ApplyResources(Me.uiMaxRpmLimitPreAlm, "uiMaxRpmLimitPreAlm")
        Me.uiMaxRpmLimitPreAlm.Bit = 17
        Me.uiMaxRpmLimitPreAlm.ColumnNumber = 2
        Me.uiMaxRpmLimitPreAlm.DisableUpdates = False
        Me.uiMaxRpmLimitPreAlm.LEDState = 0
        Me.uiMaxRpmLimitPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMaxRpmLimitPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiMaxRpmLimitPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMaxRpmLimitPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMaxRpmLimitPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMaxRpmLimitPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMaxRpmLimitPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMaxRpmLimitPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiMaxRpmLimitPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiMaxRpmLimitPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiMaxRpmLimitPreAlm.Name = "uiMaxRpmLimitPreAlm"
        Me.uiMaxRpmLimitPreAlm.TabStop = False
        Me.uiMaxRpmLimitPreAlm.UseDescription = True
        '
        'uiDEFSevInducePreAlm
        '
        resources.ApplyResources(Me.uiDEFSevInducePreAlm, "uiDEFSevInducePreAlm")
        Me.uiDEFSevInducePreAlm.Bit = 22
        Me.uiDEFSevInducePreAlm.ColumnNumber = 2
        Me.uiDEFSevInducePreAlm.DisableUpdates = False
        Me.uiDEFSevInducePreAlm.LEDState = 0
        Me.uiDEFSevInducePreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFSevInducePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDEFSevInducePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDEFSevInducePreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFSevInducePreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDEFSevInducePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDEFSevInducePreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFSevInducePreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDEFSevInducePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDEFSevInducePreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDEFSevInducePreAlm.Name = "uiDEFSevInducePreAlm"
        Me.uiDEFSevInducePreAlm.TabStop = False
        Me.uiDEFSevInducePreAlm.UseDescription = True
        '
        'uiDPFSootSevHiPreAlm
        '
        resources.ApplyResources(Me.uiDPFSootSevHiPreAlm, "uiDPFSootSevHiPreAlm")
        Me.uiDPFSootSevHiPreAlm.Bit = 5
        Me.uiDPFSootSevHiPreAlm.ColumnNumber = 2
        Me.uiDPFSootSevHiPreAlm.DisableUpdates = False
        Me.uiDPFSootSevHiPreAlm.LEDState = 0
        Me.uiDPFSootSevHiPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootSevHiPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDPFSootSevHiPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDPFSootSevHiPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootSevHiPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDPFSootSevHiPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDPFSootSevHiPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootSevHiPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDPFSootSevHiPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDPFSootSevHiPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDPFSootSevHiPreAlm.Name = "uiDPFSootSevHiPreAlm"
        Me.uiDPFSootSevHiPreAlm.TabStop = False
        Me.uiDPFSootSevHiPreAlm.UseDescription = True
        '
        'uiDEFPreSevInducePreAlm
        '
        resources.ApplyResources(Me.uiDEFPreSevInducePreAlm, "uiDEFPreSevInducePreAlm")
        Me.uiDEFPreSevInducePreAlm.Bit = 21
        Me.uiDEFPreSevInducePreAlm.ColumnNumber = 2
        Me.uiDEFPreSevInducePreAlm.DisableUpdates = False
        Me.uiDEFPreSevInducePreAlm.LEDState = 0
        Me.uiDEFPreSevInducePreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFPreSevInducePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDEFPreSevInducePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDEFPreSevInducePreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFPreSevInducePreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDEFPreSevInducePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDEFPreSevInducePreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFPreSevInducePreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDEFPreSevInducePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDEFPreSevInducePreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDEFPreSevInducePreAlm.Name = "uiDEFPreSevInducePreAlm"
        Me.uiDEFPreSevInducePreAlm.TabStop = False
        Me.uiDEFPreSevInducePreAlm.UseDescription = True
        '
        'uiMinRpmLimitPreAlm
        '
        resources.ApplyResources(Me.uiMinRpmLimitPreAlm, "uiMinRpmLimitPreAlm")
        Me.uiMinRpmLimitPreAlm.Bit = 16
        Me.uiMinRpmLimitPreAlm.ColumnNumber = 2
        Me.uiMinRpmLimitPreAlm.DisableUpdates = False
        Me.uiMinRpmLimitPreAlm.LEDState = 0
        Me.uiMinRpmLimitPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMinRpmLimitPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiMinRpmLimitPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMinRpmLimitPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMinRpmLimitPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMinRpmLimitPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMinRpmLimitPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMinRpmLimitPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiMinRpmLimitPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiMinRpmLimitPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiMinRpmLimitPreAlm.Name = "uiMinRpmLimitPreAlm"
        Me.uiMinRpmLimitPreAlm.TabStop = False
        Me.uiMinRpmLimitPreAlm.UseDescription = True
        '
        'uiDEFFluidLowPreAlm
        '
        resources.ApplyResources(Me.uiDEFFluidLowPreAlm, "uiDEFFluidLowPreAlm")
        Me.uiDEFFluidLowPreAlm.Bit = 18
        Me.uiDEFFluidLowPreAlm.ColumnNumber = 2
        Me.uiDEFFluidLowPreAlm.DisableUpdates = False
        Me.uiDEFFluidLowPreAlm.LEDState = 0
        Me.uiDEFFluidLowPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFFluidLowPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDEFFluidLowPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDEFFluidLowPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFFluidLowPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDEFFluidLowPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDEFFluidLowPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFFluidLowPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDEFFluidLowPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDEFFluidLowPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDEFFluidLowPreAlm.Name = "uiDEFFluidLowPreAlm"
        Me.uiDEFFluidLowPreAlm.TabStop = False
        Me.uiDEFFluidLowPreAlm.UseDescription = True
        '
        'uiDEFFluidEmptyPreAlm
        '
        resources.ApplyResources(Me.uiDEFFluidEmptyPreAlm, "uiDEFFluidEmptyPreAlm")
        Me.uiDEFFluidEmptyPreAlm.Bit = 19
        Me.uiDEFFluidEmptyPreAlm.ColumnNumber = 2
        Me.uiDEFFluidEmptyPreAlm.DisableUpdates = False
        Me.uiDEFFluidEmptyPreAlm.LEDState = 0
        Me.uiDEFFluidEmptyPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFFluidEmptyPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDEFFluidEmptyPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDEFFluidEmptyPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFFluidEmptyPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDEFFluidEmptyPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDEFFluidEmptyPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFFluidEmptyPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDEFFluidEmptyPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDEFFluidEmptyPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDEFFluidEmptyPreAlm.Name = "uiDEFFluidEmptyPreAlm"
        Me.uiDEFFluidEmptyPreAlm.TabStop = False
        Me.uiDEFFluidEmptyPreAlm.UseDescription = True
        '
        'uiHighExstTmpPreAlm
        '
        resources.ApplyResources(Me.uiHighExstTmpPreAlm, "uiHighExstTmpPreAlm")
        Me.uiHighExstTmpPreAlm.Bit = 2
        Me.uiHighExstTmpPreAlm.ColumnNumber = 2
        Me.uiHighExstTmpPreAlm.DisableUpdates = False
        Me.uiHighExstTmpPreAlm.LEDState = 0
        Me.uiHighExstTmpPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHighExstTmpPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiHighExstTmpPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiHighExstTmpPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHighExstTmpPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiHighExstTmpPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiHighExstTmpPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHighExstTmpPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiHighExstTmpPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiHighExstTmpPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiHighExstTmpPreAlm.Name = "uiHighExstTmpPreAlm"
        Me.uiHighExstTmpPreAlm.TabStop = False
        Me.uiHighExstTmpPreAlm.UseDescription = True
        '
        'uiDEFEngineDeratePreAlm
        '
        resources.ApplyResources(Me.uiDEFEngineDeratePreAlm, "uiDEFEngineDeratePreAlm")
        Me.uiDEFEngineDeratePreAlm.Bit = 20
        Me.uiDEFEngineDeratePreAlm.ColumnNumber = 2
        Me.uiDEFEngineDeratePreAlm.DisableUpdates = False
        Me.uiDEFEngineDeratePreAlm.LEDState = 0
        Me.uiDEFEngineDeratePreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFEngineDeratePreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDEFEngineDeratePreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDEFEngineDeratePreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFEngineDeratePreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDEFEngineDeratePreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDEFEngineDeratePreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDEFEngineDeratePreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDEFEngineDeratePreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDEFEngineDeratePreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDEFEngineDeratePreAlm.Name = "uiDEFEngineDeratePreAlm"
        Me.uiDEFEngineDeratePreAlm.TabStop = False
        Me.uiDEFEngineDeratePreAlm.UseDescription = True
        '
        'uiDPFSootHiPreAlm
        '
        resources.ApplyResources(Me.uiDPFSootHiPreAlm, "uiDPFSootHiPreAlm")
        Me.uiDPFSootHiPreAlm.Bit = 3
        Me.uiDPFSootHiPreAlm.ColumnNumber = 2
        Me.uiDPFSootHiPreAlm.DisableUpdates = False
        Me.uiDPFSootHiPreAlm.LEDState = 0
        Me.uiDPFSootHiPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootHiPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDPFSootHiPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDPFSootHiPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootHiPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDPFSootHiPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDPFSootHiPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootHiPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDPFSootHiPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDPFSootHiPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDPFSootHiPreAlm.Name = "uiDPFSootHiPreAlm"
        Me.uiDPFSootHiPreAlm.TabStop = False
        Me.uiDPFSootHiPreAlm.UseDescription = True
        '
        'uiDPFSootModHiPreAlm
        '
        resources.ApplyResources(Me.uiDPFSootModHiPreAlm, "uiDPFSootModHiPreAlm")
        Me.uiDPFSootModHiPreAlm.Bit = 4
        Me.uiDPFSootModHiPreAlm.ColumnNumber = 2
        Me.uiDPFSootModHiPreAlm.DisableUpdates = False
        Me.uiDPFSootModHiPreAlm.LEDState = 0
        Me.uiDPFSootModHiPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootModHiPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDPFSootModHiPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDPFSootModHiPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootModHiPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDPFSootModHiPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDPFSootModHiPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFSootModHiPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDPFSootModHiPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDPFSootModHiPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDPFSootModHiPreAlm.Name = "uiDPFSootModHiPreAlm"
        Me.uiDPFSootModHiPreAlm.TabStop = False
        Me.uiDPFSootModHiPreAlm.UseDescription = True
        '
        'uiChecksumFailPreAlm
        '
        resources.ApplyResources(Me.uiChecksumFailPreAlm, "uiChecksumFailPreAlm")
        Me.uiChecksumFailPreAlm.Bit = 28
        Me.uiChecksumFailPreAlm.DisableUpdates = False
        Me.uiChecksumFailPreAlm.LEDState = 0
        Me.uiChecksumFailPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiChecksumFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiChecksumFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiChecksumFailPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiChecksumFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiChecksumFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiChecksumFailPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiChecksumFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiChecksumFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiChecksumFailPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiChecksumFailPreAlm.Name = "uiChecksumFailPreAlm"
        Me.uiChecksumFailPreAlm.TabStop = False
        Me.uiChecksumFailPreAlm.UseDescription = True
        '
        'uiDPFRegenReqPreAlm
        '
        resources.ApplyResources(Me.uiDPFRegenReqPreAlm, "uiDPFRegenReqPreAlm")
        Me.uiDPFRegenReqPreAlm.Bit = 0
        Me.uiDPFRegenReqPreAlm.ColumnNumber = 2
        Me.uiDPFRegenReqPreAlm.DisableUpdates = False
        Me.uiDPFRegenReqPreAlm.LEDState = 0
        Me.uiDPFRegenReqPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFRegenReqPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDPFRegenReqPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDPFRegenReqPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFRegenReqPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDPFRegenReqPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDPFRegenReqPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFRegenReqPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDPFRegenReqPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDPFRegenReqPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDPFRegenReqPreAlm.Name = "uiDPFRegenReqPreAlm"
        Me.uiDPFRegenReqPreAlm.TabStop = False
        Me.uiDPFRegenReqPreAlm.UseDescription = True
        '
        'uiDPFRegenDisabledPreAlm
        '
        resources.ApplyResources(Me.uiDPFRegenDisabledPreAlm, "uiDPFRegenDisabledPreAlm")
        Me.uiDPFRegenDisabledPreAlm.Bit = 1
        Me.uiDPFRegenDisabledPreAlm.ColumnNumber = 2
        Me.uiDPFRegenDisabledPreAlm.DisableUpdates = False
        Me.uiDPFRegenDisabledPreAlm.LEDState = 0
        Me.uiDPFRegenDisabledPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFRegenDisabledPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiDPFRegenDisabledPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiDPFRegenDisabledPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFRegenDisabledPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiDPFRegenDisabledPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiDPFRegenDisabledPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiDPFRegenDisabledPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiDPFRegenDisabledPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiDPFRegenDisabledPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiDPFRegenDisabledPreAlm.Name = "uiDPFRegenDisabledPreAlm"
        Me.uiDPFRegenDisabledPreAlm.TabStop = False
        Me.uiDPFRegenDisabledPreAlm.UseDescription = True
        '
        'uiFilter2LeakPreAlm
        '
        resources.ApplyResources(Me.uiFilter2LeakPreAlm, "uiFilter2LeakPreAlm")
        Me.uiFilter2LeakPreAlm.Bit = 26
        Me.uiFilter2LeakPreAlm.DisableUpdates = False
        Me.uiFilter2LeakPreAlm.LEDState = 0
        Me.uiFilter2LeakPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFilter2LeakPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFilter2LeakPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFilter2LeakPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFilter2LeakPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFilter2LeakPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFilter2LeakPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFilter2LeakPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFilter2LeakPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFilter2LeakPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiFilter2LeakPreAlm.Name = "uiFilter2LeakPreAlm"
        Me.uiFilter2LeakPreAlm.TabStop = False
        Me.uiFilter2LeakPreAlm.UseDescription = True
        '
        'uiFilter1LeakPreAlm
        '
        resources.ApplyResources(Me.uiFilter1LeakPreAlm, "uiFilter1LeakPreAlm")
        Me.uiFilter1LeakPreAlm.Bit = 25
        Me.uiFilter1LeakPreAlm.DisableUpdates = False
        Me.uiFilter1LeakPreAlm.LEDState = 0
        Me.uiFilter1LeakPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFilter1LeakPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFilter1LeakPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFilter1LeakPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFilter1LeakPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFilter1LeakPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFilter1LeakPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFilter1LeakPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFilter1LeakPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFilter1LeakPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiFilter1LeakPreAlm.Name = "uiFilter1LeakPreAlm"
        Me.uiFilter1LeakPreAlm.TabStop = False
        Me.uiFilter1LeakPreAlm.UseDescription = True
        '
        'uiHiFuelLevelPreAlm
        '
        resources.ApplyResources(Me.uiHiFuelLevelPreAlm, "uiHiFuelLevelPreAlm")
        Me.uiHiFuelLevelPreAlm.Bit = 12
        Me.uiHiFuelLevelPreAlm.DisableUpdates = False
        Me.uiHiFuelLevelPreAlm.LEDState = 0
        Me.uiHiFuelLevelPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiFuelLevelPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiHiFuelLevelPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiHiFuelLevelPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiFuelLevelPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiHiFuelLevelPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiHiFuelLevelPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiHiFuelLevelPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiHiFuelLevelPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiHiFuelLevelPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiHiFuelLevelPreAlm.Name = "uiHiFuelLevelPreAlm"
        Me.uiHiFuelLevelPreAlm.TabStop = False
        Me.uiHiFuelLevelPreAlm.UseDescription = True
        '
        'uiLowCoolLvlPreAlm
        '
        resources.ApplyResources(Me.uiLowCoolLvlPreAlm, "uiLowCoolLvlPreAlm")
        Me.uiLowCoolLvlPreAlm.Bit = 19
        Me.uiLowCoolLvlPreAlm.DisableUpdates = False
        Me.uiLowCoolLvlPreAlm.LEDState = 0
        Me.uiLowCoolLvlPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLowCoolLvlPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLowCoolLvlPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLowCoolLvlPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLowCoolLvlPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLowCoolLvlPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLowCoolLvlPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLowCoolLvlPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLowCoolLvlPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLowCoolLvlPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLowCoolLvlPreAlm.Name = "uiLowCoolLvlPreAlm"
        Me.uiLowCoolLvlPreAlm.TabStop = False
        Me.uiLowCoolLvlPreAlm.UseDescription = True
        '
        'uiBattChargerFailPreAlm
        '
        resources.ApplyResources(Me.uiBattChargerFailPreAlm, "uiBattChargerFailPreAlm")
        Me.uiBattChargerFailPreAlm.Bit = 20
        Me.uiBattChargerFailPreAlm.DisableUpdates = False
        Me.uiBattChargerFailPreAlm.LEDState = 0
        Me.uiBattChargerFailPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattChargerFailPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBattChargerFailPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBattChargerFailPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattChargerFailPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBattChargerFailPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBattChargerFailPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiBattChargerFailPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBattChargerFailPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBattChargerFailPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiBattChargerFailPreAlm.Name = "uiBattChargerFailPreAlm"
        Me.uiBattChargerFailPreAlm.TabStop = False
        Me.uiBattChargerFailPreAlm.UseDescription = True
        '
        'uiFuelLeakDetectPreAlm
        '
        resources.ApplyResources(Me.uiFuelLeakDetectPreAlm, "uiFuelLeakDetectPreAlm")
        Me.uiFuelLeakDetectPreAlm.Bit = 21
        Me.uiFuelLeakDetectPreAlm.DisableUpdates = False
        Me.uiFuelLeakDetectPreAlm.LEDState = 0
        Me.uiFuelLeakDetectPreAlm.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelLeakDetectPreAlm.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFuelLeakDetectPreAlm.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFuelLeakDetectPreAlm.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelLeakDetectPreAlm.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFuelLeakDetectPreAlm.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFuelLeakDetectPreAlm.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiFuelLeakDetectPreAlm.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFuelLeakDetectPreAlm.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFuelLeakDetectPreAlm.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiFuelLeakDetectPreAlm.Name = "uiFuelLeakDetectPreAlm"
        Me.uiFuelLeakDetectPreAlm.TabStop = False
        Me.uiFuelLeakDetectPreAlm.UseDescription = True
        '
        'uiSndrFailContainer
        '
        Me.uiSndrFailContainer.Controls.Add(Me.uiOilPresSndrFail)
        Me.uiSndrFailContainer.Controls.Add(Me.uiCoolTempSndrFail)
        Me.uiSndrFailContainer.Controls.Add(Me.uiFuelSndrFail)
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
        Me.uiMpuSndrFail.Bit = 0
        Me.uiMpuSndrFail.DisableUpdates = False
        Me.uiMpuSndrFail.LEDState = 0
        Me.uiMpuSndrFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMpuSndrFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiMpuSndrFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMpuSndrFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMpuSndrFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMpuSndrFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMpuSndrFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiMpuSndrFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiMpuSndrFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiMpuSndrFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiMpuSndrFail.Name = "uiMpuSndrFail"
        Me.uiMpuSndrFail.TabStop = False
        Me.uiMpuSndrFail.UseDescription = True
        '
        'uiLSMContainer
        '
        Me.uiLSMContainer.ColumnNumber = 3
        Me.uiLSMContainer.Controls.Add(Me.uiLsmComsFail)
        Me.uiLSMContainer.Controls.Add(Me.uiLsmDuplicate)
        Me.uiLSMContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiLSMContainer, "uiLSMContainer")
        Me.uiLSMContainer.MinimumColumnWidth = 100
        Me.uiLSMContainer.Name = "uiLSMContainer"
        Me.uiLSMContainer.TabStop = False
        '
        'uiLsmComsFail
        '
        resources.ApplyResources(Me.uiLsmComsFail, "uiLsmComsFail")
        Me.uiLsmComsFail.Bit = 3
        Me.uiLsmComsFail.DisableUpdates = False
        Me.uiLsmComsFail.LEDState = 0
        Me.uiLsmComsFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLsmComsFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLsmComsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLsmComsFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLsmComsFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLsmComsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLsmComsFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLsmComsFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLsmComsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLsmComsFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLsmComsFail.Name = "uiLsmComsFail"
        Me.uiLsmComsFail.TabStop = False
        Me.uiLsmComsFail.UseDescription = True
        '
        'uiLsmDuplicate
        '
        resources.ApplyResources(Me.uiLsmDuplicate, "uiLsmDuplicate")
        Me.uiLsmDuplicate.Bit = 6
        Me.uiLsmDuplicate.DisableUpdates = False
        Me.uiLsmDuplicate.LEDState = 0
        Me.uiLsmDuplicate.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLsmDuplicate.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLsmDuplicate.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLsmDuplicate.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLsmDuplicate.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLsmDuplicate.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLsmDuplicate.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiLsmDuplicate.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLsmDuplicate.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLsmDuplicate.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiLsmDuplicate.Name = "uiLsmDuplicate"
        Me.uiLsmDuplicate.TabStop = False
        Me.uiLsmDuplicate.UseDescription = True
        '
        'uiCemContainer
        '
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
        Me.uiCEMHWMismatch.Bit = 2
        Me.uiCEMHWMismatch.DisableUpdates = False
        Me.uiCEMHWMismatch.LEDState = 0
        Me.uiCEMHWMismatch.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCEMHWMismatch.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCEMHWMismatch.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCEMHWMismatch.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCEMHWMismatch.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiCEMHWMismatch.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiCEMHWMismatch.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCEMHWMismatch.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiCEMHWMismatch.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiCEMHWMismatch.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiCEMHWMismatch.Name = "uiCEMHWMismatch"
        Me.uiCEMHWMismatch.TabStop = False
        Me.uiCEMHWMismatch.UseDescription = True
        '
        'uiCemComsFail
        '
        resources.ApplyResources(Me.uiCemComsFail, "uiCemComsFail")
        Me.uiCemComsFail.Bit = 0
        Me.uiCemComsFail.DisableUpdates = False
        Me.uiCemComsFail.LEDState = 0
        Me.uiCemComsFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCemComsFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCemComsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCemComsFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCemComsFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiCemComsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiCemComsFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCemComsFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiCemComsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiCemComsFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiCemComsFail.Name = "uiCemComsFail"
        Me.uiCemComsFail.TabStop = False
        Me.uiCemComsFail.UseDescription = True
        '
        'uiCemDuplicate
        '
        resources.ApplyResources(Me.uiCemDuplicate, "uiCemDuplicate")
        Me.uiCemDuplicate.Bit = 1
        Me.uiCemDuplicate.DisableUpdates = False
        Me.uiCemDuplicate.LEDState = 0
        Me.uiCemDuplicate.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCemDuplicate.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCemDuplicate.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCemDuplicate.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCemDuplicate.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiCemDuplicate.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiCemDuplicate.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiCemDuplicate.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiCemDuplicate.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiCemDuplicate.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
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
        Me.uiAemComsFail.Bit = 0
        Me.uiAemComsFail.DisableUpdates = False
        Me.uiAemComsFail.LEDState = 0
        Me.uiAemComsFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAemComsFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAemComsFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAemComsFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAemComsFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAemComsFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAemComsFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAemComsFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAemComsFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAemComsFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiAemComsFail.Name = "uiAemComsFail"
        Me.uiAemComsFail.TabStop = False
        Me.uiAemComsFail.UseDescription = True
        '
        'uiAemDuplicate
        '
        resources.ApplyResources(Me.uiAemDuplicate, "uiAemDuplicate")
        Me.uiAemDuplicate.Bit = 1
        Me.uiAemDuplicate.DisableUpdates = False
        Me.uiAemDuplicate.LEDState = 0
        Me.uiAemDuplicate.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAemDuplicate.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAemDuplicate.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAemDuplicate.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAemDuplicate.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAemDuplicate.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAemDuplicate.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Custom
        Me.uiAemDuplicate.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAemDuplicate.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAemDuplicate.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Round
        Me.uiAemDuplicate.Name = "uiAemDuplicate"
        Me.uiAemDuplicate.TabStop = False
        Me.uiAemDuplicate.UseDescription = True
        '
        'MeterAlarms
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiAemContainer)
        Me.Controls.Add(Me.uiCemContainer)
        Me.Controls.Add(Me.uiSndrFailContainer)
        Me.Controls.Add(Me.uiPreAlarmsContainer)
        Me.Controls.Add(Me.uiAlarmsContainer)
        Me.Controls.Add(Me.uiLSMContainer)
        Me.Name = "MeterAlarms"
        Me.TabText = "<Alarms>"
        Me.uiAlarmsContainer.ResumeLayout(False)
        Me.uiAlarmsContainer.PerformLayout()
        Me.uiPreAlarmsContainer.ResumeLayout(False)
        Me.uiPreAlarmsContainer.PerformLayout()
        Me.uiSndrFailContainer.ResumeLayout(False)
        Me.uiSndrFailContainer.PerformLayout()
        Me.uiLSMContainer.ResumeLayout(False)
        Me.uiLSMContainer.PerformLayout()
        Me.uiCemContainer.ResumeLayout(False)
        Me.uiCemContainer.PerformLayout()
        Me.uiAemContainer.ResumeLayout(False)
        Me.uiAemContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents uiLoOilPresPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiHiCoolTempPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoCoolTempPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBattOverVoltPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoBattVoltPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiWeakBattVoltPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMaintDuePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiActvDtcPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiHiCoolTempAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLoOilPresAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCoolTempSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOilPresSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuComFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEmStopAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiSndrFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEcuComFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLoFuelLevelPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoFuelLevelAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOverCrankAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiOverspeedAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFuelSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAlarmsContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiPreAlarmsContainer As Basler.IXSATRO.CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiSndrFailContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiEcuShtdnAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiMpuSndrFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiHiFuelLevelPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLowCoolLvlPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiFuelLeakDetectAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBattChargerFailAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFuelLeakDetectPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBattChargerFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLSMContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiCemContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiCemComsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCemDuplicate As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLsmDuplicate As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAemContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiAemComsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAemDuplicate As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFilter1LeakPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiChecksumFailPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiFilter2LeakPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiCEMHWMismatch As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLsmComsFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiHighExstTmpPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFRegenReqPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFRegenDisabledPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFSootSevHiPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFSootHiPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDPFSootModHiPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEcuCoolLvlAlm As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiMaxRpmLimitPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMinRpmLimitPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFInduceOverPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFSevInducePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFPreSevInducePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFFluidLowPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFFluidEmptyPreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiDEFEngineDeratePreAlm As Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel
End Class
