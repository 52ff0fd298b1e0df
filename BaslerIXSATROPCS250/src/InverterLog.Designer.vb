<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InverterLog
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
      Me.components = New System.ComponentModel.Container
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InverterLog))
      Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram
      Dim Series1 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
      Dim PointSeriesLabel1 As DevExpress.XtraCharts.PointSeriesLabel = New DevExpress.XtraCharts.PointSeriesLabel
      Dim LineSeriesView1 As DevExpress.XtraCharts.LineSeriesView = New DevExpress.XtraCharts.LineSeriesView
      Dim Series2 As DevExpress.XtraCharts.Series = New DevExpress.XtraCharts.Series
      Dim SideBySideBarSeriesLabel1 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
      Dim SideBySideBarSeriesLabel2 As DevExpress.XtraCharts.SideBySideBarSeriesLabel = New DevExpress.XtraCharts.SideBySideBarSeriesLabel
      Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
      Me.uiHoverTimer = New System.Windows.Forms.Timer(Me.components)
      Me.uiDisplayTimer = New System.Windows.Forms.Timer(Me.components)
      Me.uiGraphMode = New Basler.IXSATRO.CustomControls.BaslerGroupBox
      Me.uiDaily = New Basler.IXSATRO.CustomControls.BaslerRadioControl
      Me.uiWeekly = New Basler.IXSATRO.CustomControls.BaslerRadioControl
      Me.uiGraphType = New Basler.IXSATRO.CustomControls.BaslerGroupBox
      Me.uiBar = New Basler.IXSATRO.CustomControls.BaslerRadioControl
      Me.uiArea = New Basler.IXSATRO.CustomControls.BaslerRadioControl
      Me.uiLine = New Basler.IXSATRO.CustomControls.BaslerRadioControl
      Me.uiStepLine = New Basler.IXSATRO.CustomControls.BaslerRadioControl
      Me.uiExport = New Basler.IXSATRO.CustomControls.BaslerButton
      Me.uiImport = New Basler.IXSATRO.CustomControls.BaslerButton
      Me.uiRefresh = New Basler.IXSATRO.CustomControls.BaslerButton
      Me.uiGraphPanel = New System.Windows.Forms.Panel
      Me.uiOutputlbl = New System.Windows.Forms.Label
      Me.uiScrollFarRight = New System.Windows.Forms.Button
      Me.uiScrollLeft = New System.Windows.Forms.Button
      Me.uiScrollRight = New System.Windows.Forms.Button
      Me.uiScrollFarLeft = New System.Windows.Forms.Button
      Me.uiChart = New DevExpress.XtraCharts.ChartControl
      Me.uiTabControl = New DevExpress.XtraTab.XtraTabControl
      Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage
      Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage
      Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage
      Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage
      Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage
      Me.XtraTabPage6 = New DevExpress.XtraTab.XtraTabPage
      Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
      Me.uiGraphMode.SuspendLayout()
      Me.uiGraphType.SuspendLayout()
      Me.uiGraphPanel.SuspendLayout()
      CType(Me.uiChart, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Series1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Series2, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.uiTabControl, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.uiTabControl.SuspendLayout()
      Me.TableLayoutPanel1.SuspendLayout()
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
      'uiHoverTimer
      '
      Me.uiHoverTimer.Interval = 350
      '
      'uiDisplayTimer
      '
      Me.uiDisplayTimer.Interval = 150
      '
      'uiGraphMode
      '
      Me.uiGraphMode.Controls.Add(Me.uiDaily)
      Me.uiGraphMode.Controls.Add(Me.uiWeekly)
      Me.uiGraphMode.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiGraphMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.uiGraphMode.Location = New System.Drawing.Point(3, 3)
      Me.uiGraphMode.Name = "uiGraphMode"
      Me.uiGraphMode.Size = New System.Drawing.Size(126, 83)
      Me.uiGraphMode.TabIndex = 44
      Me.uiGraphMode.TabStop = False
      Me.uiGraphMode.Text = "Graph Mode"
      '
      'uiDaily
      '
      Me.uiDaily.AutoSize = True
      Me.uiDaily.Description = ""
      Me.uiDaily.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiDaily.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.uiDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiDaily.Location = New System.Drawing.Point(10, 31)
      Me.uiDaily.Name = "uiDaily"
      Me.uiDaily.Size = New System.Drawing.Size(54, 18)
      Me.uiDaily.TabIndex = 35
      Me.uiDaily.TabStop = True
      Me.uiDaily.Text = "Daily"
      '
      'uiWeekly
      '
      Me.uiWeekly.AutoSize = True
      Me.uiWeekly.Description = ""
      Me.uiWeekly.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiWeekly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.uiWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiWeekly.Location = New System.Drawing.Point(10, 53)
      Me.uiWeekly.Name = "uiWeekly"
      Me.uiWeekly.Size = New System.Drawing.Size(67, 18)
      Me.uiWeekly.TabIndex = 36
      Me.uiWeekly.TabStop = True
      Me.uiWeekly.Text = "Weekly"
      '
      'uiGraphType
      '
      Me.uiGraphType.Controls.Add(Me.uiBar)
      Me.uiGraphType.Controls.Add(Me.uiArea)
      Me.uiGraphType.Controls.Add(Me.uiLine)
      Me.uiGraphType.Controls.Add(Me.uiStepLine)
      Me.uiGraphType.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiGraphType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.uiGraphType.Location = New System.Drawing.Point(3, 92)
      Me.uiGraphType.Name = "uiGraphType"
      Me.uiGraphType.Size = New System.Drawing.Size(126, 128)
      Me.uiGraphType.TabIndex = 43
      Me.uiGraphType.TabStop = False
      Me.uiGraphType.Text = "Graph Type"
      '
      'uiBar
      '
      Me.uiBar.AutoSize = True
      Me.uiBar.Description = ""
      Me.uiBar.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.uiBar.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiBar.Location = New System.Drawing.Point(11, 33)
      Me.uiBar.Name = "uiBar"
      Me.uiBar.Size = New System.Drawing.Size(47, 18)
      Me.uiBar.TabIndex = 34
      Me.uiBar.TabStop = True
      Me.uiBar.Text = "Bar"
      '
      'uiArea
      '
      Me.uiArea.AutoSize = True
      Me.uiArea.Description = ""
      Me.uiArea.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiArea.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.uiArea.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiArea.Location = New System.Drawing.Point(11, 55)
      Me.uiArea.Name = "uiArea"
      Me.uiArea.Size = New System.Drawing.Size(53, 18)
      Me.uiArea.TabIndex = 32
      Me.uiArea.TabStop = True
      Me.uiArea.Text = "Area"
      '
      'uiLine
      '
      Me.uiLine.AutoSize = True
      Me.uiLine.Description = ""
      Me.uiLine.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.uiLine.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiLine.Location = New System.Drawing.Point(11, 77)
      Me.uiLine.Name = "uiLine"
      Me.uiLine.Size = New System.Drawing.Size(51, 18)
      Me.uiLine.TabIndex = 33
      Me.uiLine.TabStop = True
      Me.uiLine.Text = "Line"
      '
      'uiStepLine
      '
      Me.uiStepLine.AutoSize = True
      Me.uiStepLine.Description = ""
      Me.uiStepLine.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiStepLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
      Me.uiStepLine.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiStepLine.Location = New System.Drawing.Point(11, 99)
      Me.uiStepLine.Name = "uiStepLine"
      Me.uiStepLine.Size = New System.Drawing.Size(76, 18)
      Me.uiStepLine.TabIndex = 35
      Me.uiStepLine.TabStop = True
      Me.uiStepLine.Text = "Step Line"
      '
      'uiExport
      '
      Me.uiExport.Enabled = False
      Me.uiExport.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiExport.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiExport.Initialized = False
      Me.uiExport.Location = New System.Drawing.Point(3, 284)
      Me.uiExport.MinimumSize = New System.Drawing.Size(63, 26)
      Me.uiExport.Name = "uiExport"
      Me.uiExport.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
      Me.uiExport.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
      Me.uiExport.PromptOnClick = False
      Me.uiExport.ShowFailureMessage = False
      Me.uiExport.Size = New System.Drawing.Size(92, 23)
      Me.uiExport.TabIndex = 42
      Me.uiExport.Text = "Export"
      '
      'uiImport
      '
      Me.uiImport.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiImport.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiImport.Initialized = False
      Me.uiImport.Location = New System.Drawing.Point(3, 255)
      Me.uiImport.MinimumSize = New System.Drawing.Size(63, 26)
      Me.uiImport.Name = "uiImport"
      Me.uiImport.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
      Me.uiImport.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
      Me.uiImport.PromptOnClick = False
      Me.uiImport.ShowFailureMessage = False
      Me.uiImport.Size = New System.Drawing.Size(92, 23)
      Me.uiImport.TabIndex = 41
      Me.uiImport.Text = "Import"
      '
      'uiRefresh
      '
      Me.uiRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.uiRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
      Me.uiRefresh.Initialized = False
      Me.uiRefresh.Location = New System.Drawing.Point(3, 226)
      Me.uiRefresh.MinimumSize = New System.Drawing.Size(63, 26)
      Me.uiRefresh.Name = "uiRefresh"
      Me.uiRefresh.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
      Me.uiRefresh.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
      Me.uiRefresh.PromptOnClick = False
      Me.uiRefresh.ShowFailureMessage = False
      Me.uiRefresh.Size = New System.Drawing.Size(92, 23)
      Me.uiRefresh.TabIndex = 40
      Me.uiRefresh.Text = "Refresh"
      '
      'uiGraphPanel
      '
      Me.uiGraphPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiGraphPanel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
      Me.uiGraphPanel.Controls.Add(Me.uiOutputlbl)
      Me.uiGraphPanel.Controls.Add(Me.uiScrollFarRight)
      Me.uiGraphPanel.Controls.Add(Me.uiScrollLeft)
      Me.uiGraphPanel.Controls.Add(Me.uiScrollRight)
      Me.uiGraphPanel.Controls.Add(Me.uiScrollFarLeft)
      Me.uiGraphPanel.Controls.Add(Me.uiChart)
      Me.uiGraphPanel.Controls.Add(Me.uiTabControl)
      Me.uiGraphPanel.Location = New System.Drawing.Point(156, 15)
      Me.uiGraphPanel.Name = "uiGraphPanel"
      Me.uiGraphPanel.Size = New System.Drawing.Size(574, 339)
      Me.uiGraphPanel.TabIndex = 45
      Me.uiGraphPanel.Visible = False
      '
      'uiOutputlbl
      '
      Me.uiOutputlbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.uiOutputlbl.AutoSize = True
      Me.uiOutputlbl.BackColor = System.Drawing.Color.White
      Me.uiOutputlbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.uiOutputlbl.Location = New System.Drawing.Point(60, 299)
      Me.uiOutputlbl.Name = "uiOutputlbl"
      Me.uiOutputlbl.Size = New System.Drawing.Size(80, 16)
      Me.uiOutputlbl.TabIndex = 51
      Me.uiOutputlbl.Text = "Daily Output"
      '
      'uiScrollFarRight
      '
      Me.uiScrollFarRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiScrollFarRight.Enabled = False
      Me.uiScrollFarRight.FlatAppearance.BorderSize = 0
      Me.uiScrollFarRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.uiScrollFarRight.Image = My.Resources.Resources.Move_Last
      Me.uiScrollFarRight.Location = New System.Drawing.Point(543, 4)
      Me.uiScrollFarRight.Name = "uiScrollFarRight"
      Me.uiScrollFarRight.Size = New System.Drawing.Size(14, 14)
      Me.uiScrollFarRight.TabIndex = 54
      Me.uiScrollFarRight.UseVisualStyleBackColor = True
      '
      'uiScrollLeft
      '
      Me.uiScrollLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiScrollLeft.Enabled = False
      Me.uiScrollLeft.FlatAppearance.BorderSize = 0
      Me.uiScrollLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.uiScrollLeft.Image = CType(resources.GetObject("uiScrollLeft.Image"), System.Drawing.Image)
      Me.uiScrollLeft.Location = New System.Drawing.Point(518, 4)
      Me.uiScrollLeft.Name = "uiScrollLeft"
      Me.uiScrollLeft.Size = New System.Drawing.Size(14, 14)
      Me.uiScrollLeft.TabIndex = 56
      Me.uiScrollLeft.UseVisualStyleBackColor = True
      '
      'uiScrollRight
      '
      Me.uiScrollRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiScrollRight.FlatAppearance.BorderSize = 0
      Me.uiScrollRight.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.uiScrollRight.Image = CType(resources.GetObject("uiScrollRight.Image"), System.Drawing.Image)
      Me.uiScrollRight.Location = New System.Drawing.Point(530, 4)
      Me.uiScrollRight.Name = "uiScrollRight"
      Me.uiScrollRight.Size = New System.Drawing.Size(14, 14)
      Me.uiScrollRight.TabIndex = 55
      Me.uiScrollRight.UseVisualStyleBackColor = True
      '
      'uiScrollFarLeft
      '
      Me.uiScrollFarLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiScrollFarLeft.FlatAppearance.BorderSize = 0
      Me.uiScrollFarLeft.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.uiScrollFarLeft.Image = My.Resources.Resources.Move_First
      Me.uiScrollFarLeft.Location = New System.Drawing.Point(505, 4)
      Me.uiScrollFarLeft.Name = "uiScrollFarLeft"
      Me.uiScrollFarLeft.Size = New System.Drawing.Size(14, 14)
      Me.uiScrollFarLeft.TabIndex = 57
      Me.uiScrollFarLeft.UseVisualStyleBackColor = True
      '
      'uiChart
      '
      Me.uiChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiChart.BorderOptions.Color = System.Drawing.SystemColors.Control
      Me.uiChart.BorderOptions.Visibility = DevExpress.Utils.DefaultBoolean.False
      Me.uiChart.CacheToMemory = True
      XyDiagram1.AxisX.Label.Angle = 325
      XyDiagram1.AxisX.Label.EnableAntialiasing = DevExpress.Utils.DefaultBoolean.True
      XyDiagram1.AxisX.Label.TextPattern = "{A:d}"
      XyDiagram1.AxisX.Title.Text = ""
      XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
      XyDiagram1.AxisY.Label.TextPattern = "{V:N0} kWh"
      XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
      Me.uiChart.Diagram = XyDiagram1
      Me.uiChart.Legend.Visibility = DevExpress.Utils.DefaultBoolean.False
      Me.uiChart.Location = New System.Drawing.Point(13, 27)
      Me.uiChart.Name = "uiChart"
      Me.uiChart.PaletteName = "Apex"
      Me.uiChart.PaletteRepository.Add("Palette 1", New DevExpress.XtraCharts.Palette("Palette 1", DevExpress.XtraCharts.PaletteScaleMode.Repeat, New DevExpress.XtraCharts.PaletteEntry() {New DevExpress.XtraCharts.PaletteEntry(System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(255, Byte), Integer)))}))
      Me.uiChart.SeriesSelectionMode = DevExpress.XtraCharts.SeriesSelectionMode.Point
      Series1.ArgumentDataMember = "Time"
      Series1.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
      Series1.DataFilters.ClearAndAddRange(New DevExpress.XtraCharts.DataFilter() {New DevExpress.XtraCharts.DataFilter("Time", "System.DateTime", DevExpress.XtraCharts.DataFilterCondition.GreaterThan, New Date(2010, 6, 24, 9, 0, 0, 0)), New DevExpress.XtraCharts.DataFilter("Time", "System.DateTime", DevExpress.XtraCharts.DataFilterCondition.LessThan, New Date(2010, 6, 25, 9, 0, 0, 0))})
      PointSeriesLabel1.LineVisibility = DevExpress.Utils.DefaultBoolean.True
      PointSeriesLabel1.TextPattern = "{V:N0}"
      Series1.Label = PointSeriesLabel1
      Series1.Name = "Series 1"
      Series1.SummaryFunction = "SUM([Value])"
      LineSeriesView1.Color = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
      Series1.View = LineSeriesView1
      Series2.ArgumentDataMember = "Time"
      Series2.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
      Series2.DataFilters.ClearAndAddRange(New DevExpress.XtraCharts.DataFilter() {New DevExpress.XtraCharts.DataFilter("Time", "System.DateTime", DevExpress.XtraCharts.DataFilterCondition.GreaterThan, New Date(2010, 6, 24, 9, 0, 0, 0)), New DevExpress.XtraCharts.DataFilter("Time", "System.DateTime", DevExpress.XtraCharts.DataFilterCondition.LessThan, New Date(2010, 6, 25, 9, 0, 0, 0))})
      SideBySideBarSeriesLabel1.LineVisibility = DevExpress.Utils.DefaultBoolean.True
      SideBySideBarSeriesLabel1.TextPattern = "{V:G}"
      Series2.Label = SideBySideBarSeriesLabel1
      Series2.Name = "Series 2"
      Series2.SummaryFunction = "MAX([Error])"
      Series2.Visible = False
      Me.uiChart.SeriesSerializable = New DevExpress.XtraCharts.Series() {Series1, Series2}
      SideBySideBarSeriesLabel2.LineVisibility = DevExpress.Utils.DefaultBoolean.True
      SideBySideBarSeriesLabel2.TextPattern = "{V:G}"
      Me.uiChart.SeriesTemplate.Label = SideBySideBarSeriesLabel2
      Me.uiChart.SideBySideBarDistanceFixed = 0
      Me.uiChart.Size = New System.Drawing.Size(535, 269)
      Me.uiChart.TabIndex = 53
      ChartTitle1.Text = "Daily Output"
      Me.uiChart.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1})
      '
      'uiTabControl
      '
      Me.uiTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.uiTabControl.Appearance.BackColor = System.Drawing.Color.Transparent
      Me.uiTabControl.Appearance.BackColor2 = System.Drawing.Color.Transparent
      Me.uiTabControl.Appearance.ForeColor = System.Drawing.Color.Transparent
      Me.uiTabControl.Appearance.Options.UseBackColor = True
      Me.uiTabControl.Appearance.Options.UseForeColor = True
      Me.uiTabControl.AppearancePage.Header.BackColor = System.Drawing.Color.Transparent
      Me.uiTabControl.AppearancePage.Header.BackColor2 = System.Drawing.Color.Transparent
      Me.uiTabControl.AppearancePage.Header.ForeColor = System.Drawing.Color.Black
      Me.uiTabControl.AppearancePage.Header.Options.UseBackColor = True
      Me.uiTabControl.AppearancePage.Header.Options.UseForeColor = True
      Me.uiTabControl.AppearancePage.HeaderActive.BackColor = System.Drawing.Color.Transparent
      Me.uiTabControl.AppearancePage.HeaderActive.BackColor2 = System.Drawing.Color.Transparent
      Me.uiTabControl.AppearancePage.HeaderActive.BorderColor = System.Drawing.Color.Black
      Me.uiTabControl.AppearancePage.HeaderActive.ForeColor = System.Drawing.Color.Black
      Me.uiTabControl.AppearancePage.HeaderActive.Options.UseBackColor = True
      Me.uiTabControl.AppearancePage.HeaderActive.Options.UseBorderColor = True
      Me.uiTabControl.AppearancePage.HeaderActive.Options.UseForeColor = True
      Me.uiTabControl.AppearancePage.PageClient.BackColor = System.Drawing.Color.White
      Me.uiTabControl.AppearancePage.PageClient.Options.UseBackColor = True
      Me.uiTabControl.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
      Me.uiTabControl.BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
      Me.uiTabControl.Location = New System.Drawing.Point(8, 2)
      Me.uiTabControl.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Style3D
      Me.uiTabControl.LookAndFeel.UseDefaultLookAndFeel = False
      Me.uiTabControl.Name = "uiTabControl"
      Me.uiTabControl.PaintStyleName = "WindowsXP"
      Me.uiTabControl.SelectedTabPage = Me.XtraTabPage1
      Me.uiTabControl.Size = New System.Drawing.Size(552, 329)
      Me.uiTabControl.TabIndex = 52
      Me.uiTabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage5, Me.XtraTabPage6})
      '
      'XtraTabPage1
      '
      Me.XtraTabPage1.Name = "XtraTabPage1"
      Me.XtraTabPage1.Size = New System.Drawing.Size(544, 301)
      Me.XtraTabPage1.Text = "XtraTabPage1"
      '
      'XtraTabPage2
      '
      Me.XtraTabPage2.Name = "XtraTabPage2"
      Me.XtraTabPage2.Size = New System.Drawing.Size(531, 285)
      Me.XtraTabPage2.Text = "XtraTabPage2"
      '
      'XtraTabPage3
      '
      Me.XtraTabPage3.Name = "XtraTabPage3"
      Me.XtraTabPage3.Size = New System.Drawing.Size(531, 285)
      Me.XtraTabPage3.Text = "XtraTabPage3"
      '
      'XtraTabPage4
      '
      Me.XtraTabPage4.Name = "XtraTabPage4"
      Me.XtraTabPage4.Size = New System.Drawing.Size(531, 285)
      Me.XtraTabPage4.Text = "XtraTabPage4"
      '
      'XtraTabPage5
      '
      Me.XtraTabPage5.Name = "XtraTabPage5"
      Me.XtraTabPage5.Size = New System.Drawing.Size(531, 285)
      Me.XtraTabPage5.Text = "XtraTabPage5"
      '
      'XtraTabPage6
      '
      Me.XtraTabPage6.Name = "XtraTabPage6"
      Me.XtraTabPage6.Size = New System.Drawing.Size(531, 285)
      Me.XtraTabPage6.Text = "XtraTabPage6"
      '
      'TableLayoutPanel1
      '
      Me.TableLayoutPanel1.AutoSize = True
      Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
      Me.TableLayoutPanel1.ColumnCount = 1
      Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
      Me.TableLayoutPanel1.Controls.Add(Me.uiGraphMode, 0, 0)
      Me.TableLayoutPanel1.Controls.Add(Me.uiExport, 0, 4)
      Me.TableLayoutPanel1.Controls.Add(Me.uiGraphType, 0, 1)
      Me.TableLayoutPanel1.Controls.Add(Me.uiImport, 0, 3)
      Me.TableLayoutPanel1.Controls.Add(Me.uiRefresh, 0, 2)
      Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
      Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
      Me.TableLayoutPanel1.RowCount = 5
      Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
      Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
      Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
      Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
      Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
      Me.TableLayoutPanel1.Size = New System.Drawing.Size(132, 310)
      Me.TableLayoutPanel1.TabIndex = 46
      '
      'InverterLog
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
      Me.AutoScrollMinSize = New System.Drawing.Size(718, 360)
      Me.ClientSize = New System.Drawing.Size(721, 355)
      Me.Controls.Add(Me.uiGraphPanel)
      Me.Controls.Add(Me.TableLayoutPanel1)
      Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Name = "InverterLog"
      Me.TabText = "Inverter Log"
      Me.Text = "Inverter Log"
      Me.uiGraphMode.ResumeLayout(False)
      Me.uiGraphMode.PerformLayout()
      Me.uiGraphType.ResumeLayout(False)
      Me.uiGraphType.PerformLayout()
      Me.uiGraphPanel.ResumeLayout(False)
      Me.uiGraphPanel.PerformLayout()
      CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(PointSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(LineSeriesView1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Series1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(SideBySideBarSeriesLabel1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Series2, System.ComponentModel.ISupportInitialize).EndInit()
      CType(SideBySideBarSeriesLabel2, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.uiChart, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.uiTabControl, System.ComponentModel.ISupportInitialize).EndInit()
      Me.uiTabControl.ResumeLayout(False)
      Me.TableLayoutPanel1.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()

    End Sub
    Friend WithEvents uiHoverTimer As System.Windows.Forms.Timer
    Friend WithEvents uiDisplayTimer As System.Windows.Forms.Timer
    Friend WithEvents uiGraphMode As CustomControls.BaslerGroupBox
    Friend WithEvents uiGraphType As CustomControls.BaslerGroupBox
    Friend WithEvents uiBar As CustomControls.BaslerRadioControl
    Friend WithEvents uiStepLine As CustomControls.BaslerRadioControl
    Friend WithEvents uiArea As CustomControls.BaslerRadioControl
    Friend WithEvents uiLine As CustomControls.BaslerRadioControl
    Friend WithEvents uiExport As CustomControls.BaslerButton
    Friend WithEvents uiImport As CustomControls.BaslerButton
    Friend WithEvents uiRefresh As CustomControls.BaslerButton
    Friend WithEvents uiWeekly As CustomControls.BaslerRadioControl
    Friend WithEvents uiDaily As CustomControls.BaslerRadioControl
    Friend WithEvents uiGraphPanel As System.Windows.Forms.Panel
    Friend WithEvents uiScrollFarLeft As System.Windows.Forms.Button
    Friend WithEvents uiScrollLeft As System.Windows.Forms.Button
    Friend WithEvents uiScrollRight As System.Windows.Forms.Button
    Friend WithEvents uiScrollFarRight As System.Windows.Forms.Button
    Friend WithEvents uiOutputlbl As System.Windows.Forms.Label
    Friend WithEvents uiChart As DevExpress.XtraCharts.ChartControl
    Friend WithEvents uiTabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage3 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage4 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage5 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents XtraTabPage6 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
