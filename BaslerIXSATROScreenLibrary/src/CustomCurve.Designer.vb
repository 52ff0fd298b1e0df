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


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CurveDataTable As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Public WithEvents uiAddPoint As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiZedGraphControl As ZedGraph.ZedGraphControl
    Public WithEvents uiDeletePoint As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiDataGrid As CustomControls.BaslerDataGrid
    Public WithEvents CurveDataSet As System.Data.DataSet
    Friend WithEvents uiPrintCurve As CustomControls.BaslerButton
    Friend WithEvents uiSaveCurve As CustomControls.BaslerButton
    Public WithEvents uiPaste As CustomControls.BaslerButton
    Public WithEvents uiCopy As CustomControls.BaslerButton
    Friend WithEvents uiMsgLabel As System.Windows.Forms.Label
    Friend WithEvents PtDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XPUDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeSecDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uiInstructions As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomCurve))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.uiZedGraphControl = New ZedGraph.ZedGraphControl()
        Me.uiAddPoint = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.CurveDataTable = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.CurveDataSet = New System.Data.DataSet()
        Me.uiDeletePoint = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDataGrid = New Basler.IXSATRO.CustomControls.BaslerDataGrid()
        Me.PtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XPUDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeSecDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uiInstructions = New System.Windows.Forms.Label()
        Me.uiPrintCurve = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSaveCurve = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPaste = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiCopy = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiMsgLabel = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.CurveDataTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurveDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.uiToolTipController.Appearance.Options.UseBackColor = true
        Me.uiToolTipController.Appearance.Options.UseBorderColor = true
        Me.uiToolTipController.Appearance.Options.UseFont = true
        Me.uiToolTipController.Appearance.Options.UseForeColor = true
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = true
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = true
        '
        'uiZedGraphControl
        '
        Me.uiZedGraphControl.IsEnableHPan = false
        Me.uiZedGraphControl.IsEnableHZoom = false
        Me.uiZedGraphControl.IsEnableVPan = false
        Me.uiZedGraphControl.IsEnableVZoom = false
        Me.uiZedGraphControl.IsShowPointValues = true
        resources.ApplyResources(Me.uiZedGraphControl, "uiZedGraphControl")
        Me.uiZedGraphControl.Name = "uiZedGraphControl"
        Me.uiZedGraphControl.PanButtons = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.PanButtons2 = System.Windows.Forms.MouseButtons.None
        Me.uiZedGraphControl.ScrollGrace = 0R
        Me.uiZedGraphControl.ScrollMaxX = 0R
        Me.uiZedGraphControl.ScrollMaxY = 0R
        Me.uiZedGraphControl.ScrollMaxY2 = 0R
        Me.uiZedGraphControl.ScrollMinX = 0R
        Me.uiZedGraphControl.ScrollMinY = 0R
        Me.uiZedGraphControl.ScrollMinY2 = 0R
        Me.uiZedGraphControl.ZoomButtons = System.Windows.Forms.MouseButtons.None
        '
        'uiAddPoint
        '
        resources.ApplyResources(Me.uiAddPoint, "uiAddPoint")
        Me.uiAddPoint.Initialized = false
        Me.uiAddPoint.Name = "uiAddPoint"
        Me.uiAddPoint.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddPoint.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddPoint.PromptOnClick = false
        Me.uiAddPoint.ShowFailureMessage = false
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
        'uiDeletePoint
        '
        resources.ApplyResources(Me.uiDeletePoint, "uiDeletePoint")
        Me.uiDeletePoint.Initialized = false
        Me.uiDeletePoint.Name = "uiDeletePoint"
        Me.uiDeletePoint.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDeletePoint.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDeletePoint.PromptOnClick = false
        Me.uiDeletePoint.ShowFailureMessage = false
        '
        'uiDataGrid
        '
        Me.uiDataGrid.AllowSorting = false
        Me.uiDataGrid.AllowUserToAddRows = false
        Me.uiDataGrid.AllowUserToDeleteRows = false
        Me.uiDataGrid.AllowUserToResizeColumns = false
        Me.uiDataGrid.AllowUserToResizeRows = false
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.uiDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.uiDataGrid, "uiDataGrid")
        Me.uiDataGrid.AutoGenerateColumns = false
        Me.uiDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uiDataGrid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uiDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.uiDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uiDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PtDataGridViewTextBoxColumn, Me.XPUDataGridViewTextBoxColumn, Me.TimeSecDataGridViewTextBoxColumn})
        Me.uiDataGrid.DataChangeInProcess = false
        Me.uiDataGrid.DataSource = Me.CurveDataTable
        Me.uiDataGrid.EnableHeadersVisualStyles = false
        Me.uiDataGrid.GridColor = System.Drawing.Color.Black
        Me.uiDataGrid.MultiSelect = false
        Me.uiDataGrid.Name = "uiDataGrid"
        Me.uiDataGrid.PreviousCell = Nothing
        Me.uiDataGrid.PreviousRowIndex = 0
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.8!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uiDataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.uiDataGrid.RowHeadersVisible = false
        Me.uiDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.uiDataGrid.RowTemplate.Height = 24
        Me.uiDataGrid.StandardTab = true
        '
        'PtDataGridViewTextBoxColumn
        '
        Me.PtDataGridViewTextBoxColumn.DataPropertyName = "Pt."
        resources.ApplyResources(Me.PtDataGridViewTextBoxColumn, "PtDataGridViewTextBoxColumn")
        Me.PtDataGridViewTextBoxColumn.Name = "PtDataGridViewTextBoxColumn"
        Me.PtDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'XPUDataGridViewTextBoxColumn
        '
        Me.XPUDataGridViewTextBoxColumn.DataPropertyName = "xPU"
        resources.ApplyResources(Me.XPUDataGridViewTextBoxColumn, "XPUDataGridViewTextBoxColumn")
        Me.XPUDataGridViewTextBoxColumn.Name = "XPUDataGridViewTextBoxColumn"
        Me.XPUDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TimeSecDataGridViewTextBoxColumn
        '
        Me.TimeSecDataGridViewTextBoxColumn.DataPropertyName = "Time (Sec)"
        resources.ApplyResources(Me.TimeSecDataGridViewTextBoxColumn, "TimeSecDataGridViewTextBoxColumn")
        Me.TimeSecDataGridViewTextBoxColumn.Name = "TimeSecDataGridViewTextBoxColumn"
        Me.TimeSecDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'uiInstructions
        '
        resources.ApplyResources(Me.uiInstructions, "uiInstructions")
        Me.uiInstructions.Name = "uiInstructions"
        '
        'uiPrintCurve
        '
        resources.ApplyResources(Me.uiPrintCurve, "uiPrintCurve")
        Me.uiPrintCurve.Initialized = false
        Me.uiPrintCurve.Name = "uiPrintCurve"
        Me.uiPrintCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrintCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrintCurve.PromptOnClick = false
        Me.uiPrintCurve.ShowFailureMessage = false
        '
        'uiSaveCurve
        '
        resources.ApplyResources(Me.uiSaveCurve, "uiSaveCurve")
        Me.uiSaveCurve.Initialized = false
        Me.uiSaveCurve.Name = "uiSaveCurve"
        Me.uiSaveCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveCurve.PromptOnClick = false
        Me.uiSaveCurve.ShowFailureMessage = false
        Me.uiSaveCurve.UseVisualStyleBackColor = true
        '
        'uiPaste
        '
        resources.ApplyResources(Me.uiPaste, "uiPaste")
        Me.uiPaste.Initialized = false
        Me.uiPaste.Name = "uiPaste"
        Me.uiPaste.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPaste.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPaste.PromptOnClick = false
        Me.uiPaste.ShowFailureMessage = false
        '
        'uiCopy
        '
        resources.ApplyResources(Me.uiCopy, "uiCopy")
        Me.uiCopy.Initialized = false
        Me.uiCopy.Name = "uiCopy"
        Me.uiCopy.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCopy.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCopy.PromptOnClick = false
        Me.uiCopy.ShowFailureMessage = false
        '
        'uiMsgLabel
        '
        resources.ApplyResources(Me.uiMsgLabel, "uiMsgLabel")
        Me.uiMsgLabel.BackColor = System.Drawing.Color.Yellow
        Me.uiMsgLabel.ForeColor = System.Drawing.Color.Black
        Me.uiMsgLabel.Name = "uiMsgLabel"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiZedGraphControl)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'FlowLayoutPanel3
        '
        resources.ApplyResources(Me.FlowLayoutPanel3, "FlowLayoutPanel3")
        Me.FlowLayoutPanel3.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiDataGrid)
        Me.FlowLayoutPanel3.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiInstructions)
        Me.FlowLayoutPanel3.Controls.Add(Me.uiMsgLabel)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiAddPoint)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiDeletePoint)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiPaste, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiPrintCurve, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSaveCurve, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCopy, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'CustomCurve
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "CustomCurve"
        Me.TabText = "Custom Curve Editor"
        CType(Me.CurveDataTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurveDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(false)
        Me.FlowLayoutPanel1.PerformLayout
        Me.FlowLayoutPanel3.ResumeLayout(false)
        Me.FlowLayoutPanel3.PerformLayout
        Me.FlowLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel1.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Private WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
End Class
