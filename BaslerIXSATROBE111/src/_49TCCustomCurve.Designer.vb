<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class _49TCCustomCurve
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
    Public WithEvents uiAddPoint As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiZedGraphControl As ZedGraph.ZedGraphControl
    Public WithEvents uiDeletePoint As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiDataGrid As Basler.IXSATRO.CustomControls.BaslerDataGrid
    Public WithEvents CurveDataSet As System.Data.DataSet

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(_49TCCustomCurve))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.uiZedGraphControl = New ZedGraph.ZedGraphControl()
        Me.CurveDataTable = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.CurveDataSet = New System.Data.DataSet()
        Me.uiInstructions = New System.Windows.Forms.Label()
        Me.uiMsgLabel = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiEditCurveGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine2 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.BaslerLine3 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiCurve3 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiCurve1 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiCurve2 = New Basler.IXSATRO.CustomControls.BaslerRadioControl()
        Me.uiCopyCurveTo = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiAddPoint = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDeletePoint = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDataGrid = New Basler.IXSATRO.CustomControls.BaslerDataGrid()
        Me.PtDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.XPUDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeSecDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uiCopy = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSaveCurve = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPaste = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPrintCurve = New Basler.IXSATRO.CustomControls.BaslerButton()
        CType(Me.CurveDataTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CurveDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.uiEditCurveGroup.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.uiZedGraphControl.ScrollGrace = 0.0R
        Me.uiZedGraphControl.ScrollMaxX = 0.0R
        Me.uiZedGraphControl.ScrollMaxY = 0.0R
        Me.uiZedGraphControl.ScrollMaxY2 = 0.0R
        Me.uiZedGraphControl.ScrollMinX = 0.0R
        Me.uiZedGraphControl.ScrollMinY = 0.0R
        Me.uiZedGraphControl.ScrollMinY2 = 0.0R
        Me.uiZedGraphControl.ZoomButtons = System.Windows.Forms.MouseButtons.None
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
        'uiInstructions
        '
        resources.ApplyResources(Me.uiInstructions, "uiInstructions")
        Me.uiInstructions.Name = "uiInstructions"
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
        Me.FlowLayoutPanel1.Controls.Add(Me.uiEditCurveGroup)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCopyCurveTo)
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiDataGrid)
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiInstructions)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiMsgLabel)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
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
        Me.TableLayoutPanel1.Controls.Add(Me.uiCopy, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiSaveCurve, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiPaste, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiPrintCurve, 1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FlowLayoutPanel4
        '
        resources.ApplyResources(Me.FlowLayoutPanel4, "FlowLayoutPanel4")
        Me.FlowLayoutPanel4.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowLayoutPanel4.Controls.Add(Me.uiZedGraphControl)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        '
        'uiEditCurveGroup
        '
        resources.ApplyResources(Me.uiEditCurveGroup, "uiEditCurveGroup")
        Me.uiEditCurveGroup.Controls.Add(Me.TableLayoutPanel2)
        Me.uiEditCurveGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiEditCurveGroup.Name = "uiEditCurveGroup"
        Me.uiEditCurveGroup.TabStop = False
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.BaslerLine1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BaslerLine2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.BaslerLine3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiCurve3, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.uiCurve1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.uiCurve2, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'BaslerLine1
        '
        resources.ApplyResources(Me.BaslerLine1, "BaslerLine1")
        Me.BaslerLine1.ForeColor = System.Drawing.Color.Red
        Me.BaslerLine1.IsHorizontal = True
        Me.BaslerLine1.Length = 40
        Me.BaslerLine1.Name = "BaslerLine1"
        Me.BaslerLine1.PenWidth = 2.0!
        '
        'BaslerLine2
        '
        resources.ApplyResources(Me.BaslerLine2, "BaslerLine2")
        Me.BaslerLine2.ForeColor = System.Drawing.Color.Blue
        Me.BaslerLine2.IsHorizontal = True
        Me.BaslerLine2.Length = 40
        Me.BaslerLine2.Name = "BaslerLine2"
        Me.BaslerLine2.PenWidth = 2.0!
        '
        'BaslerLine3
        '
        resources.ApplyResources(Me.BaslerLine3, "BaslerLine3")
        Me.BaslerLine3.ForeColor = System.Drawing.Color.Green
        Me.BaslerLine3.IsHorizontal = True
        Me.BaslerLine3.Length = 40
        Me.BaslerLine3.Name = "BaslerLine3"
        Me.BaslerLine3.PenWidth = 2.0!
        '
        'uiCurve3
        '
        resources.ApplyResources(Me.uiCurve3, "uiCurve3")
        Me.uiCurve3.Description = ""
        Me.uiCurve3.Name = "uiCurve3"
        Me.uiCurve3.TabStop = True
        Me.uiCurve3.Tag = "EditCurveChange"
        Me.uiCurve3.UseVisualStyleBackColor = True
        '
        'uiCurve1
        '
        resources.ApplyResources(Me.uiCurve1, "uiCurve1")
        Me.uiCurve1.BackColor = System.Drawing.SystemColors.Control
        Me.uiCurve1.Description = ""
        Me.uiCurve1.Name = "uiCurve1"
        Me.uiCurve1.TabStop = True
        Me.uiCurve1.Tag = "EditCurveChange"
        Me.uiCurve1.UseVisualStyleBackColor = True
        '
        'uiCurve2
        '
        resources.ApplyResources(Me.uiCurve2, "uiCurve2")
        Me.uiCurve2.Description = ""
        Me.uiCurve2.Name = "uiCurve2"
        Me.uiCurve2.TabStop = True
        Me.uiCurve2.Tag = "EditCurveChange"
        Me.uiCurve2.UseVisualStyleBackColor = True
        '
        'uiCopyCurveTo
        '
        resources.ApplyResources(Me.uiCopyCurveTo, "uiCopyCurveTo")
        Me.uiCopyCurveTo.Initialized = False
        Me.uiCopyCurveTo.Name = "uiCopyCurveTo"
        Me.uiCopyCurveTo.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiCopyCurveTo.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiCopyCurveTo.PromptOnClick = False
        Me.uiCopyCurveTo.ShowFailureMessage = False
        '
        'uiAddPoint
        '
        resources.ApplyResources(Me.uiAddPoint, "uiAddPoint")
        Me.uiAddPoint.Initialized = False
        Me.uiAddPoint.Name = "uiAddPoint"
        Me.uiAddPoint.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiAddPoint.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiAddPoint.PromptOnClick = False
        Me.uiAddPoint.ShowFailureMessage = False
        '
        'uiDeletePoint
        '
        resources.ApplyResources(Me.uiDeletePoint, "uiDeletePoint")
        Me.uiDeletePoint.Initialized = False
        Me.uiDeletePoint.Name = "uiDeletePoint"
        Me.uiDeletePoint.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDeletePoint.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDeletePoint.PromptOnClick = False
        Me.uiDeletePoint.ShowFailureMessage = False
        '
        'uiDataGrid
        '
        Me.uiDataGrid.AllowSorting = False
        Me.uiDataGrid.AllowUserToAddRows = False
        Me.uiDataGrid.AllowUserToDeleteRows = False
        Me.uiDataGrid.AllowUserToResizeColumns = False
        Me.uiDataGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.uiDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        resources.ApplyResources(Me.uiDataGrid, "uiDataGrid")
        Me.uiDataGrid.AutoGenerateColumns = False
        Me.uiDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.uiDataGrid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uiDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.uiDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uiDataGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PtDataGridViewTextBoxColumn, Me.XPUDataGridViewTextBoxColumn, Me.TimeSecDataGridViewTextBoxColumn})
        Me.uiDataGrid.DataChangeInProcess = False
        Me.uiDataGrid.DataSource = Me.CurveDataTable
        Me.uiDataGrid.EnableHeadersVisualStyles = False
        Me.uiDataGrid.GridColor = System.Drawing.Color.Black
        Me.uiDataGrid.MultiSelect = False
        Me.uiDataGrid.Name = "uiDataGrid"
        Me.uiDataGrid.PreviousCell = Nothing
        Me.uiDataGrid.PreviousRowIndex = 0
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.uiDataGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.uiDataGrid.RowHeadersVisible = False
        Me.uiDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.uiDataGrid.StandardTab = True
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
        'uiSaveCurve
        '
        resources.ApplyResources(Me.uiSaveCurve, "uiSaveCurve")
        Me.uiSaveCurve.Initialized = False
        Me.uiSaveCurve.Name = "uiSaveCurve"
        Me.uiSaveCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveCurve.PromptOnClick = False
        Me.uiSaveCurve.ShowFailureMessage = False
        '
        'uiPaste
        '
        resources.ApplyResources(Me.uiPaste, "uiPaste")
        Me.uiPaste.Initialized = False
        Me.uiPaste.Name = "uiPaste"
        Me.uiPaste.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPaste.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPaste.PromptOnClick = False
        Me.uiPaste.ShowFailureMessage = False
        '
        'uiPrintCurve
        '
        resources.ApplyResources(Me.uiPrintCurve, "uiPrintCurve")
        Me.uiPrintCurve.Initialized = False
        Me.uiPrintCurve.Name = "uiPrintCurve"
        Me.uiPrintCurve.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiPrintCurve.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiPrintCurve.PromptOnClick = False
        Me.uiPrintCurve.ShowFailureMessage = False
        '
        '_49TCCustomCurve
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel4)
        Me.Name = "_49TCCustomCurve"
        Me.TabText = "Custom Curve Editor"
        CType(Me.CurveDataTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CurveDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.uiEditCurveGroup.ResumeLayout(False)
        Me.uiEditCurveGroup.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiCurve3 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiCurve2 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Friend WithEvents uiCurve1 As Basler.IXSATRO.CustomControls.BaslerRadioControl
    Public WithEvents uiCopyCurveTo As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BaslerLine1 As Basler.IXSATRO.CustomControls.BaslerLine
    Private WithEvents BaslerLine3 As Basler.IXSATRO.CustomControls.BaslerLine
    Private WithEvents BaslerLine2 As Basler.IXSATRO.CustomControls.BaslerLine
    Private WithEvents uiEditCurveGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Friend WithEvents uiMsgLabel As System.Windows.Forms.Label
    Friend WithEvents PtDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents XPUDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TimeSecDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents uiInstructions As System.Windows.Forms.Label
    Public WithEvents uiCopy As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiPrintCurve As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSaveCurve As Basler.IXSATRO.CustomControls.BaslerButton
    Public WithEvents uiPaste As Basler.IXSATRO.CustomControls.BaslerButton
End Class
