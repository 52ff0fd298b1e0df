<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeResponseView
    Inherits MainLibrary.BaseSettingsView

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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeResponseView))
        Me.uiStart = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiExit = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTopPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiSignalInputGroupBox = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSIVarPF = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSIAVRSumming = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSIPSSManualSum = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSIPSSCompFreq = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.usSIPSSDerivedSpeed = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiSIPSSElectPwr = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiStabilizerGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiSTSMagnitude = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSTSFrequency = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSTSDuration = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSTSOffset = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSTSSignal = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiSweepGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSSFSweepType = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiSSFStopFreq = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSSFStartFreq = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiSSFFreqStep = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTimeDelaygrp = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTRTimeDelay = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.components = New System.ComponentModel.Container()
        Me.uiTimeDelayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.uiTopPanel.SuspendLayout()
        Me.uiSignalInputGroupBox.SuspendLayout()
        Me.uiStabilizerGroup.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiSweepGroup.SuspendLayout()
        Me.uiTimeDelaygrp.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiToolTipController
        '
        Me.uiToolTipController.Appearance.BackColor = CType(resources.GetObject("uiToolTipController.Appearance.BackColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BackColor2 = CType(resources.GetObject("uiToolTipController.Appearance.BackColor2"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.BorderColor = CType(resources.GetObject("uiToolTipController.Appearance.BorderColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.Font = CType(resources.GetObject("uiToolTipController.Appearance.Font"), System.Drawing.Font)
        Me.uiToolTipController.Appearance.ForeColor = CType(resources.GetObject("uiToolTipController.Appearance.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.Appearance.GradientMode = CType(resources.GetObject("uiToolTipController.Appearance.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiStart
        '
        resources.ApplyResources(Me.uiStart, "uiStart")
        Me.uiStart.Initialized = False
        Me.uiStart.Name = "uiStart"
        Me.uiStart.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiStart.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiStart.PromptOnClick = False
        Me.uiStart.ShowFailureMessage = True
        Me.uiStart.Tag = "0"
        Me.uiStart.UseVisualStyleBackColor = True
        '
        'uiExit
        '
        Me.uiExit.ColumnNumber = 2
        resources.ApplyResources(Me.uiExit, "uiExit")
        Me.uiExit.Initialized = False
        Me.uiExit.Name = "uiExit"
        Me.uiExit.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiExit.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiExit.PromptOnClick = False
        Me.uiExit.ShowFailureMessage = False
        Me.uiExit.UseVisualStyleBackColor = True
        '
        'uiTopPanel
        '
        Me.uiTopPanel.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiTopPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.[True]
        Me.uiTopPanel.ContainerNumberofColumns = 2
        Me.uiTopPanel.Controls.Add(Me.uiStart)
        Me.uiTopPanel.Controls.Add(Me.uiExit)
        resources.ApplyResources(Me.uiTopPanel, "uiTopPanel")
        Me.uiTopPanel.Name = "uiTopPanel"
        '
        'uiSignalInputGroupBox
        '
        Me.uiSignalInputGroupBox.Controls.Add(Me.uiSIVarPF)
        Me.uiSignalInputGroupBox.Controls.Add(Me.uiSIAVRSumming)
        Me.uiSignalInputGroupBox.Controls.Add(Me.uiSIPSSManualSum)
        Me.uiSignalInputGroupBox.Controls.Add(Me.uiSIPSSCompFreq)
        Me.uiSignalInputGroupBox.Controls.Add(Me.usSIPSSDerivedSpeed)
        Me.uiSignalInputGroupBox.Controls.Add(Me.uiSIPSSElectPwr)
        Me.uiSignalInputGroupBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSignalInputGroupBox, "uiSignalInputGroupBox")
        Me.uiSignalInputGroupBox.Name = "uiSignalInputGroupBox"
        Me.uiSignalInputGroupBox.TabStop = False
        '
        'uiSIVarPF
        '
        resources.ApplyResources(Me.uiSIVarPF, "uiSIVarPF")
        Me.uiSIVarPF.Name = "uiSIVarPF"
        Me.uiSIVarPF.OldState = False
        Me.uiSIVarPF.UseVisualStyleBackColor = True
        '
        'uiSIAVRSumming
        '
        resources.ApplyResources(Me.uiSIAVRSumming, "uiSIAVRSumming")
        Me.uiSIAVRSumming.Name = "uiSIAVRSumming"
        Me.uiSIAVRSumming.OldState = False
        Me.uiSIAVRSumming.UseVisualStyleBackColor = True
        '
        'uiSIPSSManualSum
        '
        resources.ApplyResources(Me.uiSIPSSManualSum, "uiSIPSSManualSum")
        Me.uiSIPSSManualSum.Name = "uiSIPSSManualSum"
        Me.uiSIPSSManualSum.OldState = False
        Me.uiSIPSSManualSum.UseVisualStyleBackColor = True
        '
        'uiSIPSSCompFreq
        '
        resources.ApplyResources(Me.uiSIPSSCompFreq, "uiSIPSSCompFreq")
        Me.uiSIPSSCompFreq.Name = "uiSIPSSCompFreq"
        Me.uiSIPSSCompFreq.OldState = False
        Me.uiSIPSSCompFreq.UseVisualStyleBackColor = True
        '
        'usSIPSSDerivedSpeed
        '
        resources.ApplyResources(Me.usSIPSSDerivedSpeed, "usSIPSSDerivedSpeed")
        Me.usSIPSSDerivedSpeed.Name = "usSIPSSDerivedSpeed"
        Me.usSIPSSDerivedSpeed.OldState = False
        Me.usSIPSSDerivedSpeed.UseVisualStyleBackColor = True
        '
        'uiSIPSSElectPwr
        '
        resources.ApplyResources(Me.uiSIPSSElectPwr, "uiSIPSSElectPwr")
        Me.uiSIPSSElectPwr.Name = "uiSIPSSElectPwr"
        Me.uiSIPSSElectPwr.OldState = False
        Me.uiSIPSSElectPwr.UseVisualStyleBackColor = True
        '
        'uiStabilizerGroup
        '
        Me.uiStabilizerGroup.Controls.Add(Me.TableLayoutPanel1)
        Me.uiStabilizerGroup.Controls.Add(Me.uiSTSSignal)
        Me.uiStabilizerGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiStabilizerGroup, "uiStabilizerGroup")
        Me.uiStabilizerGroup.Name = "uiStabilizerGroup"
        Me.uiStabilizerGroup.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiSTSMagnitude, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSTSFrequency, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSTSDuration, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSTSOffset, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiSTSMagnitude
        '
        Me.uiSTSMagnitude.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSTSMagnitude, "uiSTSMagnitude")
        Me.uiSTSMagnitude.DeviceData = Nothing
        Me.uiSTSMagnitude.DeviceFormat = Nothing
        Me.uiSTSMagnitude.DeviceNumIncrement = Nothing
        Me.uiSTSMagnitude.DeviceNumMax = Nothing
        Me.uiSTSMagnitude.DeviceNumMin = Nothing
        Me.uiSTSMagnitude.DeviceNumZeroAllowed = False
        Me.uiSTSMagnitude.HideUnit = False
        Me.uiSTSMagnitude.IgnoreDeviceAndSettingsRead = False
        Me.uiSTSMagnitude.IsValidObject = False
        Me.uiSTSMagnitude.Name = "uiSTSMagnitude"
        Me.uiSTSMagnitude.SpecialAltDisplayUnit = Nothing
        Me.uiSTSMagnitude.SpecialDisplayUnit = Nothing
        Me.uiSTSMagnitude.TextBoxReadOnly = False
        Me.uiSTSMagnitude.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSTSMagnitude.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSTSMagnitude.Unit = Nothing
        Me.uiSTSMagnitude.UnitFormat = Nothing
        Me.uiSTSMagnitude.UseSpecialDisplayUnit = False
        '
        'uiSTSFrequency
        '
        Me.uiSTSFrequency.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSTSFrequency, "uiSTSFrequency")
        Me.uiSTSFrequency.DeviceData = Nothing
        Me.uiSTSFrequency.DeviceFormat = Nothing
        Me.uiSTSFrequency.DeviceNumIncrement = Nothing
        Me.uiSTSFrequency.DeviceNumMax = Nothing
        Me.uiSTSFrequency.DeviceNumMin = Nothing
        Me.uiSTSFrequency.DeviceNumZeroAllowed = False
        Me.uiSTSFrequency.HideUnit = False
        Me.uiSTSFrequency.IgnoreDeviceAndSettingsRead = False
        Me.uiSTSFrequency.IsValidObject = False
        Me.uiSTSFrequency.Name = "uiSTSFrequency"
        Me.uiSTSFrequency.SpecialAltDisplayUnit = Nothing
        Me.uiSTSFrequency.SpecialDisplayUnit = Nothing
        Me.uiSTSFrequency.TextBoxReadOnly = False
        Me.uiSTSFrequency.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSTSFrequency.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSTSFrequency.Unit = Nothing
        Me.uiSTSFrequency.UnitFormat = Nothing
        Me.uiSTSFrequency.UseSpecialDisplayUnit = False
        '
        'uiSTSDuration
        '
        Me.uiSTSDuration.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSTSDuration, "uiSTSDuration")
        Me.uiSTSDuration.ColumnNumber = 2
        Me.uiSTSDuration.DeviceData = Nothing
        Me.uiSTSDuration.DeviceFormat = Nothing
        Me.uiSTSDuration.DeviceNumIncrement = Nothing
        Me.uiSTSDuration.DeviceNumMax = Nothing
        Me.uiSTSDuration.DeviceNumMin = Nothing
        Me.uiSTSDuration.DeviceNumZeroAllowed = False
        Me.uiSTSDuration.HideUnit = False
        Me.uiSTSDuration.IgnoreDeviceAndSettingsRead = False
        Me.uiSTSDuration.IsValidObject = False
        Me.uiSTSDuration.Name = "uiSTSDuration"
        Me.uiSTSDuration.SpecialAltDisplayUnit = Nothing
        Me.uiSTSDuration.SpecialDisplayUnit = Nothing
        Me.uiSTSDuration.TextBoxReadOnly = False
        Me.uiSTSDuration.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSTSDuration.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSTSDuration.Unit = Nothing
        Me.uiSTSDuration.UnitFormat = Nothing
        Me.uiSTSDuration.UseSpecialDisplayUnit = False
        '
        'uiSTSOffset
        '
        Me.uiSTSOffset.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSTSOffset, "uiSTSOffset")
        Me.uiSTSOffset.ColumnNumber = 2
        Me.uiSTSOffset.DeviceData = Nothing
        Me.uiSTSOffset.DeviceFormat = Nothing
        Me.uiSTSOffset.DeviceNumIncrement = Nothing
        Me.uiSTSOffset.DeviceNumMax = Nothing
        Me.uiSTSOffset.DeviceNumMin = Nothing
        Me.uiSTSOffset.DeviceNumZeroAllowed = False
        Me.uiSTSOffset.HideUnit = False
        Me.uiSTSOffset.IgnoreDeviceAndSettingsRead = False
        Me.uiSTSOffset.IsValidObject = False
        Me.uiSTSOffset.Name = "uiSTSOffset"
        Me.uiSTSOffset.SpecialAltDisplayUnit = Nothing
        Me.uiSTSOffset.SpecialDisplayUnit = Nothing
        Me.uiSTSOffset.TextBoxReadOnly = False
        Me.uiSTSOffset.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSTSOffset.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSTSOffset.Unit = Nothing
        Me.uiSTSOffset.UnitFormat = Nothing
        Me.uiSTSOffset.UseSpecialDisplayUnit = False
        '
        'uiSTSSignal
        '
        Me.uiSTSSignal.Description = ""
        Me.uiSTSSignal.DisabledWhileUpdatingDevice = False
        Me.uiSTSSignal.DisableMouseWheelScrool = True
        Me.uiSTSSignal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiSTSSignal, "uiSTSSignal")
        Me.uiSTSSignal.Name = "uiSTSSignal"
        Me.uiSTSSignal.OldState = 0
        Me.uiSTSSignal.Tag1 = Nothing
        '
        'uiSweepGroup
        '
        Me.uiSweepGroup.ContainerNumberofColumns = 2
        Me.uiSweepGroup.Controls.Add(Me.uiSSFSweepType)
        Me.uiSweepGroup.Controls.Add(Me.uiSSFStopFreq)
        Me.uiSweepGroup.Controls.Add(Me.uiSSFStartFreq)
        Me.uiSweepGroup.Controls.Add(Me.uiSSFFreqStep)
        Me.uiSweepGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiSweepGroup, "uiSweepGroup")
        Me.uiSweepGroup.Name = "uiSweepGroup"
        Me.uiSweepGroup.TabStop = False
        '
        'uiSSFSweepType
        '
        resources.ApplyResources(Me.uiSSFSweepType, "uiSSFSweepType")
        Me.uiSSFSweepType.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiSSFSweepType.ComboBoxMinWidth = 100
        Me.uiSSFSweepType.ComboBoxSize = New System.Drawing.Size(108, 21)
        Me.uiSSFSweepType.DisabledWhileUpdatingDevice = False
        Me.uiSSFSweepType.Name = "uiSSFSweepType"
        Me.uiSSFSweepType.OldState = 0
        Me.uiSSFSweepType.SelectedIndex = -1
        Me.uiSSFSweepType.SelectedItem = Nothing
        Me.uiSSFSweepType.Tag1 = Nothing
        '
        'uiSSFStopFreq
        '
        Me.uiSSFStopFreq.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSSFStopFreq, "uiSSFStopFreq")
        Me.uiSSFStopFreq.ColumnNumber = 2
        Me.uiSSFStopFreq.DeviceData = Nothing
        Me.uiSSFStopFreq.DeviceFormat = Nothing
        Me.uiSSFStopFreq.DeviceNumIncrement = Nothing
        Me.uiSSFStopFreq.DeviceNumMax = Nothing
        Me.uiSSFStopFreq.DeviceNumMin = Nothing
        Me.uiSSFStopFreq.DeviceNumZeroAllowed = False
        Me.uiSSFStopFreq.HideUnit = False
        Me.uiSSFStopFreq.IgnoreDeviceAndSettingsRead = False
        Me.uiSSFStopFreq.IsValidObject = False
        Me.uiSSFStopFreq.Name = "uiSSFStopFreq"
        Me.uiSSFStopFreq.SpecialAltDisplayUnit = Nothing
        Me.uiSSFStopFreq.SpecialDisplayUnit = Nothing
        Me.uiSSFStopFreq.TextBoxReadOnly = False
        Me.uiSSFStopFreq.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSSFStopFreq.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSSFStopFreq.Unit = Nothing
        Me.uiSSFStopFreq.UnitFormat = Nothing
        Me.uiSSFStopFreq.UseSpecialDisplayUnit = False
        '
        'uiSSFStartFreq
        '
        Me.uiSSFStartFreq.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSSFStartFreq, "uiSSFStartFreq")
        Me.uiSSFStartFreq.DeviceData = Nothing
        Me.uiSSFStartFreq.DeviceFormat = Nothing
        Me.uiSSFStartFreq.DeviceNumIncrement = Nothing
        Me.uiSSFStartFreq.DeviceNumMax = Nothing
        Me.uiSSFStartFreq.DeviceNumMin = Nothing
        Me.uiSSFStartFreq.DeviceNumZeroAllowed = False
        Me.uiSSFStartFreq.HideUnit = False
        Me.uiSSFStartFreq.IgnoreDeviceAndSettingsRead = False
        Me.uiSSFStartFreq.IsValidObject = False
        Me.uiSSFStartFreq.Name = "uiSSFStartFreq"
        Me.uiSSFStartFreq.SpecialAltDisplayUnit = Nothing
        Me.uiSSFStartFreq.SpecialDisplayUnit = Nothing
        Me.uiSSFStartFreq.TextBoxReadOnly = False
        Me.uiSSFStartFreq.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSSFStartFreq.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSSFStartFreq.Unit = Nothing
        Me.uiSSFStartFreq.UnitFormat = Nothing
        Me.uiSSFStartFreq.UseSpecialDisplayUnit = False
        '
        'uiSSFFreqStep
        '
        Me.uiSSFFreqStep.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiSSFFreqStep, "uiSSFFreqStep")
        Me.uiSSFFreqStep.ColumnNumber = 2
        Me.uiSSFFreqStep.DeviceData = Nothing
        Me.uiSSFFreqStep.DeviceFormat = Nothing
        Me.uiSSFFreqStep.DeviceNumIncrement = Nothing
        Me.uiSSFFreqStep.DeviceNumMax = Nothing
        Me.uiSSFFreqStep.DeviceNumMin = Nothing
        Me.uiSSFFreqStep.DeviceNumZeroAllowed = False
        Me.uiSSFFreqStep.HideUnit = False
        Me.uiSSFFreqStep.IgnoreDeviceAndSettingsRead = False
        Me.uiSSFFreqStep.IsValidObject = False
        Me.uiSSFFreqStep.Name = "uiSSFFreqStep"
        Me.uiSSFFreqStep.SpecialAltDisplayUnit = Nothing
        Me.uiSSFFreqStep.SpecialDisplayUnit = Nothing
        Me.uiSSFFreqStep.TextBoxReadOnly = False
        Me.uiSSFFreqStep.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiSSFFreqStep.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiSSFFreqStep.Unit = Nothing
        Me.uiSSFFreqStep.UnitFormat = Nothing
        Me.uiSSFFreqStep.UseSpecialDisplayUnit = False
        '
        'uiTimeDelaygrp
        '
        Me.uiTimeDelaygrp.ContainerNumberofColumns = 2
        Me.uiTimeDelaygrp.Controls.Add(Me.uiTRTimeDelay)
        Me.uiTimeDelaygrp.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiTimeDelaygrp, "uiTimeDelaygrp")
        Me.uiTimeDelaygrp.Name = "uiTimeDelaygrp"
        Me.uiTimeDelaygrp.TabStop = False
        '
        'uiTRTimeDelay
        '
        Me.uiTRTimeDelay.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiTRTimeDelay, "uiTRTimeDelay")
        Me.uiTRTimeDelay.DeviceData = Nothing
        Me.uiTRTimeDelay.DeviceFormat = Nothing
        Me.uiTRTimeDelay.DeviceNumIncrement = Nothing
        Me.uiTRTimeDelay.DeviceNumMax = Nothing
        Me.uiTRTimeDelay.DeviceNumMin = Nothing
        Me.uiTRTimeDelay.DeviceNumZeroAllowed = False
        Me.uiTRTimeDelay.HideUnit = False
        Me.uiTRTimeDelay.IgnoreDeviceAndSettingsRead = False
        Me.uiTRTimeDelay.IsValidObject = False
        Me.uiTRTimeDelay.Name = "uiTRTimeDelay"
        Me.uiTRTimeDelay.SpecialAltDisplayUnit = Nothing
        Me.uiTRTimeDelay.SpecialDisplayUnit = Nothing
        Me.uiTRTimeDelay.TextBoxReadOnly = False
        Me.uiTRTimeDelay.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTRTimeDelay.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiTRTimeDelay.Unit = Nothing
        Me.uiTRTimeDelay.UnitFormat = Nothing
        Me.uiTRTimeDelay.UseSpecialDisplayUnit = False
        '
        'TimeResponseView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiTimeDelaygrp)
        Me.Controls.Add(Me.uiSweepGroup)
        Me.Controls.Add(Me.uiStabilizerGroup)
        Me.Controls.Add(Me.uiSignalInputGroupBox)
        Me.Controls.Add(Me.uiTopPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TimeResponseView"
        Me.TabText = "Time Response"
        Me.uiTopPanel.ResumeLayout(False)
        Me.uiSignalInputGroupBox.ResumeLayout(False)
        Me.uiSignalInputGroupBox.PerformLayout()
        Me.uiStabilizerGroup.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.uiSweepGroup.ResumeLayout(False)
        Me.uiSweepGroup.PerformLayout()
        Me.uiTimeDelaygrp.ResumeLayout(False)
        Me.uiTimeDelaygrp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiStart As CustomControls.BaslerButton
    Friend WithEvents uiExit As CustomControls.BaslerButton
    Friend WithEvents uiSIVarPF As CustomControls.BaslerCheckBox
    Friend WithEvents uiSIAVRSumming As CustomControls.BaslerCheckBox
    Friend WithEvents uiSIPSSManualSum As CustomControls.BaslerCheckBox
    Friend WithEvents uiSIPSSCompFreq As CustomControls.BaslerCheckBox
    Friend WithEvents usSIPSSDerivedSpeed As CustomControls.BaslerCheckBox
    Friend WithEvents uiSIPSSElectPwr As CustomControls.BaslerCheckBox
    Friend WithEvents uiSTSSignal As CustomControls.BaslerComboBox
    Friend WithEvents uiSSFSweepType As CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiSSFStopFreq As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSSFStartFreq As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSSFFreqStep As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTRTimeDelay As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTimeDelayTimer As System.Windows.Forms.Timer
    Friend WithEvents uiTopPanel As CustomControls.BaslerPanel
    Friend WithEvents uiSignalInputGroupBox As CustomControls.BaslerGroupBox
    Friend WithEvents uiStabilizerGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiSweepGroup As CustomControls.BaslerGroupBox
    Friend WithEvents uiTimeDelaygrp As CustomControls.BaslerGroupBox
    Friend WithEvents uiSTSDuration As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSTSFrequency As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSTSOffset As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiSTSMagnitude As CustomControls.NumericTextBoxAndLabel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
