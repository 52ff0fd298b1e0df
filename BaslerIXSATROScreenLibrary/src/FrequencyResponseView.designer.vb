<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrequencyResponseView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrequencyResponseView))
        Me.uiTopPanel = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiBodePlot = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRTMPlotOption = New Basler.IXSATRO.CustomControls.BaslerCheckBox()
        Me.uiStart = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiExit = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTimerResults = New System.Windows.Forms.Timer(Me.components)
        Me.uiStartFreqResp = New System.Windows.Forms.Timer(Me.components)
        Me.uiClose = New System.Windows.Forms.Timer(Me.components)
        Me.BaslerPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.BaslerPanel3 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiTestFreqGrp = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.BaslerEnhancedPanel2 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiTestFreq = New System.Windows.Forms.TextBox()
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiLoading = New System.Windows.Forms.PictureBox()
        Me.BaslerPanel2 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiModeGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiFRMode = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiTestSignalLocationGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiSignalLocation = New Basler.IXSATRO.CustomControls.BaslerComboBox()
        Me.uiTransferFunctionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiOutputSignal = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiInputSignal = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiAutoOptionsGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTestMagnitudeAuto = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiAutoMinFreq = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiAutoMaxFreq = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiManualOptionsGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiTestMagnitudeManual = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTestDelayManual = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTestFreqManual = New Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel()
        Me.uiFreqRespGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.uiResponseFreq = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiResponsePhase = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiResponseMag = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel()
        Me.uiTopPanel.SuspendLayout()
        Me.BaslerPanel1.SuspendLayout()
        Me.BaslerPanel3.SuspendLayout()
        Me.uiTestFreqGrp.SuspendLayout()
        Me.BaslerEnhancedPanel2.SuspendLayout()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        CType(Me.uiLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BaslerPanel2.SuspendLayout()
        Me.uiModeGroup.SuspendLayout()
        Me.uiTestSignalLocationGroup.SuspendLayout()
        Me.uiTransferFunctionGroup.SuspendLayout()
        Me.uiAutoOptionsGroup.SuspendLayout()
        Me.uiManualOptionsGroup.SuspendLayout()
        Me.uiFreqRespGroup.SuspendLayout()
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
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTopPanel
        '
        resources.ApplyResources(Me.uiTopPanel, "uiTopPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTopPanel, CType(resources.GetObject("uiTopPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTopPanel.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiTopPanel.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.InvisibleWidthAndHeight
        Me.uiTopPanel.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Grid2
        Me.uiTopPanel.ContainerNumberofColumns = 4
        Me.uiTopPanel.Controls.Add(Me.uiBodePlot)
        Me.uiTopPanel.Controls.Add(Me.uiRTMPlotOption)
        Me.uiTopPanel.Controls.Add(Me.uiStart)
        Me.uiTopPanel.Controls.Add(Me.uiExit)
        Me.uiTopPanel.Name = "uiTopPanel"
        Me.uiToolTipController.SetTitle(Me.uiTopPanel, resources.GetString("uiTopPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTopPanel, resources.GetString("uiTopPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTopPanel, CType(resources.GetObject("uiTopPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiBodePlot
        '
        resources.ApplyResources(Me.uiBodePlot, "uiBodePlot")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiBodePlot, CType(resources.GetObject("uiBodePlot.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiBodePlot.ColumnNumber = 2
        Me.uiBodePlot.Initialized = False
        Me.uiBodePlot.Name = "uiBodePlot"
        Me.uiBodePlot.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBodePlot.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBodePlot.PromptOnClick = False
        Me.uiBodePlot.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiBodePlot, resources.GetString("uiBodePlot.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiBodePlot, resources.GetString("uiBodePlot.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiBodePlot, CType(resources.GetObject("uiBodePlot.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiBodePlot.UseVisualStyleBackColor = True
        '
        'uiRTMPlotOption
        '
        resources.ApplyResources(Me.uiRTMPlotOption, "uiRTMPlotOption")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiRTMPlotOption, CType(resources.GetObject("uiRTMPlotOption.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiRTMPlotOption.Checked = True
        Me.uiRTMPlotOption.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uiRTMPlotOption.ColumnNumber = 4
        Me.uiRTMPlotOption.Name = "uiRTMPlotOption"
        Me.uiRTMPlotOption.OldState = False
        Me.uiToolTipController.SetTitle(Me.uiRTMPlotOption, resources.GetString("uiRTMPlotOption.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiRTMPlotOption, resources.GetString("uiRTMPlotOption.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiRTMPlotOption, CType(resources.GetObject("uiRTMPlotOption.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiRTMPlotOption.UseVisualStyleBackColor = True
        '
        'uiStart
        '
        resources.ApplyResources(Me.uiStart, "uiStart")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiStart, CType(resources.GetObject("uiStart.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiStart.Initialized = False
        Me.uiStart.Name = "uiStart"
        Me.uiStart.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiStart.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiStart.PromptOnClick = False
        Me.uiStart.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiStart, resources.GetString("uiStart.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiStart, resources.GetString("uiStart.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiStart, CType(resources.GetObject("uiStart.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiStart.UseVisualStyleBackColor = True
        '
        'uiExit
        '
        resources.ApplyResources(Me.uiExit, "uiExit")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiExit, CType(resources.GetObject("uiExit.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiExit.ColumnNumber = 3
        Me.uiExit.Initialized = False
        Me.uiExit.Name = "uiExit"
        Me.uiExit.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiExit.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiExit.PromptOnClick = False
        Me.uiExit.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiExit, resources.GetString("uiExit.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiExit, resources.GetString("uiExit.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiExit, CType(resources.GetObject("uiExit.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiExit.UseVisualStyleBackColor = True
        '
        'uiTimerResults
        '
        Me.uiTimerResults.Interval = 500
        '
        'uiStartFreqResp
        '
        '
        'uiClose
        '
        Me.uiClose.Interval = 3000
        '
        'BaslerPanel1
        '
        resources.ApplyResources(Me.BaslerPanel1, "BaslerPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerPanel1, CType(resources.GetObject("BaslerPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.BaslerPanel1.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.FlowHorizontal
        Me.BaslerPanel1.ContainerNumberofColumns = 4
        Me.BaslerPanel1.Controls.Add(Me.BaslerPanel3)
        Me.BaslerPanel1.Controls.Add(Me.uiAutoOptionsGroup)
        Me.BaslerPanel1.Controls.Add(Me.uiManualOptionsGroup)
        Me.BaslerPanel1.Controls.Add(Me.uiFreqRespGroup)
        Me.BaslerPanel1.Name = "BaslerPanel1"
        Me.uiToolTipController.SetTitle(Me.BaslerPanel1, resources.GetString("BaslerPanel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerPanel1, resources.GetString("BaslerPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerPanel1, CType(resources.GetObject("BaslerPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerPanel3
        '
        resources.ApplyResources(Me.BaslerPanel3, "BaslerPanel3")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerPanel3, CType(resources.GetObject("BaslerPanel3.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerPanel3.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.InvisibleWidthAndHeight
        Me.BaslerPanel3.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.FlowHorizontal2
        Me.BaslerPanel3.Controls.Add(Me.uiTestFreqGrp)
        Me.BaslerPanel3.Controls.Add(Me.BaslerPanel2)
        Me.BaslerPanel3.Name = "BaslerPanel3"
        Me.uiToolTipController.SetTitle(Me.BaslerPanel3, resources.GetString("BaslerPanel3.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerPanel3, resources.GetString("BaslerPanel3.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerPanel3, CType(resources.GetObject("BaslerPanel3.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiTestFreqGrp
        '
        resources.ApplyResources(Me.uiTestFreqGrp, "uiTestFreqGrp")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestFreqGrp, CType(resources.GetObject("uiTestFreqGrp.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestFreqGrp.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Grid2
        Me.uiTestFreqGrp.ContainerNumberofColumns = 2
        Me.uiTestFreqGrp.Controls.Add(Me.BaslerEnhancedPanel2)
        Me.uiTestFreqGrp.Controls.Add(Me.BaslerEnhancedPanel1)
        Me.uiTestFreqGrp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTestFreqGrp.Name = "uiTestFreqGrp"
        Me.uiTestFreqGrp.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiTestFreqGrp, resources.GetString("uiTestFreqGrp.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestFreqGrp, resources.GetString("uiTestFreqGrp.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestFreqGrp, CType(resources.GetObject("uiTestFreqGrp.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerEnhancedPanel2
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel2, "BaslerEnhancedPanel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerEnhancedPanel2, CType(resources.GetObject("BaslerEnhancedPanel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerEnhancedPanel2.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.InvisibleWidthAndHeight
        Me.BaslerEnhancedPanel2.Controls.Add(Me.Label1)
        Me.BaslerEnhancedPanel2.Controls.Add(Me.uiTestFreq)
        Me.BaslerEnhancedPanel2.Name = "BaslerEnhancedPanel2"
        Me.uiToolTipController.SetTitle(Me.BaslerEnhancedPanel2, resources.GetString("BaslerEnhancedPanel2.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerEnhancedPanel2, resources.GetString("BaslerEnhancedPanel2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerEnhancedPanel2, CType(resources.GetObject("BaslerEnhancedPanel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.uiToolTipController.SetAllowHtmlText(Me.Label1, CType(resources.GetObject("Label1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.Label1.Name = "Label1"
        Me.uiToolTipController.SetTitle(Me.Label1, resources.GetString("Label1.Title"))
        Me.uiToolTipController.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.Label1, CType(resources.GetObject("Label1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiTestFreq
        '
        resources.ApplyResources(Me.uiTestFreq, "uiTestFreq")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestFreq, CType(resources.GetObject("uiTestFreq.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestFreq.BackColor = System.Drawing.Color.Yellow
        Me.uiTestFreq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.uiTestFreq.Name = "uiTestFreq"
        Me.uiTestFreq.ReadOnly = True
        Me.uiTestFreq.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiTestFreq, resources.GetString("uiTestFreq.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestFreq, resources.GetString("uiTestFreq.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestFreq, CType(resources.GetObject("uiTestFreq.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerEnhancedPanel1
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerEnhancedPanel1, CType(resources.GetObject("BaslerEnhancedPanel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerEnhancedPanel1.ColumnNumber = 2
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.InvisibleWidthAndHeight
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiLoading)
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        Me.uiToolTipController.SetTitle(Me.BaslerEnhancedPanel1, resources.GetString("BaslerEnhancedPanel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerEnhancedPanel1, resources.GetString("BaslerEnhancedPanel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerEnhancedPanel1, CType(resources.GetObject("BaslerEnhancedPanel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiLoading
        '
        resources.ApplyResources(Me.uiLoading, "uiLoading")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiLoading, CType(resources.GetObject("uiLoading.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiLoading.Name = "uiLoading"
        Me.uiLoading.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiLoading, resources.GetString("uiLoading.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiLoading, resources.GetString("uiLoading.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiLoading, CType(resources.GetObject("uiLoading.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'BaslerPanel2
        '
        resources.ApplyResources(Me.BaslerPanel2, "BaslerPanel2")
        Me.uiToolTipController.SetAllowHtmlText(Me.BaslerPanel2, CType(resources.GetObject("BaslerPanel2.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.BaslerPanel2.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.InvisibleWidthAndHeight
        Me.BaslerPanel2.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.FlowHorizontal
        Me.BaslerPanel2.ContainerNumberofColumns = 2
        Me.BaslerPanel2.Controls.Add(Me.uiModeGroup)
        Me.BaslerPanel2.Controls.Add(Me.uiTestSignalLocationGroup)
        Me.BaslerPanel2.Controls.Add(Me.uiTransferFunctionGroup)
        Me.BaslerPanel2.Name = "BaslerPanel2"
        Me.uiToolTipController.SetTitle(Me.BaslerPanel2, resources.GetString("BaslerPanel2.Title"))
        Me.uiToolTipController.SetToolTip(Me.BaslerPanel2, resources.GetString("BaslerPanel2.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.BaslerPanel2, CType(resources.GetObject("BaslerPanel2.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiModeGroup
        '
        resources.ApplyResources(Me.uiModeGroup, "uiModeGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiModeGroup, CType(resources.GetObject("uiModeGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiModeGroup.Controls.Add(Me.uiFRMode)
        Me.uiModeGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiModeGroup.Name = "uiModeGroup"
        Me.uiModeGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiModeGroup, resources.GetString("uiModeGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiModeGroup, resources.GetString("uiModeGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiModeGroup, CType(resources.GetObject("uiModeGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiFRMode
        '
        resources.ApplyResources(Me.uiFRMode, "uiFRMode")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiFRMode, CType(resources.GetObject("uiFRMode.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiFRMode.Description = ""
        Me.uiFRMode.DisabledWhileUpdatingDevice = False
        Me.uiFRMode.DisableMouseWheelScrool = True
        Me.uiFRMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiFRMode.Name = "uiFRMode"
        Me.uiFRMode.OldState = 0
        Me.uiFRMode.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiFRMode, resources.GetString("uiFRMode.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiFRMode, resources.GetString("uiFRMode.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiFRMode, CType(resources.GetObject("uiFRMode.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiTestSignalLocationGroup
        '
        resources.ApplyResources(Me.uiTestSignalLocationGroup, "uiTestSignalLocationGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestSignalLocationGroup, CType(resources.GetObject("uiTestSignalLocationGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestSignalLocationGroup.Controls.Add(Me.uiSignalLocation)
        Me.uiTestSignalLocationGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTestSignalLocationGroup.Name = "uiTestSignalLocationGroup"
        Me.uiTestSignalLocationGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiTestSignalLocationGroup, resources.GetString("uiTestSignalLocationGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestSignalLocationGroup, resources.GetString("uiTestSignalLocationGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestSignalLocationGroup, CType(resources.GetObject("uiTestSignalLocationGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiSignalLocation
        '
        resources.ApplyResources(Me.uiSignalLocation, "uiSignalLocation")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSignalLocation, CType(resources.GetObject("uiSignalLocation.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSignalLocation.Description = ""
        Me.uiSignalLocation.DisabledWhileUpdatingDevice = False
        Me.uiSignalLocation.DisableMouseWheelScrool = True
        Me.uiSignalLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.uiSignalLocation.Name = "uiSignalLocation"
        Me.uiSignalLocation.OldState = 0
        Me.uiSignalLocation.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiSignalLocation, resources.GetString("uiSignalLocation.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSignalLocation, resources.GetString("uiSignalLocation.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSignalLocation, CType(resources.GetObject("uiSignalLocation.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiTransferFunctionGroup
        '
        resources.ApplyResources(Me.uiTransferFunctionGroup, "uiTransferFunctionGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTransferFunctionGroup, CType(resources.GetObject("uiTransferFunctionGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTransferFunctionGroup.ColumnNumber = 2
        Me.uiTransferFunctionGroup.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.FlowHorizontal2
        Me.uiTransferFunctionGroup.Controls.Add(Me.uiOutputSignal)
        Me.uiTransferFunctionGroup.Controls.Add(Me.uiInputSignal)
        Me.uiTransferFunctionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTransferFunctionGroup.Name = "uiTransferFunctionGroup"
        Me.uiTransferFunctionGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiTransferFunctionGroup, resources.GetString("uiTransferFunctionGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTransferFunctionGroup, resources.GetString("uiTransferFunctionGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTransferFunctionGroup, CType(resources.GetObject("uiTransferFunctionGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiOutputSignal
        '
        resources.ApplyResources(Me.uiOutputSignal, "uiOutputSignal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiOutputSignal, CType(resources.GetObject("uiOutputSignal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiOutputSignal.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiOutputSignal.ComboBoxMinWidth = 100
        Me.uiOutputSignal.ComboBoxSize = New System.Drawing.Size(245, 21)
        Me.uiOutputSignal.DisabledWhileUpdatingDevice = False
        Me.uiOutputSignal.Name = "uiOutputSignal"
        Me.uiOutputSignal.OldState = 0
        Me.uiOutputSignal.SelectedIndex = -1
        Me.uiOutputSignal.SelectedItem = Nothing
        Me.uiOutputSignal.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiOutputSignal, resources.GetString("uiOutputSignal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiOutputSignal, resources.GetString("uiOutputSignal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiOutputSignal, CType(resources.GetObject("uiOutputSignal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiInputSignal
        '
        resources.ApplyResources(Me.uiInputSignal, "uiInputSignal")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiInputSignal, CType(resources.GetObject("uiInputSignal.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiInputSignal.AutoResize = True
        Me.uiInputSignal.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiInputSignal.ComboBoxMinWidth = 100
        Me.uiInputSignal.ComboBoxSize = New System.Drawing.Size(245, 21)
        Me.uiInputSignal.DisabledWhileUpdatingDevice = False
        Me.uiInputSignal.Name = "uiInputSignal"
        Me.uiInputSignal.OldState = 0
        Me.uiInputSignal.SelectedIndex = -1
        Me.uiInputSignal.SelectedItem = Nothing
        Me.uiInputSignal.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiInputSignal, resources.GetString("uiInputSignal.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiInputSignal, resources.GetString("uiInputSignal.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiInputSignal, CType(resources.GetObject("uiInputSignal.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiAutoOptionsGroup
        '
        resources.ApplyResources(Me.uiAutoOptionsGroup, "uiAutoOptionsGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiAutoOptionsGroup, CType(resources.GetObject("uiAutoOptionsGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiAutoOptionsGroup.ColumnNumber = 2
        Me.uiAutoOptionsGroup.Controls.Add(Me.uiTestMagnitudeAuto)
        Me.uiAutoOptionsGroup.Controls.Add(Me.uiAutoMinFreq)
        Me.uiAutoOptionsGroup.Controls.Add(Me.uiAutoMaxFreq)
        Me.uiAutoOptionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiAutoOptionsGroup.Name = "uiAutoOptionsGroup"
        Me.uiAutoOptionsGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiAutoOptionsGroup, resources.GetString("uiAutoOptionsGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiAutoOptionsGroup, resources.GetString("uiAutoOptionsGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiAutoOptionsGroup, CType(resources.GetObject("uiAutoOptionsGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiTestMagnitudeAuto
        '
        resources.ApplyResources(Me.uiTestMagnitudeAuto, "uiTestMagnitudeAuto")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestMagnitudeAuto, CType(resources.GetObject("uiTestMagnitudeAuto.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestMagnitudeAuto.AlternateUnitFormat = Nothing
        Me.uiTestMagnitudeAuto.DeviceData = Nothing
        Me.uiTestMagnitudeAuto.DeviceFormat = Nothing
        Me.uiTestMagnitudeAuto.DeviceNumIncrement = Nothing
        Me.uiTestMagnitudeAuto.DeviceNumMax = Nothing
        Me.uiTestMagnitudeAuto.DeviceNumMin = Nothing
        Me.uiTestMagnitudeAuto.DeviceNumZeroAllowed = False
        Me.uiTestMagnitudeAuto.HideUnit = False
        Me.uiTestMagnitudeAuto.IgnoreDeviceAndSettingsRead = False
        Me.uiTestMagnitudeAuto.IsValidObject = False
        Me.uiTestMagnitudeAuto.Name = "uiTestMagnitudeAuto"
        Me.uiTestMagnitudeAuto.SpecialAltDisplayUnit = Nothing
        Me.uiTestMagnitudeAuto.SpecialDisplayUnit = Nothing
        Me.uiTestMagnitudeAuto.TextBoxReadOnly = False
        Me.uiTestMagnitudeAuto.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTestMagnitudeAuto.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiToolTipController.SetTitle(Me.uiTestMagnitudeAuto, resources.GetString("uiTestMagnitudeAuto.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestMagnitudeAuto, resources.GetString("uiTestMagnitudeAuto.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestMagnitudeAuto, CType(resources.GetObject("uiTestMagnitudeAuto.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTestMagnitudeAuto.Unit = Nothing
        Me.uiTestMagnitudeAuto.UnitFormat = Nothing
        Me.uiTestMagnitudeAuto.UseSpecialDisplayUnit = False
        '
        'uiAutoMinFreq
        '
        resources.ApplyResources(Me.uiAutoMinFreq, "uiAutoMinFreq")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiAutoMinFreq, CType(resources.GetObject("uiAutoMinFreq.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiAutoMinFreq.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAutoMinFreq.ComboBoxMinWidth = 100
        Me.uiAutoMinFreq.ComboBoxSize = New System.Drawing.Size(108, 21)
        Me.uiAutoMinFreq.DisabledWhileUpdatingDevice = False
        Me.uiAutoMinFreq.Name = "uiAutoMinFreq"
        Me.uiAutoMinFreq.OldState = 0
        Me.uiAutoMinFreq.SelectedIndex = -1
        Me.uiAutoMinFreq.SelectedItem = Nothing
        Me.uiAutoMinFreq.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiAutoMinFreq, resources.GetString("uiAutoMinFreq.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiAutoMinFreq, resources.GetString("uiAutoMinFreq.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiAutoMinFreq, CType(resources.GetObject("uiAutoMinFreq.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiAutoMaxFreq
        '
        resources.ApplyResources(Me.uiAutoMaxFreq, "uiAutoMaxFreq")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiAutoMaxFreq, CType(resources.GetObject("uiAutoMaxFreq.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiAutoMaxFreq.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiAutoMaxFreq.ComboBoxMinWidth = 100
        Me.uiAutoMaxFreq.ComboBoxSize = New System.Drawing.Size(108, 21)
        Me.uiAutoMaxFreq.DisabledWhileUpdatingDevice = False
        Me.uiAutoMaxFreq.Name = "uiAutoMaxFreq"
        Me.uiAutoMaxFreq.OldState = 0
        Me.uiAutoMaxFreq.SelectedIndex = -1
        Me.uiAutoMaxFreq.SelectedItem = Nothing
        Me.uiAutoMaxFreq.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiAutoMaxFreq, resources.GetString("uiAutoMaxFreq.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiAutoMaxFreq, resources.GetString("uiAutoMaxFreq.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiAutoMaxFreq, CType(resources.GetObject("uiAutoMaxFreq.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiManualOptionsGroup
        '
        resources.ApplyResources(Me.uiManualOptionsGroup, "uiManualOptionsGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiManualOptionsGroup, CType(resources.GetObject("uiManualOptionsGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiManualOptionsGroup.ColumnNumber = 2
        Me.uiManualOptionsGroup.Controls.Add(Me.uiTestMagnitudeManual)
        Me.uiManualOptionsGroup.Controls.Add(Me.uiTestDelayManual)
        Me.uiManualOptionsGroup.Controls.Add(Me.uiTestFreqManual)
        Me.uiManualOptionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiManualOptionsGroup.Name = "uiManualOptionsGroup"
        Me.uiManualOptionsGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiManualOptionsGroup, resources.GetString("uiManualOptionsGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiManualOptionsGroup, resources.GetString("uiManualOptionsGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiManualOptionsGroup, CType(resources.GetObject("uiManualOptionsGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiTestMagnitudeManual
        '
        resources.ApplyResources(Me.uiTestMagnitudeManual, "uiTestMagnitudeManual")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestMagnitudeManual, CType(resources.GetObject("uiTestMagnitudeManual.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestMagnitudeManual.AlternateUnitFormat = Nothing
        Me.uiTestMagnitudeManual.DeviceData = Nothing
        Me.uiTestMagnitudeManual.DeviceFormat = Nothing
        Me.uiTestMagnitudeManual.DeviceNumIncrement = Nothing
        Me.uiTestMagnitudeManual.DeviceNumMax = Nothing
        Me.uiTestMagnitudeManual.DeviceNumMin = Nothing
        Me.uiTestMagnitudeManual.DeviceNumZeroAllowed = False
        Me.uiTestMagnitudeManual.HideUnit = False
        Me.uiTestMagnitudeManual.IgnoreDeviceAndSettingsRead = False
        Me.uiTestMagnitudeManual.IsValidObject = False
        Me.uiTestMagnitudeManual.Name = "uiTestMagnitudeManual"
        Me.uiTestMagnitudeManual.SpecialAltDisplayUnit = Nothing
        Me.uiTestMagnitudeManual.SpecialDisplayUnit = Nothing
        Me.uiTestMagnitudeManual.TextBoxReadOnly = False
        Me.uiTestMagnitudeManual.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTestMagnitudeManual.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiToolTipController.SetTitle(Me.uiTestMagnitudeManual, resources.GetString("uiTestMagnitudeManual.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestMagnitudeManual, resources.GetString("uiTestMagnitudeManual.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestMagnitudeManual, CType(resources.GetObject("uiTestMagnitudeManual.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTestMagnitudeManual.Unit = Nothing
        Me.uiTestMagnitudeManual.UnitFormat = Nothing
        Me.uiTestMagnitudeManual.UseSpecialDisplayUnit = False
        '
        'uiTestDelayManual
        '
        resources.ApplyResources(Me.uiTestDelayManual, "uiTestDelayManual")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestDelayManual, CType(resources.GetObject("uiTestDelayManual.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestDelayManual.AlternateUnitFormat = Nothing
        Me.uiTestDelayManual.DeviceData = Nothing
        Me.uiTestDelayManual.DeviceFormat = Nothing
        Me.uiTestDelayManual.DeviceNumIncrement = Nothing
        Me.uiTestDelayManual.DeviceNumMax = Nothing
        Me.uiTestDelayManual.DeviceNumMin = Nothing
        Me.uiTestDelayManual.DeviceNumZeroAllowed = False
        Me.uiTestDelayManual.HideUnit = False
        Me.uiTestDelayManual.IgnoreDeviceAndSettingsRead = False
        Me.uiTestDelayManual.IsValidObject = False
        Me.uiTestDelayManual.Name = "uiTestDelayManual"
        Me.uiTestDelayManual.SpecialAltDisplayUnit = Nothing
        Me.uiTestDelayManual.SpecialDisplayUnit = Nothing
        Me.uiTestDelayManual.TextBoxReadOnly = False
        Me.uiTestDelayManual.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiTestDelayManual.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiToolTipController.SetTitle(Me.uiTestDelayManual, resources.GetString("uiTestDelayManual.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestDelayManual, resources.GetString("uiTestDelayManual.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestDelayManual, CType(resources.GetObject("uiTestDelayManual.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTestDelayManual.Unit = Nothing
        Me.uiTestDelayManual.UnitFormat = Nothing
        Me.uiTestDelayManual.UseSpecialDisplayUnit = False
        '
        'uiTestFreqManual
        '
        resources.ApplyResources(Me.uiTestFreqManual, "uiTestFreqManual")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTestFreqManual, CType(resources.GetObject("uiTestFreqManual.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTestFreqManual.ComboBackColor = System.Drawing.SystemColors.Window
        Me.uiTestFreqManual.ComboBoxMinWidth = 100
        Me.uiTestFreqManual.ComboBoxSize = New System.Drawing.Size(108, 21)
        Me.uiTestFreqManual.DisabledWhileUpdatingDevice = False
        Me.uiTestFreqManual.Name = "uiTestFreqManual"
        Me.uiTestFreqManual.OldState = 0
        Me.uiTestFreqManual.SelectedIndex = -1
        Me.uiTestFreqManual.SelectedItem = Nothing
        Me.uiTestFreqManual.Tag1 = Nothing
        Me.uiToolTipController.SetTitle(Me.uiTestFreqManual, resources.GetString("uiTestFreqManual.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTestFreqManual, resources.GetString("uiTestFreqManual.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTestFreqManual, CType(resources.GetObject("uiTestFreqManual.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiFreqRespGroup
        '
        resources.ApplyResources(Me.uiFreqRespGroup, "uiFreqRespGroup")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiFreqRespGroup, CType(resources.GetObject("uiFreqRespGroup.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiFreqRespGroup.ColumnNumber = 3
        Me.uiFreqRespGroup.Controls.Add(Me.uiResponseFreq)
        Me.uiFreqRespGroup.Controls.Add(Me.uiResponsePhase)
        Me.uiFreqRespGroup.Controls.Add(Me.uiResponseMag)
        Me.uiFreqRespGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiFreqRespGroup.Name = "uiFreqRespGroup"
        Me.uiFreqRespGroup.TabStop = False
        Me.uiToolTipController.SetTitle(Me.uiFreqRespGroup, resources.GetString("uiFreqRespGroup.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiFreqRespGroup, resources.GetString("uiFreqRespGroup.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiFreqRespGroup, CType(resources.GetObject("uiFreqRespGroup.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiResponseFreq
        '
        resources.ApplyResources(Me.uiResponseFreq, "uiResponseFreq")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiResponseFreq, CType(resources.GetObject("uiResponseFreq.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiResponseFreq.AlternateUnitFormat = Nothing
        Me.uiResponseFreq.DeviceData = Nothing
        Me.uiResponseFreq.DeviceFormat = Nothing
        Me.uiResponseFreq.DeviceNumIncrement = Nothing
        Me.uiResponseFreq.DeviceNumMax = Nothing
        Me.uiResponseFreq.DeviceNumMin = Nothing
        Me.uiResponseFreq.DeviceNumZeroAllowed = False
        Me.uiResponseFreq.HideUnit = False
        Me.uiResponseFreq.IgnoreDeviceAndSettingsRead = False
        Me.uiResponseFreq.IsValidObject = False
        Me.uiResponseFreq.Name = "uiResponseFreq"
        Me.uiResponseFreq.SpecialAltDisplayUnit = Nothing
        Me.uiResponseFreq.SpecialDisplayUnit = Nothing
        Me.uiResponseFreq.TabStop = False
        Me.uiResponseFreq.TextBoxReadOnly = True
        Me.uiResponseFreq.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiResponseFreq.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiToolTipController.SetTitle(Me.uiResponseFreq, resources.GetString("uiResponseFreq.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiResponseFreq, resources.GetString("uiResponseFreq.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiResponseFreq, CType(resources.GetObject("uiResponseFreq.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiResponseFreq.Unit = Nothing
        Me.uiResponseFreq.UnitFormat = Nothing
        Me.uiResponseFreq.UseSpecialDisplayUnit = False
        '
        'uiResponsePhase
        '
        resources.ApplyResources(Me.uiResponsePhase, "uiResponsePhase")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiResponsePhase, CType(resources.GetObject("uiResponsePhase.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiResponsePhase.AlternateUnitFormat = Nothing
        Me.uiResponsePhase.DeviceData = Nothing
        Me.uiResponsePhase.DeviceFormat = Nothing
        Me.uiResponsePhase.DeviceNumIncrement = Nothing
        Me.uiResponsePhase.DeviceNumMax = Nothing
        Me.uiResponsePhase.DeviceNumMin = Nothing
        Me.uiResponsePhase.DeviceNumZeroAllowed = False
        Me.uiResponsePhase.HideUnit = False
        Me.uiResponsePhase.IgnoreDeviceAndSettingsRead = False
        Me.uiResponsePhase.IsValidObject = False
        Me.uiResponsePhase.Name = "uiResponsePhase"
        Me.uiResponsePhase.SpecialAltDisplayUnit = Nothing
        Me.uiResponsePhase.SpecialDisplayUnit = Nothing
        Me.uiResponsePhase.TabStop = False
        Me.uiResponsePhase.TextBoxReadOnly = True
        Me.uiResponsePhase.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiResponsePhase.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiToolTipController.SetTitle(Me.uiResponsePhase, resources.GetString("uiResponsePhase.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiResponsePhase, resources.GetString("uiResponsePhase.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiResponsePhase, CType(resources.GetObject("uiResponsePhase.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiResponsePhase.Unit = Nothing
        Me.uiResponsePhase.UnitFormat = Nothing
        Me.uiResponsePhase.UseSpecialDisplayUnit = False
        '
        'uiResponseMag
        '
        resources.ApplyResources(Me.uiResponseMag, "uiResponseMag")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiResponseMag, CType(resources.GetObject("uiResponseMag.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiResponseMag.AlternateUnitFormat = Nothing
        Me.uiResponseMag.DeviceData = Nothing
        Me.uiResponseMag.DeviceFormat = Nothing
        Me.uiResponseMag.DeviceNumIncrement = Nothing
        Me.uiResponseMag.DeviceNumMax = Nothing
        Me.uiResponseMag.DeviceNumMin = Nothing
        Me.uiResponseMag.DeviceNumZeroAllowed = False
        Me.uiResponseMag.HideUnit = False
        Me.uiResponseMag.IgnoreDeviceAndSettingsRead = False
        Me.uiResponseMag.IsValidObject = False
        Me.uiResponseMag.Name = "uiResponseMag"
        Me.uiResponseMag.SpecialAltDisplayUnit = Nothing
        Me.uiResponseMag.SpecialDisplayUnit = Nothing
        Me.uiResponseMag.TabStop = False
        Me.uiResponseMag.TextBoxReadOnly = True
        Me.uiResponseMag.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiResponseMag.TextBoxSize = New System.Drawing.Size(90, 22)
        Me.uiToolTipController.SetTitle(Me.uiResponseMag, resources.GetString("uiResponseMag.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiResponseMag, resources.GetString("uiResponseMag.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiResponseMag, CType(resources.GetObject("uiResponseMag.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiResponseMag.Unit = Nothing
        Me.uiResponseMag.UnitFormat = Nothing
        Me.uiResponseMag.UseSpecialDisplayUnit = False
        '
        'FrequencyResponseView
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.BaslerPanel1)
        Me.Controls.Add(Me.uiTopPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrequencyResponseView"
        Me.TabText = "Анализ частотного отклика"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTopPanel.ResumeLayout(False)
        Me.uiTopPanel.PerformLayout()
        Me.BaslerPanel1.ResumeLayout(False)
        Me.BaslerPanel1.PerformLayout()
        Me.BaslerPanel3.ResumeLayout(False)
        Me.BaslerPanel3.PerformLayout()
        Me.uiTestFreqGrp.ResumeLayout(False)
        Me.BaslerEnhancedPanel2.ResumeLayout(False)
        Me.BaslerEnhancedPanel2.PerformLayout()
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        CType(Me.uiLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BaslerPanel2.ResumeLayout(False)
        Me.BaslerPanel2.PerformLayout()
        Me.uiModeGroup.ResumeLayout(False)
        Me.uiTestSignalLocationGroup.ResumeLayout(False)
        Me.uiTransferFunctionGroup.ResumeLayout(False)
        Me.uiTransferFunctionGroup.PerformLayout()
        Me.uiAutoOptionsGroup.ResumeLayout(False)
        Me.uiManualOptionsGroup.ResumeLayout(False)
        Me.uiManualOptionsGroup.PerformLayout()
        Me.uiFreqRespGroup.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiBodePlot As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRTMPlotOption As Basler.IXSATRO.CustomControls.BaslerCheckBox
    Friend WithEvents uiStart As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiExit As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTimerResults As System.Windows.Forms.Timer
    Friend WithEvents uiStartFreqResp As System.Windows.Forms.Timer
    Friend WithEvents uiClose As System.Windows.Forms.Timer
    Friend WithEvents uiTopPanel As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiAutoOptionsGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTestMagnitudeAuto As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiAutoMinFreq As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiAutoMaxFreq As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiManualOptionsGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiTestMagnitudeManual As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTestDelayManual As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiTestFreqManual As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiFreqRespGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiResponseFreq As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiResponsePhase As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiResponseMag As Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents BaslerPanel3 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiTestFreqGrp As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents BaslerEnhancedPanel2 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents uiTestFreq As System.Windows.Forms.TextBox
    Friend WithEvents BaslerEnhancedPanel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiLoading As System.Windows.Forms.PictureBox
    Friend WithEvents BaslerPanel2 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiModeGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiFRMode As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiTestSignalLocationGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiSignalLocation As Basler.IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents uiTransferFunctionGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiOutputSignal As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
    Friend WithEvents uiInputSignal As Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel
End Class
