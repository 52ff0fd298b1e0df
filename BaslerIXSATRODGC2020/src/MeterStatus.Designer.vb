<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterStatus
    Inherits AppMeterView

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents uiFuelLeakDetect As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBattChargerFail As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoCoolLvl As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBusStable As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenStable As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenFailed As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBusDead As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenDead As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBusFailed As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiAutoTransferSwitch As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiBatlOvride As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGenBrkrClsd As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEpsSplyLoad As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSnglPhseOvride As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSnglPhseAcOvride As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiMainsBrkrClsd As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiGrndDeltaOvride As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiLoLineOvride As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiCooldownTimer As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents PfModeActive As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents VarModeActive As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents CoolDownStopLogic As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents CoolDownReqLogic As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents ExternalStartDelay As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents OffModeCoolDown As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents AltFreqOverride As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiIOModuleConnectedContainer As CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiAEMConnected As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLCEMConnected As CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLSMConnected As CustomControls.BaslerLEDAndLabel
    Friend WithEvents AlrmSilence As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents ResetActive As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents LoadTakeOver As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents IdleRequest As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents LampTestActive As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents BaslerResizingGroupBox1 As CustomControls.BaslerResizingGroupBox
    Friend WithEvents uiMainsFailTestActive As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiParallelToMains As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSyncPhaseOK As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSyncActive As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSyncVoltOK As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSyncBrkClOK As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiSyncFreqOK As CustomControls.BaslerBitmappedLEDAndLabel
    Friend WithEvents uiEngineRunning As CustomControls.BaslerBitmappedLEDAndLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterStatus))
        Me.BaslerResizingGroupBox1 = New Basler.IXSATRO.CustomControls.BaslerResizingGroupBox()
        Me.uiSyncFreqOK = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSyncActive = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSyncBrkClOK = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSyncVoltOK = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSyncPhaseOK = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiParallelToMains = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiMainsFailTestActive = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.LoadTakeOver = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiAutoTransferSwitch = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.IdleRequest = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiEpsSplyLoad = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.LampTestActive = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGenBrkrClsd = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.AlrmSilence = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiMainsBrkrClsd = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.ResetActive = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBatlOvride = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.AltFreqOverride = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBusDead = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.ExternalStartDelay = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.CoolDownStopLogic = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.PfModeActive = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLoLineOvride = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.VarModeActive = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.CoolDownReqLogic = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGrndDeltaOvride = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSnglPhseOvride = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.OffModeCoolDown = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiSnglPhseAcOvride = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiFuelLeakDetect = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBusStable = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiCooldownTimer = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiEngineRunning = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBattChargerFail = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiLoCoolLvl = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGenFailed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGenStable = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiGenDead = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiBusFailed = New Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel()
        Me.uiIOModuleConnectedContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer()
        Me.uiAEMConnected = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiLCEMConnected = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.uiLSMConnected = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel()
        Me.BaslerResizingGroupBox1.SuspendLayout()
        Me.uiIOModuleConnectedContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'BaslerResizingGroupBox1
        '
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSyncFreqOK)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSyncActive)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSyncBrkClOK)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSyncVoltOK)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSyncPhaseOK)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiParallelToMains)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiMainsFailTestActive)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.LoadTakeOver)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiAutoTransferSwitch)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.IdleRequest)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiEpsSplyLoad)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.LampTestActive)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiGenBrkrClsd)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.AlrmSilence)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiMainsBrkrClsd)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.ResetActive)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiBatlOvride)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.AltFreqOverride)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiBusDead)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.ExternalStartDelay)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.CoolDownStopLogic)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.PfModeActive)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiLoLineOvride)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.VarModeActive)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.CoolDownReqLogic)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiGrndDeltaOvride)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSnglPhseOvride)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.OffModeCoolDown)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiSnglPhseAcOvride)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiFuelLeakDetect)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiBusStable)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiCooldownTimer)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiEngineRunning)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiBattChargerFail)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiLoCoolLvl)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiGenFailed)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiGenStable)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiGenDead)
        Me.BaslerResizingGroupBox1.Controls.Add(Me.uiBusFailed)
        Me.BaslerResizingGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerResizingGroupBox1, "BaslerResizingGroupBox1")
        Me.BaslerResizingGroupBox1.Name = "BaslerResizingGroupBox1"
        Me.BaslerResizingGroupBox1.NumberofColumns = 2
        Me.BaslerResizingGroupBox1.TabStop = False
        '
        'uiSyncFreqOK
        '
        resources.ApplyResources(Me.uiSyncFreqOK, "uiSyncFreqOK")
        Me.uiSyncFreqOK.Bit = 5
        Me.uiSyncFreqOK.ColumnNumber = 2
        Me.uiSyncFreqOK.LEDState = 0
        Me.uiSyncFreqOK.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncFreqOK.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSyncFreqOK.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSyncFreqOK.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncFreqOK.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSyncFreqOK.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSyncFreqOK.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncFreqOK.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSyncFreqOK.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSyncFreqOK.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSyncFreqOK.Name = "uiSyncFreqOK"
        Me.uiSyncFreqOK.TabStop = False
        Me.uiSyncFreqOK.UseDescription = True
        '
        'uiSyncActive
        '
        resources.ApplyResources(Me.uiSyncActive, "uiSyncActive")
        Me.uiSyncActive.Bit = 3
        Me.uiSyncActive.ColumnNumber = 2
        Me.uiSyncActive.LEDState = 0
        Me.uiSyncActive.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncActive.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSyncActive.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSyncActive.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncActive.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSyncActive.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSyncActive.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncActive.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSyncActive.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSyncActive.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSyncActive.Name = "uiSyncActive"
        Me.uiSyncActive.TabStop = False
        Me.uiSyncActive.UseDescription = True
        '
        'uiSyncBrkClOK
        '
        resources.ApplyResources(Me.uiSyncBrkClOK, "uiSyncBrkClOK")
        Me.uiSyncBrkClOK.Bit = 7
        Me.uiSyncBrkClOK.ColumnNumber = 2
        Me.uiSyncBrkClOK.LEDState = 0
        Me.uiSyncBrkClOK.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncBrkClOK.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSyncBrkClOK.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSyncBrkClOK.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncBrkClOK.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSyncBrkClOK.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSyncBrkClOK.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncBrkClOK.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSyncBrkClOK.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSyncBrkClOK.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSyncBrkClOK.Name = "uiSyncBrkClOK"
        Me.uiSyncBrkClOK.TabStop = False
        Me.uiSyncBrkClOK.UseDescription = True
        '
        'uiSyncVoltOK
        '
        resources.ApplyResources(Me.uiSyncVoltOK, "uiSyncVoltOK")
        Me.uiSyncVoltOK.Bit = 4
        Me.uiSyncVoltOK.ColumnNumber = 2
        Me.uiSyncVoltOK.LEDState = 0
        Me.uiSyncVoltOK.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncVoltOK.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSyncVoltOK.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSyncVoltOK.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncVoltOK.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSyncVoltOK.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSyncVoltOK.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncVoltOK.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSyncVoltOK.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSyncVoltOK.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSyncVoltOK.Name = "uiSyncVoltOK"
        Me.uiSyncVoltOK.TabStop = False
        Me.uiSyncVoltOK.UseDescription = True
        '
        'uiSyncPhaseOK
        '
        resources.ApplyResources(Me.uiSyncPhaseOK, "uiSyncPhaseOK")
        Me.uiSyncPhaseOK.Bit = 6
        Me.uiSyncPhaseOK.ColumnNumber = 2
        Me.uiSyncPhaseOK.LEDState = 0
        Me.uiSyncPhaseOK.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncPhaseOK.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSyncPhaseOK.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSyncPhaseOK.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncPhaseOK.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSyncPhaseOK.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSyncPhaseOK.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSyncPhaseOK.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSyncPhaseOK.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSyncPhaseOK.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSyncPhaseOK.Name = "uiSyncPhaseOK"
        Me.uiSyncPhaseOK.TabStop = False
        Me.uiSyncPhaseOK.UseDescription = True
        '
        'uiParallelToMains
        '
        resources.ApplyResources(Me.uiParallelToMains, "uiParallelToMains")
        Me.uiParallelToMains.Bit = 2
        Me.uiParallelToMains.ColumnNumber = 2
        Me.uiParallelToMains.LEDState = 0
        Me.uiParallelToMains.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiParallelToMains.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiParallelToMains.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiParallelToMains.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiParallelToMains.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiParallelToMains.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiParallelToMains.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiParallelToMains.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiParallelToMains.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiParallelToMains.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiParallelToMains.Name = "uiParallelToMains"
        Me.uiParallelToMains.TabStop = False
        Me.uiParallelToMains.UseDescription = True
        '
        'uiMainsFailTestActive
        '
        resources.ApplyResources(Me.uiMainsFailTestActive, "uiMainsFailTestActive")
        Me.uiMainsFailTestActive.Bit = 1
        Me.uiMainsFailTestActive.ColumnNumber = 2
        Me.uiMainsFailTestActive.LEDState = 0
        Me.uiMainsFailTestActive.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiMainsFailTestActive.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiMainsFailTestActive.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiMainsFailTestActive.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiMainsFailTestActive.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMainsFailTestActive.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMainsFailTestActive.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiMainsFailTestActive.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiMainsFailTestActive.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiMainsFailTestActive.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiMainsFailTestActive.Name = "uiMainsFailTestActive"
        Me.uiMainsFailTestActive.TabStop = False
        Me.uiMainsFailTestActive.UseDescription = True
        '
        'LoadTakeOver
        '
        resources.ApplyResources(Me.LoadTakeOver, "LoadTakeOver")
        Me.LoadTakeOver.Bit = 0
        Me.LoadTakeOver.ColumnNumber = 2
        Me.LoadTakeOver.LEDState = 0
        Me.LoadTakeOver.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.LoadTakeOver.LEDState1EndColor = System.Drawing.Color.Gray
        Me.LoadTakeOver.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.LoadTakeOver.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.LoadTakeOver.LEDState2EndColor = System.Drawing.Color.Red
        Me.LoadTakeOver.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.LoadTakeOver.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.LoadTakeOver.LEDState3EndColor = System.Drawing.Color.Green
        Me.LoadTakeOver.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.LoadTakeOver.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.LoadTakeOver.Name = "LoadTakeOver"
        Me.LoadTakeOver.TabStop = False
        Me.LoadTakeOver.UseDescription = True
        '
        'uiAutoTransferSwitch
        '
        resources.ApplyResources(Me.uiAutoTransferSwitch, "uiAutoTransferSwitch")
        Me.uiAutoTransferSwitch.Bit = 4
        Me.uiAutoTransferSwitch.LEDState = 0
        Me.uiAutoTransferSwitch.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiAutoTransferSwitch.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAutoTransferSwitch.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAutoTransferSwitch.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiAutoTransferSwitch.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAutoTransferSwitch.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAutoTransferSwitch.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiAutoTransferSwitch.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAutoTransferSwitch.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoTransferSwitch.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiAutoTransferSwitch.Name = "uiAutoTransferSwitch"
        Me.uiAutoTransferSwitch.TabStop = False
        Me.uiAutoTransferSwitch.UseDescription = True
        '
        'IdleRequest
        '
        resources.ApplyResources(Me.IdleRequest, "IdleRequest")
        Me.IdleRequest.Bit = 31
        Me.IdleRequest.ColumnNumber = 2
        Me.IdleRequest.LEDState = 0
        Me.IdleRequest.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.IdleRequest.LEDState1EndColor = System.Drawing.Color.Gray
        Me.IdleRequest.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.IdleRequest.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.IdleRequest.LEDState2EndColor = System.Drawing.Color.Red
        Me.IdleRequest.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.IdleRequest.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.IdleRequest.LEDState3EndColor = System.Drawing.Color.Green
        Me.IdleRequest.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.IdleRequest.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.IdleRequest.Name = "IdleRequest"
        Me.IdleRequest.TabStop = False
        Me.IdleRequest.UseDescription = True
        '
        'uiEpsSplyLoad
        '
        resources.ApplyResources(Me.uiEpsSplyLoad, "uiEpsSplyLoad")
        Me.uiEpsSplyLoad.Bit = 0
        Me.uiEpsSplyLoad.LEDState = 0
        Me.uiEpsSplyLoad.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiEpsSplyLoad.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEpsSplyLoad.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEpsSplyLoad.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiEpsSplyLoad.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEpsSplyLoad.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEpsSplyLoad.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiEpsSplyLoad.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEpsSplyLoad.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEpsSplyLoad.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiEpsSplyLoad.Name = "uiEpsSplyLoad"
        Me.uiEpsSplyLoad.TabStop = False
        Me.uiEpsSplyLoad.UseDescription = True
        '
        'LampTestActive
        '
        resources.ApplyResources(Me.LampTestActive, "LampTestActive")
        Me.LampTestActive.Bit = 30
        Me.LampTestActive.ColumnNumber = 2
        Me.LampTestActive.LEDState = 0
        Me.LampTestActive.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.LampTestActive.LEDState1EndColor = System.Drawing.Color.Gray
        Me.LampTestActive.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.LampTestActive.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.LampTestActive.LEDState2EndColor = System.Drawing.Color.Red
        Me.LampTestActive.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.LampTestActive.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.LampTestActive.LEDState3EndColor = System.Drawing.Color.Green
        Me.LampTestActive.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.LampTestActive.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.LampTestActive.Name = "LampTestActive"
        Me.LampTestActive.TabStop = False
        Me.LampTestActive.UseDescription = True
        '
        'uiGenBrkrClsd
        '
        resources.ApplyResources(Me.uiGenBrkrClsd, "uiGenBrkrClsd")
        Me.uiGenBrkrClsd.Bit = 8
        Me.uiGenBrkrClsd.LEDState = 0
        Me.uiGenBrkrClsd.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenBrkrClsd.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiGenBrkrClsd.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenBrkrClsd.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenBrkrClsd.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGenBrkrClsd.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGenBrkrClsd.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenBrkrClsd.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiGenBrkrClsd.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenBrkrClsd.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiGenBrkrClsd.Name = "uiGenBrkrClsd"
        Me.uiGenBrkrClsd.TabStop = False
        Me.uiGenBrkrClsd.UseDescription = True
        '
        'AlrmSilence
        '
        resources.ApplyResources(Me.AlrmSilence, "AlrmSilence")
        Me.AlrmSilence.Bit = 29
        Me.AlrmSilence.ColumnNumber = 2
        Me.AlrmSilence.LEDState = 0
        Me.AlrmSilence.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.AlrmSilence.LEDState1EndColor = System.Drawing.Color.Gray
        Me.AlrmSilence.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.AlrmSilence.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.AlrmSilence.LEDState2EndColor = System.Drawing.Color.Red
        Me.AlrmSilence.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.AlrmSilence.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.AlrmSilence.LEDState3EndColor = System.Drawing.Color.Green
        Me.AlrmSilence.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.AlrmSilence.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.AlrmSilence.Name = "AlrmSilence"
        Me.AlrmSilence.TabStop = False
        Me.AlrmSilence.UseDescription = True
        '
        'uiMainsBrkrClsd
        '
        resources.ApplyResources(Me.uiMainsBrkrClsd, "uiMainsBrkrClsd")
        Me.uiMainsBrkrClsd.Bit = 7
        Me.uiMainsBrkrClsd.LEDState = 0
        Me.uiMainsBrkrClsd.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiMainsBrkrClsd.LEDState1EndColor = System.Drawing.Color.Green
        Me.uiMainsBrkrClsd.LEDState1StartColor = System.Drawing.Color.GreenYellow
        Me.uiMainsBrkrClsd.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiMainsBrkrClsd.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiMainsBrkrClsd.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiMainsBrkrClsd.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiMainsBrkrClsd.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiMainsBrkrClsd.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiMainsBrkrClsd.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiMainsBrkrClsd.Name = "uiMainsBrkrClsd"
        Me.uiMainsBrkrClsd.TabStop = False
        Me.uiMainsBrkrClsd.UseDescription = True
        '
        'ResetActive
        '
        resources.ApplyResources(Me.ResetActive, "ResetActive")
        Me.ResetActive.Bit = 28
        Me.ResetActive.ColumnNumber = 2
        Me.ResetActive.LEDState = 0
        Me.ResetActive.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.ResetActive.LEDState1EndColor = System.Drawing.Color.Gray
        Me.ResetActive.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.ResetActive.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.ResetActive.LEDState2EndColor = System.Drawing.Color.Red
        Me.ResetActive.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.ResetActive.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.ResetActive.LEDState3EndColor = System.Drawing.Color.Green
        Me.ResetActive.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.ResetActive.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.ResetActive.Name = "ResetActive"
        Me.ResetActive.TabStop = False
        Me.ResetActive.UseDescription = True
        '
        'uiBatlOvride
        '
        resources.ApplyResources(Me.uiBatlOvride, "uiBatlOvride")
        Me.uiBatlOvride.Bit = 5
        Me.uiBatlOvride.LEDState = 0
        Me.uiBatlOvride.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBatlOvride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBatlOvride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBatlOvride.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBatlOvride.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBatlOvride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBatlOvride.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBatlOvride.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBatlOvride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBatlOvride.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBatlOvride.Name = "uiBatlOvride"
        Me.uiBatlOvride.TabStop = False
        Me.uiBatlOvride.UseDescription = True
        '
        'AltFreqOverride
        '
        resources.ApplyResources(Me.AltFreqOverride, "AltFreqOverride")
        Me.AltFreqOverride.Bit = 27
        Me.AltFreqOverride.ColumnNumber = 2
        Me.AltFreqOverride.LEDState = 0
        Me.AltFreqOverride.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.AltFreqOverride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.AltFreqOverride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.AltFreqOverride.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.AltFreqOverride.LEDState2EndColor = System.Drawing.Color.Red
        Me.AltFreqOverride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.AltFreqOverride.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.AltFreqOverride.LEDState3EndColor = System.Drawing.Color.Green
        Me.AltFreqOverride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.AltFreqOverride.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.AltFreqOverride.Name = "AltFreqOverride"
        Me.AltFreqOverride.TabStop = False
        Me.AltFreqOverride.UseDescription = True
        '
        'uiBusDead
        '
        resources.ApplyResources(Me.uiBusDead, "uiBusDead")
        Me.uiBusDead.Bit = 9
        Me.uiBusDead.LEDState = 0
        Me.uiBusDead.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusDead.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBusDead.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBusDead.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusDead.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBusDead.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBusDead.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusDead.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBusDead.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBusDead.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBusDead.Name = "uiBusDead"
        Me.uiBusDead.TabStop = False
        Me.uiBusDead.UseDescription = True
        '
        'ExternalStartDelay
        '
        resources.ApplyResources(Me.ExternalStartDelay, "ExternalStartDelay")
        Me.ExternalStartDelay.Bit = 23
        Me.ExternalStartDelay.ColumnNumber = 2
        Me.ExternalStartDelay.LEDState = 0
        Me.ExternalStartDelay.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.ExternalStartDelay.LEDState1EndColor = System.Drawing.Color.Gray
        Me.ExternalStartDelay.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.ExternalStartDelay.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.ExternalStartDelay.LEDState2EndColor = System.Drawing.Color.Red
        Me.ExternalStartDelay.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.ExternalStartDelay.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.ExternalStartDelay.LEDState3EndColor = System.Drawing.Color.Green
        Me.ExternalStartDelay.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.ExternalStartDelay.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.ExternalStartDelay.Name = "ExternalStartDelay"
        Me.ExternalStartDelay.TabStop = False
        Me.ExternalStartDelay.UseDescription = True
        '
        'CoolDownStopLogic
        '
        resources.ApplyResources(Me.CoolDownStopLogic, "CoolDownStopLogic")
        Me.CoolDownStopLogic.Bit = 25
        Me.CoolDownStopLogic.ColumnNumber = 2
        Me.CoolDownStopLogic.LEDState = 0
        Me.CoolDownStopLogic.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.CoolDownStopLogic.LEDState1EndColor = System.Drawing.Color.Gray
        Me.CoolDownStopLogic.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.CoolDownStopLogic.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.CoolDownStopLogic.LEDState2EndColor = System.Drawing.Color.Red
        Me.CoolDownStopLogic.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.CoolDownStopLogic.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.CoolDownStopLogic.LEDState3EndColor = System.Drawing.Color.Green
        Me.CoolDownStopLogic.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.CoolDownStopLogic.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.CoolDownStopLogic.Name = "CoolDownStopLogic"
        Me.CoolDownStopLogic.TabStop = False
        Me.CoolDownStopLogic.UseDescription = True
        '
        'PfModeActive
        '
        resources.ApplyResources(Me.PfModeActive, "PfModeActive")
        Me.PfModeActive.Bit = 21
        Me.PfModeActive.ColumnNumber = 2
        Me.PfModeActive.LEDState = 0
        Me.PfModeActive.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.PfModeActive.LEDState1EndColor = System.Drawing.Color.Gray
        Me.PfModeActive.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.PfModeActive.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.PfModeActive.LEDState2EndColor = System.Drawing.Color.Red
        Me.PfModeActive.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.PfModeActive.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.PfModeActive.LEDState3EndColor = System.Drawing.Color.Green
        Me.PfModeActive.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.PfModeActive.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.PfModeActive.Name = "PfModeActive"
        Me.PfModeActive.TabStop = False
        Me.PfModeActive.UseDescription = True
        '
        'uiLoLineOvride
        '
        resources.ApplyResources(Me.uiLoLineOvride, "uiLoLineOvride")
        Me.uiLoLineOvride.Bit = 3
        Me.uiLoLineOvride.LEDState = 0
        Me.uiLoLineOvride.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLoLineOvride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoLineOvride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoLineOvride.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLoLineOvride.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoLineOvride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoLineOvride.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLoLineOvride.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoLineOvride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoLineOvride.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiLoLineOvride.Name = "uiLoLineOvride"
        Me.uiLoLineOvride.TabStop = False
        Me.uiLoLineOvride.UseDescription = True
        '
        'VarModeActive
        '
        resources.ApplyResources(Me.VarModeActive, "VarModeActive")
        Me.VarModeActive.Bit = 20
        Me.VarModeActive.ColumnNumber = 2
        Me.VarModeActive.LEDState = 0
        Me.VarModeActive.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.VarModeActive.LEDState1EndColor = System.Drawing.Color.Gray
        Me.VarModeActive.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.VarModeActive.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.VarModeActive.LEDState2EndColor = System.Drawing.Color.Red
        Me.VarModeActive.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.VarModeActive.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.VarModeActive.LEDState3EndColor = System.Drawing.Color.Green
        Me.VarModeActive.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.VarModeActive.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.VarModeActive.Name = "VarModeActive"
        Me.VarModeActive.TabStop = False
        Me.VarModeActive.UseDescription = True
        '
        'CoolDownReqLogic
        '
        resources.ApplyResources(Me.CoolDownReqLogic, "CoolDownReqLogic")
        Me.CoolDownReqLogic.Bit = 24
        Me.CoolDownReqLogic.ColumnNumber = 2
        Me.CoolDownReqLogic.LEDState = 0
        Me.CoolDownReqLogic.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.CoolDownReqLogic.LEDState1EndColor = System.Drawing.Color.Gray
        Me.CoolDownReqLogic.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.CoolDownReqLogic.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.CoolDownReqLogic.LEDState2EndColor = System.Drawing.Color.Red
        Me.CoolDownReqLogic.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.CoolDownReqLogic.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.CoolDownReqLogic.LEDState3EndColor = System.Drawing.Color.Green
        Me.CoolDownReqLogic.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.CoolDownReqLogic.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.CoolDownReqLogic.Name = "CoolDownReqLogic"
        Me.CoolDownReqLogic.TabStop = False
        Me.CoolDownReqLogic.UseDescription = True
        '
        'uiGrndDeltaOvride
        '
        resources.ApplyResources(Me.uiGrndDeltaOvride, "uiGrndDeltaOvride")
        Me.uiGrndDeltaOvride.Bit = 6
        Me.uiGrndDeltaOvride.LEDState = 0
        Me.uiGrndDeltaOvride.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGrndDeltaOvride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiGrndDeltaOvride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGrndDeltaOvride.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGrndDeltaOvride.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGrndDeltaOvride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGrndDeltaOvride.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGrndDeltaOvride.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiGrndDeltaOvride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiGrndDeltaOvride.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiGrndDeltaOvride.Name = "uiGrndDeltaOvride"
        Me.uiGrndDeltaOvride.TabStop = False
        Me.uiGrndDeltaOvride.UseDescription = True
        '
        'uiSnglPhseOvride
        '
        resources.ApplyResources(Me.uiSnglPhseOvride, "uiSnglPhseOvride")
        Me.uiSnglPhseOvride.Bit = 1
        Me.uiSnglPhseOvride.LEDState = 0
        Me.uiSnglPhseOvride.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSnglPhseOvride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSnglPhseOvride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSnglPhseOvride.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSnglPhseOvride.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSnglPhseOvride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSnglPhseOvride.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSnglPhseOvride.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSnglPhseOvride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSnglPhseOvride.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSnglPhseOvride.Name = "uiSnglPhseOvride"
        Me.uiSnglPhseOvride.TabStop = False
        Me.uiSnglPhseOvride.UseDescription = True
        '
        'OffModeCoolDown
        '
        resources.ApplyResources(Me.OffModeCoolDown, "OffModeCoolDown")
        Me.OffModeCoolDown.Bit = 22
        Me.OffModeCoolDown.ColumnNumber = 2
        Me.OffModeCoolDown.LEDState = 0
        Me.OffModeCoolDown.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.OffModeCoolDown.LEDState1EndColor = System.Drawing.Color.Gray
        Me.OffModeCoolDown.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.OffModeCoolDown.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.OffModeCoolDown.LEDState2EndColor = System.Drawing.Color.Red
        Me.OffModeCoolDown.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.OffModeCoolDown.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.OffModeCoolDown.LEDState3EndColor = System.Drawing.Color.Green
        Me.OffModeCoolDown.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.OffModeCoolDown.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.OffModeCoolDown.Name = "OffModeCoolDown"
        Me.OffModeCoolDown.TabStop = False
        Me.OffModeCoolDown.UseDescription = True
        '
        'uiSnglPhseAcOvride
        '
        resources.ApplyResources(Me.uiSnglPhseAcOvride, "uiSnglPhseAcOvride")
        Me.uiSnglPhseAcOvride.Bit = 2
        Me.uiSnglPhseAcOvride.LEDState = 0
        Me.uiSnglPhseAcOvride.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSnglPhseAcOvride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiSnglPhseAcOvride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiSnglPhseAcOvride.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSnglPhseAcOvride.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiSnglPhseAcOvride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiSnglPhseAcOvride.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiSnglPhseAcOvride.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiSnglPhseAcOvride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiSnglPhseAcOvride.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiSnglPhseAcOvride.Name = "uiSnglPhseAcOvride"
        Me.uiSnglPhseAcOvride.TabStop = False
        Me.uiSnglPhseAcOvride.UseDescription = True
        '
        'uiFuelLeakDetect
        '
        resources.ApplyResources(Me.uiFuelLeakDetect, "uiFuelLeakDetect")
        Me.uiFuelLeakDetect.Bit = 17
        Me.uiFuelLeakDetect.LEDState = 0
        Me.uiFuelLeakDetect.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiFuelLeakDetect.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFuelLeakDetect.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFuelLeakDetect.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiFuelLeakDetect.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFuelLeakDetect.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFuelLeakDetect.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiFuelLeakDetect.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFuelLeakDetect.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFuelLeakDetect.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiFuelLeakDetect.Name = "uiFuelLeakDetect"
        Me.uiFuelLeakDetect.TabStop = False
        Me.uiFuelLeakDetect.UseDescription = True
        '
        'uiBusStable
        '
        resources.ApplyResources(Me.uiBusStable, "uiBusStable")
        Me.uiBusStable.Bit = 10
        Me.uiBusStable.LEDState = 0
        Me.uiBusStable.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusStable.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBusStable.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBusStable.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusStable.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiBusStable.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiBusStable.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusStable.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBusStable.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBusStable.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBusStable.Name = "uiBusStable"
        Me.uiBusStable.TabStop = False
        Me.uiBusStable.UseDescription = True
        '
        'uiCooldownTimer
        '
        resources.ApplyResources(Me.uiCooldownTimer, "uiCooldownTimer")
        Me.uiCooldownTimer.Bit = 19
        Me.uiCooldownTimer.ColumnNumber = 2
        Me.uiCooldownTimer.LEDState = 0
        Me.uiCooldownTimer.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiCooldownTimer.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCooldownTimer.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCooldownTimer.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiCooldownTimer.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiCooldownTimer.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiCooldownTimer.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiCooldownTimer.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiCooldownTimer.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiCooldownTimer.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiCooldownTimer.Name = "uiCooldownTimer"
        Me.uiCooldownTimer.TabStop = False
        Me.uiCooldownTimer.UseDescription = True
        '
        'uiEngineRunning
        '
        resources.ApplyResources(Me.uiEngineRunning, "uiEngineRunning")
        Me.uiEngineRunning.Bit = 18
        Me.uiEngineRunning.LEDState = 0
        Me.uiEngineRunning.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiEngineRunning.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEngineRunning.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEngineRunning.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiEngineRunning.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEngineRunning.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEngineRunning.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiEngineRunning.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEngineRunning.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEngineRunning.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiEngineRunning.Name = "uiEngineRunning"
        Me.uiEngineRunning.TabStop = False
        Me.uiEngineRunning.UseDescription = True
        '
        'uiBattChargerFail
        '
        resources.ApplyResources(Me.uiBattChargerFail, "uiBattChargerFail")
        Me.uiBattChargerFail.Bit = 16
        Me.uiBattChargerFail.LEDState = 0
        Me.uiBattChargerFail.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBattChargerFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBattChargerFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBattChargerFail.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBattChargerFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBattChargerFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBattChargerFail.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBattChargerFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBattChargerFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBattChargerFail.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBattChargerFail.Name = "uiBattChargerFail"
        Me.uiBattChargerFail.TabStop = False
        Me.uiBattChargerFail.UseDescription = True
        '
        'uiLoCoolLvl
        '
        resources.ApplyResources(Me.uiLoCoolLvl, "uiLoCoolLvl")
        Me.uiLoCoolLvl.Bit = 15
        Me.uiLoCoolLvl.LEDState = 0
        Me.uiLoCoolLvl.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLoCoolLvl.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoCoolLvl.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoCoolLvl.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLoCoolLvl.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoCoolLvl.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoCoolLvl.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLoCoolLvl.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoCoolLvl.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoCoolLvl.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiLoCoolLvl.Name = "uiLoCoolLvl"
        Me.uiLoCoolLvl.TabStop = False
        Me.uiLoCoolLvl.UseDescription = True
        '
        'uiGenFailed
        '
        resources.ApplyResources(Me.uiGenFailed, "uiGenFailed")
        Me.uiGenFailed.Bit = 14
        Me.uiGenFailed.LEDState = 0
        Me.uiGenFailed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenFailed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiGenFailed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGenFailed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenFailed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGenFailed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGenFailed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenFailed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiGenFailed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenFailed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiGenFailed.Name = "uiGenFailed"
        Me.uiGenFailed.TabStop = False
        Me.uiGenFailed.UseDescription = True
        '
        'uiGenStable
        '
        resources.ApplyResources(Me.uiGenStable, "uiGenStable")
        Me.uiGenStable.Bit = 13
        Me.uiGenStable.LEDState = 0
        Me.uiGenStable.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenStable.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiGenStable.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGenStable.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenStable.LEDState2EndColor = System.Drawing.Color.Green
        Me.uiGenStable.LEDState2StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenStable.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenStable.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiGenStable.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenStable.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiGenStable.Name = "uiGenStable"
        Me.uiGenStable.TabStop = False
        Me.uiGenStable.UseDescription = True
        '
        'uiGenDead
        '
        resources.ApplyResources(Me.uiGenDead, "uiGenDead")
        Me.uiGenDead.Bit = 12
        Me.uiGenDead.LEDState = 0
        Me.uiGenDead.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenDead.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiGenDead.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiGenDead.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenDead.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiGenDead.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiGenDead.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiGenDead.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiGenDead.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiGenDead.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiGenDead.Name = "uiGenDead"
        Me.uiGenDead.TabStop = False
        Me.uiGenDead.UseDescription = True
        '
        'uiBusFailed
        '
        resources.ApplyResources(Me.uiBusFailed, "uiBusFailed")
        Me.uiBusFailed.Bit = 11
        Me.uiBusFailed.LEDState = 0
        Me.uiBusFailed.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusFailed.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBusFailed.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBusFailed.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusFailed.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBusFailed.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBusFailed.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiBusFailed.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBusFailed.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBusFailed.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiBusFailed.Name = "uiBusFailed"
        Me.uiBusFailed.TabStop = False
        Me.uiBusFailed.UseDescription = True
        '
        'uiIOModuleConnectedContainer
        '
        Me.uiIOModuleConnectedContainer.Controls.Add(Me.uiAEMConnected)
        Me.uiIOModuleConnectedContainer.Controls.Add(Me.uiLCEMConnected)
        Me.uiIOModuleConnectedContainer.Controls.Add(Me.uiLSMConnected)
        Me.uiIOModuleConnectedContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiIOModuleConnectedContainer, "uiIOModuleConnectedContainer")
        Me.uiIOModuleConnectedContainer.MinimumColumnWidth = 200
        Me.uiIOModuleConnectedContainer.Name = "uiIOModuleConnectedContainer"
        Me.uiIOModuleConnectedContainer.TabStop = False
        '
        'uiAEMConnected
        '
        resources.ApplyResources(Me.uiAEMConnected, "uiAEMConnected")
        Me.uiAEMConnected.Bit = 2
        Me.uiAEMConnected.LEDState = 0
        Me.uiAEMConnected.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiAEMConnected.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAEMConnected.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAEMConnected.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiAEMConnected.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAEMConnected.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAEMConnected.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiAEMConnected.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAEMConnected.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAEMConnected.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiAEMConnected.Name = "uiAEMConnected"
        Me.uiAEMConnected.TabStop = False
        Me.uiAEMConnected.UseDescription = True
        '
        'uiLCEMConnected
        '
        resources.ApplyResources(Me.uiLCEMConnected, "uiLCEMConnected")
        Me.uiLCEMConnected.Bit = 1
        Me.uiLCEMConnected.LEDState = 0
        Me.uiLCEMConnected.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLCEMConnected.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLCEMConnected.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLCEMConnected.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLCEMConnected.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLCEMConnected.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLCEMConnected.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLCEMConnected.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLCEMConnected.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLCEMConnected.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiLCEMConnected.Name = "uiCEMConnected"
        Me.uiLCEMConnected.TabStop = False
        Me.uiLCEMConnected.UseDescription = True
        '
        'uiLSMConnected
        '
        resources.ApplyResources(Me.uiLSMConnected, "uiLSMConnected")
        Me.uiLSMConnected.Bit = 0
        Me.uiLSMConnected.LEDState = 0
        Me.uiLSMConnected.LEDState1ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLSMConnected.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLSMConnected.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLSMConnected.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLSMConnected.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLSMConnected.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLSMConnected.LEDState3ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.SolidColor
        Me.uiLSMConnected.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLSMConnected.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLSMConnected.LEDStyle = Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum.Circle
        Me.uiLSMConnected.Name = "uiLSMConnected"
        Me.uiLSMConnected.TabStop = False
        Me.uiLSMConnected.UseDescription = True
        '
        'MeterStatus
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerResizingGroupBox1)
        Me.Controls.Add(Me.uiIOModuleConnectedContainer)
        Me.Name = "MeterStatus"
        Me.TabText = "<Status>"
        Me.BaslerResizingGroupBox1.ResumeLayout(False)
        Me.BaslerResizingGroupBox1.PerformLayout()
        Me.uiIOModuleConnectedContainer.ResumeLayout(False)
        Me.uiIOModuleConnectedContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
