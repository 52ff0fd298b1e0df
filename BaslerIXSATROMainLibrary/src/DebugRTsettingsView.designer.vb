<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Maintainability", "CA1506")> _
Partial Class DebugRTsettingsView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DebugRTsettingsView))
        Me.dgRT = New System.Windows.Forms.DataGridView()
        Me.mnuStatusBits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetBinaryPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearBinaryPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetBitMappedPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearBitMappedPointToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnRestoreDefaults = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.cboViews = New System.Windows.Forms.ComboBox()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        CType(Me.dgRT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuStatusBits.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgRT
        '
        Me.dgRT.AllowUserToAddRows = False
        Me.dgRT.AllowUserToDeleteRows = False
        resources.ApplyResources(Me.dgRT, "dgRT")
        Me.dgRT.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgRT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgRT.ContextMenuStrip = Me.mnuStatusBits
        Me.dgRT.Name = "dgRT"
        Me.dgRT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'mnuStatusBits
        '
        Me.mnuStatusBits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetBinaryPointToolStripMenuItem, Me.ClearBinaryPointToolStripMenuItem, Me.ToolStripSeparator1, Me.SetBitMappedPointToolStripMenuItem, Me.ClearBitMappedPointToolStripMenuItem})
        Me.mnuStatusBits.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.mnuStatusBits, "mnuStatusBits")
        '
        'SetBinaryPointToolStripMenuItem
        '
        Me.SetBinaryPointToolStripMenuItem.Name = "SetBinaryPointToolStripMenuItem"
        resources.ApplyResources(Me.SetBinaryPointToolStripMenuItem, "SetBinaryPointToolStripMenuItem")
        '
        'ClearBinaryPointToolStripMenuItem
        '
        Me.ClearBinaryPointToolStripMenuItem.Name = "ClearBinaryPointToolStripMenuItem"
        resources.ApplyResources(Me.ClearBinaryPointToolStripMenuItem, "ClearBinaryPointToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'SetBitMappedPointToolStripMenuItem
        '
        Me.SetBitMappedPointToolStripMenuItem.Name = "SetBitMappedPointToolStripMenuItem"
        resources.ApplyResources(Me.SetBitMappedPointToolStripMenuItem, "SetBitMappedPointToolStripMenuItem")
        '
        'ClearBitMappedPointToolStripMenuItem
        '
        Me.ClearBitMappedPointToolStripMenuItem.Name = "ClearBitMappedPointToolStripMenuItem"
        resources.ApplyResources(Me.ClearBitMappedPointToolStripMenuItem, "ClearBitMappedPointToolStripMenuItem")
        '
        'btnRestoreDefaults
        '
        resources.ApplyResources(Me.btnRestoreDefaults, "btnRestoreDefaults")
        Me.btnRestoreDefaults.Name = "btnRestoreDefaults"
        Me.btnRestoreDefaults.UseVisualStyleBackColor = True
        '
        'btnFilter
        '
        resources.ApplyResources(Me.btnFilter, "btnFilter")
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'cboViews
        '
        resources.ApplyResources(Me.cboViews, "cboViews")
        Me.cboViews.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboViews.FormattingEnabled = True
        Me.cboViews.Name = "cboViews"
        Me.cboViews.Sorted = True
        '
        'pnlFilter
        '
        resources.ApplyResources(Me.pnlFilter, "pnlFilter")
        Me.pnlFilter.Controls.Add(Me.btnImport)
        Me.pnlFilter.Controls.Add(Me.btnExport)
        Me.pnlFilter.Controls.Add(Me.cboViews)
        Me.pnlFilter.Controls.Add(Me.btnRefresh)
        Me.pnlFilter.Name = "pnlFilter"
        '
        'btnImport
        '
        resources.ApplyResources(Me.btnImport, "btnImport")
        Me.btnImport.Name = "btnImport"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.Name = "btnExport"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'DebugRTsettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnRestoreDefaults)
        Me.Controls.Add(Me.dgRT)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.Float
        Me.Name = "DebugRTsettingsView"
        CType(Me.dgRT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuStatusBits.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgRT As System.Windows.Forms.DataGridView
    Friend WithEvents btnRestoreDefaults As System.Windows.Forms.Button
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents cboViews As System.Windows.Forms.ComboBox
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents mnuStatusBits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SetBinaryPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearBinaryPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetBitMappedPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearBitMappedPointToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
