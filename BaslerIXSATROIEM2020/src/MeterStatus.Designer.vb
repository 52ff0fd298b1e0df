Partial Class MeterStatus
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterStatus))
        Me.uiBatlOvride = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLoCoolLvl = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiStatusContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
        Me.uiReset = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiIdleRequest = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLampTest = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiAlarmSilence = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiAutoStart = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.StartDelayBypass = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.ExternalStartDelay = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.CoolDownStopLogic = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.CoolDownReqLogic = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.OffModeCoolDown = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiCooldownTimer = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiEngineRunning = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiFuelLeakDetect = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiBattChargerFail = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiIOModuleConnectedContainer = New Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
        Me.uiAEMConnected = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLCEMConnected = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiLSMConnected = New Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
        Me.uiStatusContainer.SuspendLayout()
        Me.uiIOModuleConnectedContainer.SuspendLayout()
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
        'uiBatlOvride
        '
        resources.ApplyResources(Me.uiBatlOvride, "uiBatlOvride")
        Me.uiBatlOvride.Bit = 5
        Me.uiBatlOvride.DisableUpdates = False
        Me.uiBatlOvride.LEDState = 0
        Me.uiBatlOvride.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiBatlOvride.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBatlOvride.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBatlOvride.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiBatlOvride.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBatlOvride.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBatlOvride.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiBatlOvride.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBatlOvride.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBatlOvride.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiBatlOvride.Name = "uiBatlOvride"
        Me.uiBatlOvride.TabStop = False
        Me.uiBatlOvride.UseDescription = True
        '
        'uiLoCoolLvl
        '
        resources.ApplyResources(Me.uiLoCoolLvl, "uiLoCoolLvl")
        Me.uiLoCoolLvl.Bit = 15
        Me.uiLoCoolLvl.DisableUpdates = False
        Me.uiLoCoolLvl.LEDState = 0
        Me.uiLoCoolLvl.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLoCoolLvl.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLoCoolLvl.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLoCoolLvl.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLoCoolLvl.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLoCoolLvl.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLoCoolLvl.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLoCoolLvl.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLoCoolLvl.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLoCoolLvl.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiLoCoolLvl.Name = "uiLoCoolLvl"
        Me.uiLoCoolLvl.TabStop = False
        Me.uiLoCoolLvl.UseDescription = True
        '
        'uiStatusContainer
        '
        Me.uiStatusContainer.Controls.Add(Me.uiReset)
        Me.uiStatusContainer.Controls.Add(Me.uiIdleRequest)
        Me.uiStatusContainer.Controls.Add(Me.uiLampTest)
        Me.uiStatusContainer.Controls.Add(Me.uiAlarmSilence)
        Me.uiStatusContainer.Controls.Add(Me.uiAutoStart)
        Me.uiStatusContainer.Controls.Add(Me.StartDelayBypass)
        Me.uiStatusContainer.Controls.Add(Me.ExternalStartDelay)
        Me.uiStatusContainer.Controls.Add(Me.CoolDownStopLogic)
        Me.uiStatusContainer.Controls.Add(Me.CoolDownReqLogic)
        Me.uiStatusContainer.Controls.Add(Me.OffModeCoolDown)
        Me.uiStatusContainer.Controls.Add(Me.uiCooldownTimer)
        Me.uiStatusContainer.Controls.Add(Me.uiEngineRunning)
        Me.uiStatusContainer.Controls.Add(Me.uiFuelLeakDetect)
        Me.uiStatusContainer.Controls.Add(Me.uiBattChargerFail)
        Me.uiStatusContainer.Controls.Add(Me.uiLoCoolLvl)
        Me.uiStatusContainer.Controls.Add(Me.uiBatlOvride)
        Me.uiStatusContainer.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiStatusContainer, "uiStatusContainer")
        Me.uiStatusContainer.MinimumColumnWidth = 200
        Me.uiStatusContainer.Name = "uiStatusContainer"
        Me.uiStatusContainer.NumberofColumns = 2
        Me.uiStatusContainer.TabStop = False
        '
        'uiReset
        '
        resources.ApplyResources(Me.uiReset, "uiReset")
        Me.uiReset.Bit = 28
        Me.uiReset.ColumnNumber = 2
        Me.uiReset.DisableUpdates = False
        Me.uiReset.LEDState = 0
        Me.uiReset.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiReset.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiReset.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiReset.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiReset.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiReset.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiReset.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiReset.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiReset.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiReset.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiReset.Name = "uiReset"
        Me.uiReset.TabStop = False
        Me.uiReset.UseDescription = True
        '
        'uiIdleRequest
        '
        resources.ApplyResources(Me.uiIdleRequest, "uiIdleRequest")
        Me.uiIdleRequest.Bit = 31
        Me.uiIdleRequest.ColumnNumber = 2
        Me.uiIdleRequest.DisableUpdates = False
        Me.uiIdleRequest.LEDState = 0
        Me.uiIdleRequest.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiIdleRequest.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiIdleRequest.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiIdleRequest.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiIdleRequest.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiIdleRequest.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiIdleRequest.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiIdleRequest.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiIdleRequest.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiIdleRequest.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiIdleRequest.Name = "uiIdleRequest"
        Me.uiIdleRequest.TabStop = False
        Me.uiIdleRequest.UseDescription = True
        '
        'uiLampTest
        '
        resources.ApplyResources(Me.uiLampTest, "uiLampTest")
        Me.uiLampTest.Bit = 30
        Me.uiLampTest.ColumnNumber = 2
        Me.uiLampTest.DisableUpdates = False
        Me.uiLampTest.LEDState = 0
        Me.uiLampTest.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLampTest.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLampTest.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLampTest.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLampTest.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLampTest.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLampTest.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLampTest.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLampTest.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLampTest.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiLampTest.Name = "uiLampTest"
        Me.uiLampTest.TabStop = False
        Me.uiLampTest.UseDescription = True
        '
        'uiAlarmSilence
        '
        resources.ApplyResources(Me.uiAlarmSilence, "uiAlarmSilence")
        Me.uiAlarmSilence.Bit = 29
        Me.uiAlarmSilence.ColumnNumber = 2
        Me.uiAlarmSilence.DisableUpdates = False
        Me.uiAlarmSilence.LEDState = 0
        Me.uiAlarmSilence.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAlarmSilence.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAlarmSilence.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAlarmSilence.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAlarmSilence.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAlarmSilence.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAlarmSilence.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAlarmSilence.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAlarmSilence.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAlarmSilence.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiAlarmSilence.Name = "uiAlarmSilence"
        Me.uiAlarmSilence.TabStop = False
        Me.uiAlarmSilence.UseDescription = True
        '
        'uiAutoStart
        '
        resources.ApplyResources(Me.uiAutoStart, "uiAutoStart")
        Me.uiAutoStart.Bit = 4
        Me.uiAutoStart.DisableUpdates = False
        Me.uiAutoStart.LEDState = 0
        Me.uiAutoStart.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAutoStart.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAutoStart.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAutoStart.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAutoStart.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAutoStart.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAutoStart.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAutoStart.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAutoStart.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAutoStart.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiAutoStart.Name = "uiAutoStart"
        Me.uiAutoStart.TabStop = False
        Me.uiAutoStart.UseDescription = True
        '
        'StartDelayBypass
        '
        resources.ApplyResources(Me.StartDelayBypass, "StartDelayBypass")
        Me.StartDelayBypass.Bit = 26
        Me.StartDelayBypass.DisableUpdates = False
        Me.StartDelayBypass.LEDState = 0
        Me.StartDelayBypass.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.StartDelayBypass.LEDState1EndColor = System.Drawing.Color.Gray
        Me.StartDelayBypass.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.StartDelayBypass.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.StartDelayBypass.LEDState2EndColor = System.Drawing.Color.Red
        Me.StartDelayBypass.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.StartDelayBypass.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.StartDelayBypass.LEDState3EndColor = System.Drawing.Color.Green
        Me.StartDelayBypass.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.StartDelayBypass.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.StartDelayBypass.Name = "StartDelayBypass"
        Me.StartDelayBypass.TabStop = False
        Me.StartDelayBypass.UseDescription = True
        '
        'ExternalStartDelay
        '
        resources.ApplyResources(Me.ExternalStartDelay, "ExternalStartDelay")
        Me.ExternalStartDelay.Bit = 23
        Me.ExternalStartDelay.DisableUpdates = False
        Me.ExternalStartDelay.LEDState = 0
        Me.ExternalStartDelay.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.ExternalStartDelay.LEDState1EndColor = System.Drawing.Color.Gray
        Me.ExternalStartDelay.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.ExternalStartDelay.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.ExternalStartDelay.LEDState2EndColor = System.Drawing.Color.Red
        Me.ExternalStartDelay.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.ExternalStartDelay.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.ExternalStartDelay.LEDState3EndColor = System.Drawing.Color.Green
        Me.ExternalStartDelay.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.ExternalStartDelay.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.ExternalStartDelay.Name = "ExternalStartDelay"
        Me.ExternalStartDelay.TabStop = False
        Me.ExternalStartDelay.UseDescription = True
        '
        'CoolDownStopLogic
        '
        resources.ApplyResources(Me.CoolDownStopLogic, "CoolDownStopLogic")
        Me.CoolDownStopLogic.Bit = 25
        Me.CoolDownStopLogic.DisableUpdates = False
        Me.CoolDownStopLogic.LEDState = 0
        Me.CoolDownStopLogic.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.CoolDownStopLogic.LEDState1EndColor = System.Drawing.Color.Gray
        Me.CoolDownStopLogic.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.CoolDownStopLogic.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.CoolDownStopLogic.LEDState2EndColor = System.Drawing.Color.Red
        Me.CoolDownStopLogic.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.CoolDownStopLogic.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.CoolDownStopLogic.LEDState3EndColor = System.Drawing.Color.Green
        Me.CoolDownStopLogic.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.CoolDownStopLogic.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.CoolDownStopLogic.Name = "CoolDownStopLogic"
        Me.CoolDownStopLogic.TabStop = False
        Me.CoolDownStopLogic.UseDescription = True
        '
        'CoolDownReqLogic
        '
        resources.ApplyResources(Me.CoolDownReqLogic, "CoolDownReqLogic")
        Me.CoolDownReqLogic.Bit = 24
        Me.CoolDownReqLogic.DisableUpdates = False
        Me.CoolDownReqLogic.LEDState = 0
        Me.CoolDownReqLogic.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.CoolDownReqLogic.LEDState1EndColor = System.Drawing.Color.Gray
        Me.CoolDownReqLogic.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.CoolDownReqLogic.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.CoolDownReqLogic.LEDState2EndColor = System.Drawing.Color.Red
        Me.CoolDownReqLogic.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.CoolDownReqLogic.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.CoolDownReqLogic.LEDState3EndColor = System.Drawing.Color.Green
        Me.CoolDownReqLogic.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.CoolDownReqLogic.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.CoolDownReqLogic.Name = "CoolDownReqLogic"
        Me.CoolDownReqLogic.TabStop = False
        Me.CoolDownReqLogic.UseDescription = True
        '
        'OffModeCoolDown
        '
        resources.ApplyResources(Me.OffModeCoolDown, "OffModeCoolDown")
        Me.OffModeCoolDown.Bit = 22
        Me.OffModeCoolDown.DisableUpdates = False
        Me.OffModeCoolDown.LEDState = 0
        Me.OffModeCoolDown.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.OffModeCoolDown.LEDState1EndColor = System.Drawing.Color.Gray
        Me.OffModeCoolDown.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.OffModeCoolDown.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.OffModeCoolDown.LEDState2EndColor = System.Drawing.Color.Red
        Me.OffModeCoolDown.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.OffModeCoolDown.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.OffModeCoolDown.LEDState3EndColor = System.Drawing.Color.Green
        Me.OffModeCoolDown.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.OffModeCoolDown.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.OffModeCoolDown.Name = "OffModeCoolDown"
        Me.OffModeCoolDown.TabStop = False
        Me.OffModeCoolDown.UseDescription = True
        '
        'uiCooldownTimer
        '
        resources.ApplyResources(Me.uiCooldownTimer, "uiCooldownTimer")
        Me.uiCooldownTimer.Bit = 19
        Me.uiCooldownTimer.DisableUpdates = False
        Me.uiCooldownTimer.LEDState = 0
        Me.uiCooldownTimer.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiCooldownTimer.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiCooldownTimer.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiCooldownTimer.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiCooldownTimer.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiCooldownTimer.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiCooldownTimer.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiCooldownTimer.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiCooldownTimer.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiCooldownTimer.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiCooldownTimer.Name = "uiCooldownTimer"
        Me.uiCooldownTimer.TabStop = False
        Me.uiCooldownTimer.UseDescription = True
        '
        'uiEngineRunning
        '
        resources.ApplyResources(Me.uiEngineRunning, "uiEngineRunning")
        Me.uiEngineRunning.Bit = 18
        Me.uiEngineRunning.DisableUpdates = False
        Me.uiEngineRunning.LEDState = 0
        Me.uiEngineRunning.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiEngineRunning.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiEngineRunning.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiEngineRunning.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiEngineRunning.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiEngineRunning.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiEngineRunning.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiEngineRunning.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiEngineRunning.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiEngineRunning.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiEngineRunning.Name = "uiEngineRunning"
        Me.uiEngineRunning.TabStop = False
        Me.uiEngineRunning.UseDescription = True
        '
        'uiFuelLeakDetect
        '
        resources.ApplyResources(Me.uiFuelLeakDetect, "uiFuelLeakDetect")
        Me.uiFuelLeakDetect.Bit = 17
        Me.uiFuelLeakDetect.DisableUpdates = False
        Me.uiFuelLeakDetect.LEDState = 0
        Me.uiFuelLeakDetect.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiFuelLeakDetect.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiFuelLeakDetect.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiFuelLeakDetect.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiFuelLeakDetect.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiFuelLeakDetect.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiFuelLeakDetect.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiFuelLeakDetect.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiFuelLeakDetect.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiFuelLeakDetect.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiFuelLeakDetect.Name = "uiFuelLeakDetect"
        Me.uiFuelLeakDetect.TabStop = False
        Me.uiFuelLeakDetect.UseDescription = True
        '
        'uiBattChargerFail
        '
        resources.ApplyResources(Me.uiBattChargerFail, "uiBattChargerFail")
        Me.uiBattChargerFail.Bit = 16
        Me.uiBattChargerFail.DisableUpdates = False
        Me.uiBattChargerFail.LEDState = 0
        Me.uiBattChargerFail.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiBattChargerFail.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiBattChargerFail.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiBattChargerFail.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiBattChargerFail.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiBattChargerFail.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiBattChargerFail.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiBattChargerFail.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiBattChargerFail.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiBattChargerFail.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiBattChargerFail.Name = "uiBattChargerFail"
        Me.uiBattChargerFail.TabStop = False
        Me.uiBattChargerFail.UseDescription = True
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
        Me.uiAEMConnected.DisableUpdates = False
        Me.uiAEMConnected.LEDState = 0
        Me.uiAEMConnected.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAEMConnected.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiAEMConnected.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiAEMConnected.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAEMConnected.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiAEMConnected.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiAEMConnected.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiAEMConnected.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiAEMConnected.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiAEMConnected.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiAEMConnected.Name = "uiAEMConnected"
        Me.uiAEMConnected.TabStop = False
        Me.uiAEMConnected.UseDescription = True
        '
        'uiLCEMConnected
        '
        resources.ApplyResources(Me.uiLCEMConnected, "uiLCEMConnected")
        Me.uiLCEMConnected.Bit = 1
        Me.uiLCEMConnected.DisableUpdates = False
        Me.uiLCEMConnected.LEDState = 0
        Me.uiLCEMConnected.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLCEMConnected.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLCEMConnected.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLCEMConnected.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLCEMConnected.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLCEMConnected.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLCEMConnected.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLCEMConnected.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLCEMConnected.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLCEMConnected.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiLCEMConnected.Name = "uiLCEMConnected"
        Me.uiLCEMConnected.TabStop = False
        Me.uiLCEMConnected.UseDescription = True
        '
        'uiLSMConnected
        '
        resources.ApplyResources(Me.uiLSMConnected, "uiLSMConnected")
        Me.uiLSMConnected.Bit = 0
        Me.uiLSMConnected.DisableUpdates = False
        Me.uiLSMConnected.LEDState = 0
        Me.uiLSMConnected.LEDState1ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLSMConnected.LEDState1EndColor = System.Drawing.Color.Gray
        Me.uiLSMConnected.LEDState1StartColor = System.Drawing.Color.WhiteSmoke
        Me.uiLSMConnected.LEDState2ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLSMConnected.LEDState2EndColor = System.Drawing.Color.Red
        Me.uiLSMConnected.LEDState2StartColor = System.Drawing.Color.LightSalmon
        Me.uiLSMConnected.LEDState3ColorScheme = CType(0, Basler.IXSATRO.CustomControls.LEDState.ColorScheme)
        Me.uiLSMConnected.LEDState3EndColor = System.Drawing.Color.Green
        Me.uiLSMConnected.LEDState3StartColor = System.Drawing.Color.GreenYellow
        Me.uiLSMConnected.LEDStyle = CType(0, Basler.IXSATRO.CustomControls.BaslerLEDAndLabel.LEDStyleEnum)
        Me.uiLSMConnected.Name = "uiLSMConnected"
        Me.uiLSMConnected.TabStop = False
        Me.uiLSMConnected.UseDescription = True
        '
        'MeterStatus
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiIOModuleConnectedContainer)
        Me.Controls.Add(Me.uiStatusContainer)
        Me.Name = "MeterStatus"
        Me.TabText = "<Status>"
        Me.uiStatusContainer.ResumeLayout(False)
        Me.uiStatusContainer.PerformLayout()
        Me.uiIOModuleConnectedContainer.ResumeLayout(False)
        Me.uiIOModuleConnectedContainer.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiLoCoolLvl As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiStatusContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents OffModeCoolDown As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiCooldownTimer As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiEngineRunning As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiFuelLeakDetect As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBattChargerFail As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents ExternalStartDelay As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents CoolDownReqLogic As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents CoolDownStopLogic As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents StartDelayBypass As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiIOModuleConnectedContainer As Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer
    Friend WithEvents uiAEMConnected As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLCEMConnected As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLSMConnected As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAutoStart As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiReset As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiIdleRequest As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiLampTest As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiAlarmSilence As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
    Friend WithEvents uiBatlOvride As Basler.IXSATRO.CustomControls.BaslerLEDAndLabel
End Class
