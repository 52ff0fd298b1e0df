<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AutoTuneView
    Inherits Global.Basler.IXSATRO.MainLibrary.BaseMeterView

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
#Region "Begin source code for the designer"
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AutoTuneView))
        Me.uiAutoTuneTab1 = New System.Windows.Forms.TabPage
        Me.uiAutoTuneTab2 = New System.Windows.Forms.TabPage
        Me.TrackBar1 = New System.Windows.Forms.TrackBar
        Me.imgAvr = New System.Windows.Forms.ImageList
        Me.uiUpdateGainsButton = New DevExpress.XtraBars.BarButtonItem
        Me.uiMSToolTip = New System.Windows.Forms.ToolTip
        Me.uiSavePIDSettings = New System.Windows.Forms.Button
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.uiMnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuDiagnostics = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuRunDiagnostics = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTest = New System.Windows.Forms.ToolStripMenuItem
        Me.uimnuResetAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTestGain = New System.Windows.Forms.ToolStripMenuItem
        Me.uimnuStopGain = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMenuSetStepGains = New System.Windows.Forms.ToolStripMenuItem
        Me.StepResponseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuIgnoreClip = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuSetSwarmIterations = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTestSwarm = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuStopSwarm = New System.Windows.Forms.ToolStripMenuItem
        Me.uiMnuTestDataFeed = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewAutoTuneInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowVRTimeConstantWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrDelay = New System.Windows.Forms.Timer
        Me.tmrRefresh = New System.Windows.Forms.Timer
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.BaslerGroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.uiResultsTeLabel = New System.Windows.Forms.Label
        Me.uiResultsTdo = New System.Windows.Forms.TextBox
        Me.uiResultsTe = New System.Windows.Forms.TextBox
        Me.uiConfigGeneratorExciter = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.BaslerGroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.uiATResultsKd = New System.Windows.Forms.TextBox
        Me.uiATResultsKi = New System.Windows.Forms.TextBox
        Me.uiATResultsKp = New System.Windows.Forms.TextBox
        Me.uiATResultsKg = New System.Windows.Forms.TextBox
        Me.uiConfigPowerInputType = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.uibtnAutoTune = New System.Windows.Forms.Button
        Me.uiConfigDesignMethod = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.uiTabAutoTune = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.uiATGphLG2 = New ZedGraph.ZedGraphControl
        Me.uiSplitterGain = New DevExpress.XtraEditors.SplitterControl
        Me.uiATGphLG1 = New ZedGraph.ZedGraphControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.uiTCVrPanel = New System.Windows.Forms.Panel
        Me.uiATGphTC2 = New ZedGraph.ZedGraphControl
        Me.SplitterControl1 = New DevExpress.XtraEditors.SplitterControl
        Me.uiATGphTC1 = New ZedGraph.ZedGraphControl
        Me.uiStatusPanel = New System.Windows.Forms.Panel
        Me.uiTCPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.Label26 = New System.Windows.Forms.Label
        Me.uiSwarmIteration = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.uiSwarmEstIdx = New System.Windows.Forms.Label
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label18 = New System.Windows.Forms.Label
        Me.uiStatus = New System.Windows.Forms.Label
        Me.uiStatusProgressBar = New System.Windows.Forms.ProgressBar
        Me.uiAutoTuneStatus = New System.Windows.Forms.Label
        Me.tmrClose = New System.Windows.Forms.Timer
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMain.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.BaslerGroupBox2.SuspendLayout()
        Me.BaslerGroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.uiTabAutoTune.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.uiTCVrPanel.SuspendLayout()
        Me.uiStatusPanel.SuspendLayout()
        Me.uiTCPanel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        'uiAutoTuneTab1
        '
        resources.ApplyResources(Me.uiAutoTuneTab1, "uiAutoTuneTab1")
        Me.uiAutoTuneTab1.Name = "uiAutoTuneTab1"
        '
        'uiAutoTuneTab2
        '
        resources.ApplyResources(Me.uiAutoTuneTab2, "uiAutoTuneTab2")
        Me.uiAutoTuneTab2.Name = "uiAutoTuneTab2"
        '
        'TrackBar1
        '
        resources.ApplyResources(Me.TrackBar1, "TrackBar1")
        Me.TrackBar1.Name = "TrackBar1"
        '
        'imgAvr
        '
        Me.imgAvr.ImageStream = CType(resources.GetObject("imgAvr.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAvr.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAvr.Images.SetKeyName(0, "computer stop.png")
        Me.imgAvr.Images.SetKeyName(1, "computer start.png")
        '
        'uiUpdateGainsButton
        '
        resources.ApplyResources(Me.uiUpdateGainsButton, "uiUpdateGainsButton")
        Me.uiUpdateGainsButton.Id = 3
        Me.uiUpdateGainsButton.Name = "uiUpdateGainsButton"
        '
        'uiSavePIDSettings
        '
        resources.ApplyResources(Me.uiSavePIDSettings, "uiSavePIDSettings")
        Me.uiSavePIDSettings.Name = "uiSavePIDSettings"
        Me.uiMSToolTip.SetToolTip(Me.uiSavePIDSettings, resources.GetString("uiSavePIDSettings.ToolTip"))
        Me.uiSavePIDSettings.UseVisualStyleBackColor = True
        '
        'mnuMain
        '
        resources.ApplyResources(Me.mnuMain, "mnuMain")
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uiMnuFile, Me.uiMnuDiagnostics, Me.mnuTest})
        Me.mnuMain.Name = "mnuMain"
        '
        'uiMnuFile
        '
        Me.uiMnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uiMnuImport, Me.uiMnuExport, Me.uiMnuPrint})
        Me.uiMnuFile.Name = "uiMnuFile"
        resources.ApplyResources(Me.uiMnuFile, "uiMnuFile")
        '
        'uiMnuImport
        '
        Me.uiMnuImport.Name = "uiMnuImport"
        resources.ApplyResources(Me.uiMnuImport, "uiMnuImport")
        '
        'uiMnuExport
        '
        Me.uiMnuExport.Name = "uiMnuExport"
        resources.ApplyResources(Me.uiMnuExport, "uiMnuExport")
        '
        'uiMnuPrint
        '
        Me.uiMnuPrint.Name = "uiMnuPrint"
        resources.ApplyResources(Me.uiMnuPrint, "uiMnuPrint")
        '
        'uiMnuDiagnostics
        '
        Me.uiMnuDiagnostics.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uiMnuRunDiagnostics})
        Me.uiMnuDiagnostics.Name = "uiMnuDiagnostics"
        resources.ApplyResources(Me.uiMnuDiagnostics, "uiMnuDiagnostics")
        '
        'uiMnuRunDiagnostics
        '
        Me.uiMnuRunDiagnostics.Name = "uiMnuRunDiagnostics"
        resources.ApplyResources(Me.uiMnuRunDiagnostics, "uiMnuRunDiagnostics")
        '
        'mnuTest
        '
        Me.mnuTest.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uimnuResetAll, Me.mnuTestGain, Me.uimnuStopGain, Me.uiMenuSetStepGains, Me.StepResponseToolStripMenuItem, Me.uiMnuIgnoreClip, Me.uiMnuSetSwarmIterations, Me.mnuTestSwarm, Me.uiMnuStopSwarm, Me.uiMnuTestDataFeed, Me.ViewAutoTuneInfoToolStripMenuItem, Me.ShowVRTimeConstantWindow})
        Me.mnuTest.Name = "mnuTest"
        resources.ApplyResources(Me.mnuTest, "mnuTest")
        '
        'uimnuResetAll
        '
        Me.uimnuResetAll.Name = "uimnuResetAll"
        resources.ApplyResources(Me.uimnuResetAll, "uimnuResetAll")
        '
        'mnuTestGain
        '
        Me.mnuTestGain.Name = "mnuTestGain"
        resources.ApplyResources(Me.mnuTestGain, "mnuTestGain")
        '
        'uimnuStopGain
        '
        Me.uimnuStopGain.Name = "uimnuStopGain"
        resources.ApplyResources(Me.uimnuStopGain, "uimnuStopGain")
        '
        'uiMenuSetStepGains
        '
        Me.uiMenuSetStepGains.Name = "uiMenuSetStepGains"
        resources.ApplyResources(Me.uiMenuSetStepGains, "uiMenuSetStepGains")
        '
        'StepResponseToolStripMenuItem
        '
        Me.StepResponseToolStripMenuItem.Name = "StepResponseToolStripMenuItem"
        resources.ApplyResources(Me.StepResponseToolStripMenuItem, "StepResponseToolStripMenuItem")
        '
        'uiMnuIgnoreClip
        '
        Me.uiMnuIgnoreClip.Name = "uiMnuIgnoreClip"
        resources.ApplyResources(Me.uiMnuIgnoreClip, "uiMnuIgnoreClip")
        '
        'uiMnuSetSwarmIterations
        '
        Me.uiMnuSetSwarmIterations.Name = "uiMnuSetSwarmIterations"
        resources.ApplyResources(Me.uiMnuSetSwarmIterations, "uiMnuSetSwarmIterations")
        '
        'mnuTestSwarm
        '
        Me.mnuTestSwarm.Name = "mnuTestSwarm"
        resources.ApplyResources(Me.mnuTestSwarm, "mnuTestSwarm")
        '
        'uiMnuStopSwarm
        '
        Me.uiMnuStopSwarm.Name = "uiMnuStopSwarm"
        resources.ApplyResources(Me.uiMnuStopSwarm, "uiMnuStopSwarm")
        '
        'uiMnuTestDataFeed
        '
        Me.uiMnuTestDataFeed.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.uiMnuTestDataFeed.Name = "uiMnuTestDataFeed"
        resources.ApplyResources(Me.uiMnuTestDataFeed, "uiMnuTestDataFeed")
        '
        'ViewAutoTuneInfoToolStripMenuItem
        '
        Me.ViewAutoTuneInfoToolStripMenuItem.Name = "ViewAutoTuneInfoToolStripMenuItem"
        resources.ApplyResources(Me.ViewAutoTuneInfoToolStripMenuItem, "ViewAutoTuneInfoToolStripMenuItem")
        '
        'ShowVRTimeConstantWindow
        '
        Me.ShowVRTimeConstantWindow.Name = "ShowVRTimeConstantWindow"
        resources.ApplyResources(Me.ShowVRTimeConstantWindow, "ShowVRTimeConstantWindow")
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 250
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.uiSavePIDSettings)
        Me.Panel2.Controls.Add(Me.BaslerGroupBox2)
        Me.Panel2.Controls.Add(Me.uiConfigGeneratorExciter)
        Me.Panel2.Controls.Add(Me.BaslerGroupBox1)
        Me.Panel2.Controls.Add(Me.uiConfigPowerInputType)
        Me.Panel2.Controls.Add(Me.uibtnAutoTune)
        Me.Panel2.Controls.Add(Me.uiConfigDesignMethod)
        Me.Panel2.Name = "Panel2"
        '
        'BaslerGroupBox2
        '
        Me.BaslerGroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.BaslerGroupBox2.Controls.Add(Me.Label20)
        Me.BaslerGroupBox2.Controls.Add(Me.uiResultsTeLabel)
        Me.BaslerGroupBox2.Controls.Add(Me.uiResultsTdo)
        Me.BaslerGroupBox2.Controls.Add(Me.uiResultsTe)
        Me.BaslerGroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox2, "BaslerGroupBox2")
        Me.BaslerGroupBox2.Name = "BaslerGroupBox2"
        Me.BaslerGroupBox2.TabStop = False
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'uiResultsTeLabel
        '
        resources.ApplyResources(Me.uiResultsTeLabel, "uiResultsTeLabel")
        Me.uiResultsTeLabel.Name = "uiResultsTeLabel"
        '
        'uiResultsTdo
        '
        resources.ApplyResources(Me.uiResultsTdo, "uiResultsTdo")
        Me.uiResultsTdo.Name = "uiResultsTdo"
        Me.uiResultsTdo.ReadOnly = True
        Me.uiResultsTdo.TabStop = False
        '
        'uiResultsTe
        '
        resources.ApplyResources(Me.uiResultsTe, "uiResultsTe")
        Me.uiResultsTe.Name = "uiResultsTe"
        Me.uiResultsTe.ReadOnly = True
        Me.uiResultsTe.TabStop = False
        '
        'uiConfigGeneratorExciter
        '
        Me.uiConfigGeneratorExciter.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiConfigGeneratorExciter.ComboBoxMinWidth = 100
        Me.uiConfigGeneratorExciter.ComboBoxSize = New System.Drawing.Size(233, 21)
        resources.ApplyResources(Me.uiConfigGeneratorExciter, "uiConfigGeneratorExciter")
        Me.uiConfigGeneratorExciter.DisabledWhileUpdatingDevice = False
        Me.uiConfigGeneratorExciter.Name = "uiConfigGeneratorExciter"
        Me.uiConfigGeneratorExciter.OldState = 0
        Me.uiConfigGeneratorExciter.SelectedIndex = -1
        Me.uiConfigGeneratorExciter.SelectedItem = Nothing
        Me.uiConfigGeneratorExciter.Tag1 = Nothing
        '
        'BaslerGroupBox1
        '
        Me.BaslerGroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.BaslerGroupBox1.Controls.Add(Me.Label17)
        Me.BaslerGroupBox1.Controls.Add(Me.Label16)
        Me.BaslerGroupBox1.Controls.Add(Me.Label15)
        Me.BaslerGroupBox1.Controls.Add(Me.Label14)
        Me.BaslerGroupBox1.Controls.Add(Me.uiATResultsKd)
        Me.BaslerGroupBox1.Controls.Add(Me.uiATResultsKi)
        Me.BaslerGroupBox1.Controls.Add(Me.uiATResultsKp)
        Me.BaslerGroupBox1.Controls.Add(Me.uiATResultsKg)
        Me.BaslerGroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.BaslerGroupBox1, "BaslerGroupBox1")
        Me.BaslerGroupBox1.Name = "BaslerGroupBox1"
        Me.BaslerGroupBox1.TabStop = False
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'uiATResultsKd
        '
        resources.ApplyResources(Me.uiATResultsKd, "uiATResultsKd")
        Me.uiATResultsKd.Name = "uiATResultsKd"
        Me.uiATResultsKd.ReadOnly = True
        Me.uiATResultsKd.TabStop = False
        '
        'uiATResultsKi
        '
        resources.ApplyResources(Me.uiATResultsKi, "uiATResultsKi")
        Me.uiATResultsKi.Name = "uiATResultsKi"
        Me.uiATResultsKi.ReadOnly = True
        Me.uiATResultsKi.TabStop = False
        '
        'uiATResultsKp
        '
        resources.ApplyResources(Me.uiATResultsKp, "uiATResultsKp")
        Me.uiATResultsKp.Name = "uiATResultsKp"
        Me.uiATResultsKp.ReadOnly = True
        Me.uiATResultsKp.TabStop = False
        '
        'uiATResultsKg
        '
        resources.ApplyResources(Me.uiATResultsKg, "uiATResultsKg")
        Me.uiATResultsKg.Name = "uiATResultsKg"
        Me.uiATResultsKg.ReadOnly = True
        Me.uiATResultsKg.TabStop = False
        '
        'uiConfigPowerInputType
        '
        Me.uiConfigPowerInputType.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiConfigPowerInputType.ComboBoxMinWidth = 100
        Me.uiConfigPowerInputType.ComboBoxSize = New System.Drawing.Size(233, 21)
        resources.ApplyResources(Me.uiConfigPowerInputType, "uiConfigPowerInputType")
        Me.uiConfigPowerInputType.DisabledWhileUpdatingDevice = False
        Me.uiConfigPowerInputType.Name = "uiConfigPowerInputType"
        Me.uiConfigPowerInputType.OldState = 0
        Me.uiConfigPowerInputType.SelectedIndex = -1
        Me.uiConfigPowerInputType.SelectedItem = Nothing
        Me.uiConfigPowerInputType.Tag1 = Nothing
        '
        'uibtnAutoTune
        '
        resources.ApplyResources(Me.uibtnAutoTune, "uibtnAutoTune")
        Me.uibtnAutoTune.Name = "uibtnAutoTune"
        Me.uibtnAutoTune.UseVisualStyleBackColor = True
        '
        'uiConfigDesignMethod
        '
        Me.uiConfigDesignMethod.BackColor = System.Drawing.SystemColors.Control
        Me.uiConfigDesignMethod.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiConfigDesignMethod.ComboBoxMinWidth = 100
        Me.uiConfigDesignMethod.ComboBoxSize = New System.Drawing.Size(233, 21)
        resources.ApplyResources(Me.uiConfigDesignMethod, "uiConfigDesignMethod")
        Me.uiConfigDesignMethod.DisabledWhileUpdatingDevice = False
        Me.uiConfigDesignMethod.Name = "uiConfigDesignMethod"
        Me.uiConfigDesignMethod.OldState = 0
        Me.uiConfigDesignMethod.SelectedIndex = -1
        Me.uiConfigDesignMethod.SelectedItem = Nothing
        Me.uiConfigDesignMethod.Tag1 = Nothing
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.uiTabAutoTune)
        Me.Panel3.Controls.Add(Me.uiStatusPanel)
        Me.Panel3.Controls.Add(Me.uiAutoTuneStatus)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'uiTabAutoTune
        '
        Me.uiTabAutoTune.Controls.Add(Me.TabPage3)
        Me.uiTabAutoTune.Controls.Add(Me.TabPage4)
        resources.ApplyResources(Me.uiTabAutoTune, "uiTabAutoTune")
        Me.uiTabAutoTune.Name = "uiTabAutoTune"
        Me.uiTabAutoTune.SelectedIndex = 0
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.uiATGphLG2)
        Me.TabPage3.Controls.Add(Me.uiSplitterGain)
        Me.TabPage3.Controls.Add(Me.uiATGphLG1)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'uiATGphLG2
        '
        resources.ApplyResources(Me.uiATGphLG2, "uiATGphLG2")
        Me.uiATGphLG2.Name = "uiATGphLG2"
        Me.uiATGphLG2.ScrollGrace = 0
        Me.uiATGphLG2.ScrollMaxX = 0
        Me.uiATGphLG2.ScrollMaxY = 0
        Me.uiATGphLG2.ScrollMaxY2 = 0
        Me.uiATGphLG2.ScrollMinX = 0
        Me.uiATGphLG2.ScrollMinY = 0
        Me.uiATGphLG2.ScrollMinY2 = 0
        '
        'uiSplitterGain
        '
        resources.ApplyResources(Me.uiSplitterGain, "uiSplitterGain")
        Me.uiSplitterGain.Name = "uiSplitterGain"
        Me.uiSplitterGain.TabStop = False
        '
        'uiATGphLG1
        '
        resources.ApplyResources(Me.uiATGphLG1, "uiATGphLG1")
        Me.uiATGphLG1.Name = "uiATGphLG1"
        Me.uiATGphLG1.ScrollGrace = 0
        Me.uiATGphLG1.ScrollMaxX = 0
        Me.uiATGphLG1.ScrollMaxY = 0
        Me.uiATGphLG1.ScrollMaxY2 = 0
        Me.uiATGphLG1.ScrollMinX = 0
        Me.uiATGphLG1.ScrollMinY = 0
        Me.uiATGphLG1.ScrollMinY2 = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.uiTCVrPanel)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'uiTCVrPanel
        '
        Me.uiTCVrPanel.BackColor = System.Drawing.SystemColors.Control
        Me.uiTCVrPanel.Controls.Add(Me.uiATGphTC2)
        Me.uiTCVrPanel.Controls.Add(Me.SplitterControl1)
        Me.uiTCVrPanel.Controls.Add(Me.uiATGphTC1)
        resources.ApplyResources(Me.uiTCVrPanel, "uiTCVrPanel")
        Me.uiTCVrPanel.Name = "uiTCVrPanel"
        '
        'uiATGphTC2
        '
        resources.ApplyResources(Me.uiATGphTC2, "uiATGphTC2")
        Me.uiATGphTC2.Name = "uiATGphTC2"
        Me.uiATGphTC2.ScrollGrace = 0
        Me.uiATGphTC2.ScrollMaxX = 0
        Me.uiATGphTC2.ScrollMaxY = 0
        Me.uiATGphTC2.ScrollMaxY2 = 0
        Me.uiATGphTC2.ScrollMinX = 0
        Me.uiATGphTC2.ScrollMinY = 0
        Me.uiATGphTC2.ScrollMinY2 = 0
        '
        'SplitterControl1
        '
        resources.ApplyResources(Me.SplitterControl1, "SplitterControl1")
        Me.SplitterControl1.Name = "SplitterControl1"
        Me.SplitterControl1.TabStop = False
        '
        'uiATGphTC1
        '
        resources.ApplyResources(Me.uiATGphTC1, "uiATGphTC1")
        Me.uiATGphTC1.Name = "uiATGphTC1"
        Me.uiATGphTC1.ScrollGrace = 0
        Me.uiATGphTC1.ScrollMaxX = 0
        Me.uiATGphTC1.ScrollMaxY = 0
        Me.uiATGphTC1.ScrollMaxY2 = 0
        Me.uiATGphTC1.ScrollMinX = 0
        Me.uiATGphTC1.ScrollMinY = 0
        Me.uiATGphTC1.ScrollMinY2 = 0
        '
        'uiStatusPanel
        '
        Me.uiStatusPanel.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiStatusPanel.Controls.Add(Me.uiTCPanel)
        Me.uiStatusPanel.Controls.Add(Me.FlowLayoutPanel1)
        Me.uiStatusPanel.Controls.Add(Me.uiStatusProgressBar)
        resources.ApplyResources(Me.uiStatusPanel, "uiStatusPanel")
        Me.uiStatusPanel.Name = "uiStatusPanel"
        '
        'uiTCPanel
        '
        Me.uiTCPanel.Controls.Add(Me.Label26)
        Me.uiTCPanel.Controls.Add(Me.uiSwarmIteration)
        Me.uiTCPanel.Controls.Add(Me.Label27)
        Me.uiTCPanel.Controls.Add(Me.uiSwarmEstIdx)
        resources.ApplyResources(Me.uiTCPanel, "uiTCPanel")
        Me.uiTCPanel.Name = "uiTCPanel"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.White
        Me.Label26.Name = "Label26"
        '
        'uiSwarmIteration
        '
        resources.ApplyResources(Me.uiSwarmIteration, "uiSwarmIteration")
        Me.uiSwarmIteration.ForeColor = System.Drawing.Color.White
        Me.uiSwarmIteration.Name = "uiSwarmIteration"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.White
        Me.Label27.Name = "Label27"
        '
        'uiSwarmEstIdx
        '
        resources.ApplyResources(Me.uiSwarmEstIdx, "uiSwarmEstIdx")
        Me.uiSwarmEstIdx.ForeColor = System.Drawing.Color.White
        Me.uiSwarmEstIdx.Name = "uiSwarmEstIdx"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Label18)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiStatus)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Name = "Label18"
        '
        'uiStatus
        '
        resources.ApplyResources(Me.uiStatus, "uiStatus")
        Me.uiStatus.ForeColor = System.Drawing.Color.White
        Me.uiStatus.Name = "uiStatus"
        '
        'uiStatusProgressBar
        '
        resources.ApplyResources(Me.uiStatusProgressBar, "uiStatusProgressBar")
        Me.uiStatusProgressBar.BackColor = System.Drawing.SystemColors.Control
        Me.uiStatusProgressBar.ForeColor = System.Drawing.Color.DodgerBlue
        Me.uiStatusProgressBar.Name = "uiStatusProgressBar"
        '
        'uiAutoTuneStatus
        '
        resources.ApplyResources(Me.uiAutoTuneStatus, "uiAutoTuneStatus")
        Me.uiAutoTuneStatus.ForeColor = System.Drawing.Color.White
        Me.uiAutoTuneStatus.Name = "uiAutoTuneStatus"
        '
        'tmrClose
        '
        Me.tmrClose.Interval = 3000
        '
        'AutoTuneView
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.mnuMain)
        Me.Name = "AutoTuneView"
        Me.TabText = "Auto Tune"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.BaslerGroupBox2.ResumeLayout(False)
        Me.BaslerGroupBox2.PerformLayout()
        Me.BaslerGroupBox1.ResumeLayout(False)
        Me.BaslerGroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.uiTabAutoTune.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.uiTCVrPanel.ResumeLayout(False)
        Me.uiStatusPanel.ResumeLayout(False)
        Me.uiTCPanel.ResumeLayout(False)
        Me.uiTCPanel.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
    Friend WithEvents uiUpdateGainsButton As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiMSToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiAutoTuneTab1 As System.Windows.Forms.TabPage
    Friend WithEvents uiAutoTuneTab2 As System.Windows.Forms.TabPage
    Friend WithEvents imgAvr As System.Windows.Forms.ImageList
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents uiMnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrDelay As System.Windows.Forms.Timer
    Friend WithEvents uiMnuDiagnostics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuRunDiagnostics As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTestGain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StepResponseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTestSwarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuTestDataFeed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents uiMnuStopSwarm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BaslerGroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents uiResultsTdo As System.Windows.Forms.TextBox
    Friend WithEvents uiConfigGeneratorExciter As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents BaslerGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents uiATResultsKd As System.Windows.Forms.TextBox
    Friend WithEvents uiATResultsKi As System.Windows.Forms.TextBox
    Friend WithEvents uiATResultsKp As System.Windows.Forms.TextBox
    Friend WithEvents uiATResultsKg As System.Windows.Forms.TextBox
    Friend WithEvents uiConfigPowerInputType As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uibtnAutoTune As System.Windows.Forms.Button
    Friend WithEvents uiConfigDesignMethod As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents uiTabAutoTune As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents uiATGphLG2 As ZedGraph.ZedGraphControl
    Friend WithEvents uiSplitterGain As DevExpress.XtraEditors.SplitterControl
    Friend WithEvents uiATGphLG1 As ZedGraph.ZedGraphControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents uiTCVrPanel As System.Windows.Forms.Panel
    Friend WithEvents uiATGphTC1 As ZedGraph.ZedGraphControl
    Friend WithEvents uiStatusPanel As System.Windows.Forms.Panel
    Friend WithEvents uiSwarmEstIdx As System.Windows.Forms.Label
    Friend WithEvents uiSwarmIteration As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents uiStatusProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents uiAutoTuneStatus As System.Windows.Forms.Label
    Friend WithEvents uimnuStopGain As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uimnuResetAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMenuSetStepGains As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuIgnoreClip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewAutoTuneInfoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiMnuSetSwarmIterations As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrClose As System.Windows.Forms.Timer
    Friend WithEvents uiStatus As System.Windows.Forms.Label
    Friend WithEvents ShowVRTimeConstantWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiTCPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiATGphTC2 As ZedGraph.ZedGraphControl
    Friend WithEvents SplitterControl1 As DevExpress.XtraEditors.SplitterControl
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents uiResultsTe As System.Windows.Forms.TextBox
    Public WithEvents uiResultsTeLabel As System.Windows.Forms.Label
    Public WithEvents uiSavePIDSettings As System.Windows.Forms.Button

End Class
