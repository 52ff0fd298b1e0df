<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AcceptedCertificatesView
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AcceptedCertificatesView))
        Me.uiAcceptedCertsList = New System.Windows.Forms.DataGridView()
        Me.IPAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SHA1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Signature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.uiClearAllBtn = New System.Windows.Forms.Button()
        Me.uiDeleteSelected = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiCloseBtn = New System.Windows.Forms.Button()
        CType(Me.uiAcceptedCertsList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiAcceptedCertsList
        '
        resources.ApplyResources(Me.uiAcceptedCertsList, "uiAcceptedCertsList")
        Me.uiAcceptedCertsList.AllowUserToAddRows = False
        Me.uiAcceptedCertsList.AllowUserToDeleteRows = False
        Me.uiAcceptedCertsList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.uiAcceptedCertsList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.IPAddress, Me.SHA1, Me.Signature})
        Me.uiAcceptedCertsList.Name = "uiAcceptedCertsList"
        Me.uiAcceptedCertsList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'IPAddress
        '
        Me.IPAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        resources.ApplyResources(Me.IPAddress, "IPAddress")
        Me.IPAddress.Name = "IPAddress"
        Me.IPAddress.ReadOnly = True
        '
        'SHA1
        '
        Me.SHA1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.SHA1, "SHA1")
        Me.SHA1.Name = "SHA1"
        Me.SHA1.ReadOnly = True
        '
        'Signature
        '
        resources.ApplyResources(Me.Signature, "Signature")
        Me.Signature.Name = "Signature"
        Me.Signature.ReadOnly = True
        '
        'uiClearAllBtn
        '
        resources.ApplyResources(Me.uiClearAllBtn, "uiClearAllBtn")
        Me.uiClearAllBtn.Name = "uiClearAllBtn"
        Me.uiClearAllBtn.UseVisualStyleBackColor = True
        '
        'uiDeleteSelected
        '
        resources.ApplyResources(Me.uiDeleteSelected, "uiDeleteSelected")
        Me.uiDeleteSelected.Name = "uiDeleteSelected"
        Me.uiDeleteSelected.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAcceptedCertsList)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiDeleteSelected)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiClearAllBtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiCloseBtn)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiCloseBtn
        '
        resources.ApplyResources(Me.uiCloseBtn, "uiCloseBtn")
        Me.uiCloseBtn.Name = "uiCloseBtn"
        Me.uiCloseBtn.UseVisualStyleBackColor = True
        '
        'AcceptedCertificatesView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "AcceptedCertificatesView"
        CType(Me.uiAcceptedCertsList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiAcceptedCertsList As System.Windows.Forms.DataGridView
    Friend WithEvents uiClearAllBtn As System.Windows.Forms.Button
    Friend WithEvents uiDeleteSelected As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiCloseBtn As System.Windows.Forms.Button
    Friend WithEvents IPAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SHA1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Signature As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
