<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PLCCodeDataViewControl
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PLCCodeDataViewControl))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.uiListView = New System.Windows.Forms.ListView()
        Me.uiDataGrid = New System.Windows.Forms.DataGridView()
        Me.uiListBox = New DevExpress.XtraEditors.ListBoxControl()
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiListBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiListView
        '
        Me.uiListView.AutoArrange = False
        resources.ApplyResources(Me.uiListView, "uiListView")
        Me.uiListView.FullRowSelect = True
        Me.uiListView.GridLines = True
        Me.uiListView.Name = "uiListView"
        Me.uiListView.UseCompatibleStateImageBehavior = False
        Me.uiListView.View = System.Windows.Forms.View.Details
        '
        'uiDataGrid
        '
        Me.uiDataGrid.AllowUserToAddRows = False
        Me.uiDataGrid.AllowUserToDeleteRows = False
        Me.uiDataGrid.AllowUserToResizeRows = False
        Me.uiDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.uiDataGrid.DefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.uiDataGrid, "uiDataGrid")
        Me.uiDataGrid.Name = "uiDataGrid"
        '
        'uiListBox
        '
        Me.uiListBox.Appearance.Font = CType(resources.GetObject("uiListBox.Appearance.Font"), System.Drawing.Font)
        Me.uiListBox.Appearance.Options.UseFont = True
        Me.uiListBox.HorizontalScrollbar = True
        resources.ApplyResources(Me.uiListBox, "uiListBox")
        Me.uiListBox.Name = "uiListBox"
        '
        'PLCCodeDataViewControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiListBox)
        Me.Controls.Add(Me.uiDataGrid)
        Me.Controls.Add(Me.uiListView)
        Me.Name = "PLCCodeDataViewControl"
        CType(Me.uiDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiListBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiListView As System.Windows.Forms.ListView
    Friend WithEvents uiDataGrid As System.Windows.Forms.DataGridView
    Friend WithEvents uiListBox As DevExpress.XtraEditors.ListBoxControl

End Class
