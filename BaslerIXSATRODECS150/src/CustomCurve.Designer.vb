<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomCurve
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
    Friend WithEvents CurveDataTable As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Public WithEvents CurveDataSet As System.Data.DataSet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomCurve))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CurveDataTable = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.CurveDataSet = New System.Data.DataSet
        Me.BaslerEnhancedPanel4 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.BaslerEnhancedPanel3 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiZedGraphControl = New ZedGraph.ZedGraphControl
        Me.BaslerEnhancedPanel1 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiInstructions = New System.Windows.Forms.Label
        Me.uiMsgLabel = New System.Windows.Forms.Label
        Me.BaslerEnhancedPanel2 = New Basler.IXSATRO.CustomControls.BaslerPanel
        Me.uiPrintCurve = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiSaveCurve = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiPaste = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCopy = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiInternalCurveGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiKVar = New Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel
        Me.uiCustomCurveGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiDataGrid = New Basler.IXSATRO.CustomControls.BaslerDataGrid
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.uiSortPoints = New Basler.IXSATRO.CustomControls.BaslerButton
        Me.uiCurveSelectionGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiCurveSelection = New Basler.IXSATRO.CustomControls.BaslerComboBox
        CType(Me.CurveDataTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurveDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BaslerEnhancedPanel4.SuspendLayout()
        Me.BaslerEnhancedPanel3.SuspendLayout()
        Me.BaslerEnhancedPanel1.SuspendLayout()
        Me.BaslerEnhancedPanel2.SuspendLayout()
        Me.uiInternalCurveGroup.SuspendLayout()
        Me.uiCustomCurveGroup.SuspendLayout()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiCurveSelectionGroup.SuspendLayout()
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
        'CurveDataTable
        '
        Me.CurveDataTable.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3})
        Me.CurveDataTable.TableName = "Table1"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Pt."
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "xPU"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Time (Sec)"
        '
        'CurveDataSet
        '
        Me.CurveDataSet.DataSetName = "NewDataSet"
        Me.CurveDataSet.Locale = New System.Globalization.CultureInfo("en-US")
        Me.CurveDataSet.Tables.AddRange(New System.Data.DataTable() {Me.CurveDataTable})
        '
        'BaslerEnhancedPanel4
        '
        Me.BaslerEnhancedPanel4.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.DefaultSettingIsIgnoreControlSize
        Me.BaslerEnhancedPanel4.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel4.Controls.Add(Me.BaslerEnhancedPanel3)
        Me.BaslerEnhancedPanel4.Controls.Add(Me.BaslerEnhancedPanel1)
        resources.ApplyResources(Me.BaslerEnhancedPanel4, "BaslerEnhancedPanel4")
        Me.BaslerEnhancedPanel4.Name = "BaslerEnhancedPanel4"
        '
        'BaslerEnhancedPanel3
        '
        Me.BaslerEnhancedPanel3.ColumnNumber = 2
        Me.BaslerEnhancedPanel3.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.DefaultSettingIsIgnoreControlSize
        Me.BaslerEnhancedPanel3.Controls.Add(Me.uiZedGraphControl)
        resources.ApplyResources(Me.BaslerEnhancedPanel3, "BaslerEnhancedPanel3")
        Me.BaslerEnhancedPanel3.Name = "BaslerEnhancedPanel3"
        '
        'uiZedGraphControl
        '
        Me.uiZedGraphControl.IsEnableHPan = False
        Me.uiZedGraphControl.IsEnableHZoom = False
        Me.uiZedGraphControl.IsEnableVPan = False
        Me.uiZedGraphControl.IsEnableVZoom = False
        Me.uiZedGraphControl.IsShowContextMenu = False
        Me.uiZedGraphControl.IsShowPointValues = True
        resources.ApplyResources(Me.uiZedGraphControl, "uiZedGraphControl")
        Me.uiZedGraphControl.Name = "uiZedGraphControl"
        Me.uiZedGraphControl.PanButtons = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.PanButtons2 = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.ScrollGrace = 0
        Me.uiZedGraphControl.ScrollMaxX = 0
        Me.uiZedGraphControl.ScrollMaxY = 0
        Me.uiZedGraphControl.ScrollMaxY2 = 0
        Me.uiZedGraphControl.ScrollMinX = 0
        Me.uiZedGraphControl.ScrollMinY = 0
        Me.uiZedGraphControl.ScrollMinY2 = 0
        Me.uiZedGraphControl.ZoomButtons = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.ZoomStepFraction = 0
        '
        'BaslerEnhancedPanel1
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel1, "BaslerEnhancedPanel1")
        Me.BaslerEnhancedPanel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.None
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiInstructions)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiMsgLabel)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.BaslerEnhancedPanel2)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiInternalCurveGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiCustomCurveGroup)
        Me.BaslerEnhancedPanel1.Controls.Add(Me.uiCurveSelectionGroup)
        Me.BaslerEnhancedPanel1.Name = "BaslerEnhancedPanel1"
        '
        'uiInstructions
        '
        resources.ApplyResources(Me.uiInstructions, "uiInstructions")
        Me.uiInstructions.Name = "uiInstructions"
        '
        'uiMsgLabel
        '
        Me.uiMsgLabel.BackColor = System.Drawing.Color.Yellow
        Me.uiMsgLabel.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.uiMsgLabel, "uiMsgLabel")
        Me.uiMsgLabel.Name = "uiMsgLabel"
        '
        'BaslerEnhancedPanel2
        '
        resources.ApplyResources(Me.BaslerEnhancedPanel2, "BaslerEnhancedPanel2")
        Me.BaslerEnhancedPanel2.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.DefaultSettingIsIgnoreControlSize
        Me.BaslerEnhancedPanel2.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.LayoutTopRightAligned
        Me.BaslerEnhancedPanel2.ContainerNumberofColumns = 2
        Me.BaslerEnhancedPanel2.Controls.Add(Me.uiPrintCurve)
        Me.BaslerEnhancedPanel2.Controls.Add(Me.uiSaveCurve)
        Me.BaslerEnhancedPanel2.Controls.Add(Me.uiPaste)
        Me.BaslerEnhancedPanel2.Controls.Add(Me.uiCopy)
        Me.BaslerEnhancedPanel2.Name = "BaslerEnhancedPanel2"
        '
        'uiPrintCurve
        '
        Me.uiPrintCurve.ColumnNumber = 2
        resources.ApplyResources(Me.uiPrintCurve, "uiPrintCurve")
        Me.uiPrintCurve.Initialized = False
        Me.uiPrintCurve.Name = "uiPrintCurve"
        Me.uiPrintCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrintCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrintCurve.PromptOnClick = False
        Me.uiPrintCurve.ShowFailureMessage = False
        '
        'uiSaveCurve
        '
        resources.ApplyResources(Me.uiSaveCurve, "uiSaveCurve")
        Me.uiSaveCurve.Initialized = False
        Me.uiSaveCurve.Name = "uiSaveCurve"
        Me.uiSaveCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveCurve.PromptOnClick = False
        Me.uiSaveCurve.ShowFailureMessage = False
        Me.uiSaveCurve.UseVisualStyleBackColor = True
        '
        'uiPaste
        '
        Me.uiPaste.ColumnNumber = 2
        resources.ApplyResources(Me.uiPaste, "uiPaste")
        Me.uiPaste.Initialized = False
        Me.uiPaste.Name = "uiPaste"
        Me.uiPaste.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPaste.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPaste.PromptOnClick = False
        Me.uiPaste.ShowFailureMessage = False
        '
        'uiCopy
        '
        resources.ApplyResources(Me.uiCopy, "uiCopy")
        Me.uiCopy.Initialized = False
        Me.uiCopy.Name = "uiCopy"
        Me.uiCopy.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCopy.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCopy.PromptOnClick = False
        Me.uiCopy.ShowFailureMessage = False
        '
        'uiInternalCurveGroup
        '
        Me.uiInternalCurveGroup.Controls.Add(Me.uiKVar)
        Me.uiInternalCurveGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiInternalCurveGroup, "uiInternalCurveGroup")
        Me.uiInternalCurveGroup.Name = "uiInternalCurveGroup"
        Me.uiInternalCurveGroup.TabStop = False
        '
        'uiKVar
        '
        Me.uiKVar.AlternateUnitFormat = Nothing
        resources.ApplyResources(Me.uiKVar, "uiKVar")
        Me.uiKVar.DeviceData = Nothing
        Me.uiKVar.DeviceFormat = Nothing
        Me.uiKVar.DeviceNumIncrement = Nothing
        Me.uiKVar.DeviceNumMax = Nothing
        Me.uiKVar.DeviceNumMin = Nothing
        Me.uiKVar.DeviceNumZeroAllowed = False
        Me.uiKVar.HideUnit = False
        Me.uiKVar.IgnoreDeviceAndSettingsRead = False
        Me.uiKVar.IsValidObject = False
        Me.uiKVar.Name = "uiKVar"
        Me.uiKVar.SpecialAltDisplayUnit = Nothing
        Me.uiKVar.SpecialDisplayUnit = Nothing
        Me.uiKVar.TextBoxReadOnly = False
        Me.uiKVar.TextBoxReadOnlyColor = System.Drawing.SystemColors.Control
        Me.uiKVar.TextBoxSize = New System.Drawing.Size(100, 22)
        Me.uiKVar.Unit = ""
        Me.uiKVar.UnitFormat = Nothing
        Me.uiKVar.UseBaseDeviceUnitsOnly = False
        Me.uiKVar.UseSpecialDisplayUnit = False
        '
        'uiCustomCurveGroup
        '
        resources.ApplyResources(Me.uiCustomCurveGroup, "uiCustomCurveGroup")
        Me.uiCustomCurveGroup.Controls.Add(Me.uiDataGrid)
        Me.uiCustomCurveGroup.Controls.Add(Me.uiSortPoints)
        Me.uiCustomCurveGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCustomCurveGroup.Name = "uiCustomCurveGroup"
        Me.uiCustomCurveGroup.TabStop = False
        '
        'uiDataGrid
        '
        Me.uiDataGrid.AllowSorting = False
        Me.uiDataGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.uiDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.uiDataGrid, "uiDataGrid")
        Me.uiDataGrid.AutoGenerateColumns = False
        Me.uiDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uiDataGrid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uiDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.uiDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uiDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.uiDataGrid.DataChangeInProcess = False
        Me.uiDataGrid.DataSource = Me.CurveDataTable
        Me.uiDataGrid.EnableHeadersVisualStyles = False
        Me.uiDataGrid.GridColor = System.Drawing.Color.Black
        Me.uiDataGrid.MultiSelect = False
        Me.uiDataGrid.Name = "uiDataGrid"
        Me.uiDataGrid.PreviousCell = Nothing
        Me.uiDataGrid.PreviousRowIndex = 0
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uiDataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.uiDataGrid.RowHeadersVisible = False
        Me.uiDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.uiDataGrid.StandardTab = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "Pt."
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "xPU"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn2, "DataGridViewTextBoxColumn2")
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "Time (Sec)"
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'uiSortPoints
        '
        Me.uiSortPoints.ColumnAlignment = Basler.IXSATRO.CustomControls.ColumnControlAlignment.Right
        resources.ApplyResources(Me.uiSortPoints, "uiSortPoints")
        Me.uiSortPoints.Initialized = False
        Me.uiSortPoints.Name = "uiSortPoints"
        Me.uiSortPoints.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSortPoints.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSortPoints.PromptOnClick = False
        Me.uiSortPoints.ShowFailureMessage = False
        '
        'uiCurveSelectionGroup
        '
        resources.ApplyResources(Me.uiCurveSelectionGroup, "uiCurveSelectionGroup")
        Me.uiCurveSelectionGroup.Controls.Add(Me.uiCurveSelection)
        Me.uiCurveSelectionGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiCurveSelectionGroup.Name = "uiCurveSelectionGroup"
        Me.uiCurveSelectionGroup.TabStop = False
        '
        'uiCurveSelection
        '
        Me.uiCurveSelection.AutoResize = True
        Me.uiCurveSelection.Description = ""
        Me.uiCurveSelection.DisabledWhileUpdatingDevice = False
        Me.uiCurveSelection.DisableMouseWheelScrool = True
        Me.uiCurveSelection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.uiCurveSelection, "uiCurveSelection")
        Me.uiCurveSelection.Name = "uiCurveSelection"
        Me.uiCurveSelection.OldState = 0
        Me.uiCurveSelection.Tag1 = Nothing
        '
        'CustomCurve
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerEnhancedPanel4)
        Me.Name = "CustomCurve"
        Me.TabText = ""
        CType(Me.CurveDataTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurveDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BaslerEnhancedPanel4.ResumeLayout(False)
        Me.BaslerEnhancedPanel4.PerformLayout()
        Me.BaslerEnhancedPanel3.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.ResumeLayout(False)
        Me.BaslerEnhancedPanel1.PerformLayout()
        Me.BaslerEnhancedPanel2.ResumeLayout(False)
        Me.uiInternalCurveGroup.ResumeLayout(False)
        Me.uiCustomCurveGroup.ResumeLayout(False)
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiCurveSelectionGroup.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BaslerEnhancedPanel4 As IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents BaslerEnhancedPanel3 As IXSATRO.CustomControls.BaslerPanel
    Public WithEvents uiZedGraphControl As ZedGraph.ZedGraphControl
    Friend WithEvents BaslerEnhancedPanel1 As IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiInstructions As System.Windows.Forms.Label
    Friend WithEvents uiMsgLabel As System.Windows.Forms.Label
    Friend WithEvents BaslerEnhancedPanel2 As IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uiPrintCurve As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSaveCurve As IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiPaste As IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiCopy As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiInternalCurveGroup As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiKVar As IXSATRO.CustomControls.NumericTextBoxAndLabel
    Friend WithEvents uiCustomCurveGroup As IXSATRO.CustomControls.BaslerGroupBox
    Public WithEvents uiDataGrid As IXSATRO.CustomControls.BaslerDataGrid
    Public WithEvents uiSortPoints As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiCurveSelectionGroup As IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiCurveSelection As IXSATRO.CustomControls.BaslerComboBox
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
