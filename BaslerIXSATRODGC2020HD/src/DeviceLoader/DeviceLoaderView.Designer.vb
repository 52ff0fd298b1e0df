Namespace DeviceLoader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceLoaderView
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceLoaderView))
        Me.uiDeviceList = New DevExpress.XtraTreeList.TreeList()
        Me.TreeListColumn3 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn1 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn2 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn4 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.TreeListColumn5 = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.colSettingsFileNameAndPath = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.SettingsFilenameEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.colSettingsFileName = New DevExpress.XtraTreeList.Columns.TreeListColumn()
        Me.uiAdd = New System.Windows.Forms.Button()
        Me.uiUpload = New System.Windows.Forms.Button()
        Me.uiEdit = New System.Windows.Forms.Button()
        Me.uiClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.uiElapsedTime = New System.Windows.Forms.Label()
        Me.uiFileName = New System.Windows.Forms.Label()
        Me.uiBrowse = New System.Windows.Forms.Button()
        Me.uiOptions = New System.Windows.Forms.Button()
        Me.uiCancel = New System.Windows.Forms.Button()
        Me.uiRemove = New System.Windows.Forms.Button()
        Me.uiFileOptions = New DevExpress.XtraEditors.RadioGroup()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.uiDeviceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SettingsFilenameEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.uiFileOptions.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiDeviceList
        '
        Me.uiDeviceList.Columns.AddRange(New DevExpress.XtraTreeList.Columns.TreeListColumn() {Me.TreeListColumn3, Me.TreeListColumn1, Me.TreeListColumn2, Me.TreeListColumn4, Me.TreeListColumn5, Me.colSettingsFileNameAndPath, Me.colSettingsFileName})
        resources.ApplyResources(Me.uiDeviceList, "uiDeviceList")
        Me.uiDeviceList.Name = "uiDeviceList"
        Me.uiDeviceList.OptionsView.ShowIndicator = False
        Me.uiDeviceList.OptionsView.ShowRoot = False
        Me.uiDeviceList.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.SettingsFilenameEdit1})
        '
        'TreeListColumn3
        '
        resources.ApplyResources(Me.TreeListColumn3, "TreeListColumn3")
        Me.TreeListColumn3.FieldName = "Selected"
        Me.TreeListColumn3.Name = "TreeListColumn3"
        Me.TreeListColumn3.OptionsColumn.FixedWidth = True
        '
        'TreeListColumn1
        '
        resources.ApplyResources(Me.TreeListColumn1, "TreeListColumn1")
        Me.TreeListColumn1.FieldName = "Name"
        Me.TreeListColumn1.Name = "TreeListColumn1"
        Me.TreeListColumn1.OptionsColumn.AllowEdit = False
        '
        'TreeListColumn2
        '
        resources.ApplyResources(Me.TreeListColumn2, "TreeListColumn2")
        Me.TreeListColumn2.FieldName = "IPAddress"
        Me.TreeListColumn2.Name = "TreeListColumn2"
        Me.TreeListColumn2.OptionsColumn.AllowEdit = False
        Me.TreeListColumn2.OptionsColumn.FixedWidth = True
        '
        'TreeListColumn4
        '
        resources.ApplyResources(Me.TreeListColumn4, "TreeListColumn4")
        Me.TreeListColumn4.FieldName = "Guid"
        Me.TreeListColumn4.Name = "TreeListColumn4"
        '
        'TreeListColumn5
        '
        resources.ApplyResources(Me.TreeListColumn5, "TreeListColumn5")
        Me.TreeListColumn5.FieldName = "Status"
        Me.TreeListColumn5.Name = "TreeListColumn5"
        Me.TreeListColumn5.OptionsColumn.AllowEdit = False
        '
        'colSettingsFileNameAndPath
        '
        resources.ApplyResources(Me.colSettingsFileNameAndPath, "colSettingsFileNameAndPath")
        Me.colSettingsFileNameAndPath.ColumnEdit = Me.SettingsFilenameEdit1
        Me.colSettingsFileNameAndPath.FieldName = "SettingsFileNameAndPath"
        Me.colSettingsFileNameAndPath.Name = "colSettingsFileNameAndPath"
        Me.colSettingsFileNameAndPath.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        '
        'SettingsFilenameEdit1
        '
        resources.ApplyResources(Me.SettingsFilenameEdit1, "SettingsFilenameEdit1")
        Me.SettingsFilenameEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.SettingsFilenameEdit1.Name = "SettingsFilenameEdit1"
        Me.SettingsFilenameEdit1.ReadOnly = True
        Me.SettingsFilenameEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'colSettingsFileName
        '
        resources.ApplyResources(Me.colSettingsFileName, "colSettingsFileName")
        Me.colSettingsFileName.ColumnEdit = Me.SettingsFilenameEdit1
        Me.colSettingsFileName.FieldName = "SettingsFileName"
        Me.colSettingsFileName.Name = "colSettingsFileName"
        Me.colSettingsFileName.ShowButtonMode = DevExpress.XtraTreeList.ShowButtonModeEnum.ShowAlways
        '
        'uiAdd
        '
        resources.ApplyResources(Me.uiAdd, "uiAdd")
        Me.uiAdd.Name = "uiAdd"
        Me.uiAdd.UseVisualStyleBackColor = True
        '
        'uiUpload
        '
        resources.ApplyResources(Me.uiUpload, "uiUpload")
        Me.uiUpload.Name = "uiUpload"
        Me.uiUpload.UseVisualStyleBackColor = True
        '
        'uiEdit
        '
        resources.ApplyResources(Me.uiEdit, "uiEdit")
        Me.uiEdit.Name = "uiEdit"
        Me.uiEdit.UseVisualStyleBackColor = True
        '
        'uiClose
        '
        resources.ApplyResources(Me.uiClose, "uiClose")
        Me.uiClose.Name = "uiClose"
        Me.uiClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.uiElapsedTime)
        Me.GroupBox1.Controls.Add(Me.uiFileName)
        Me.GroupBox1.Controls.Add(Me.uiBrowse)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'uiElapsedTime
        '
        resources.ApplyResources(Me.uiElapsedTime, "uiElapsedTime")
        Me.uiElapsedTime.Name = "uiElapsedTime"
        '
        'uiFileName
        '
        resources.ApplyResources(Me.uiFileName, "uiFileName")
        Me.uiFileName.Name = "uiFileName"
        '
        'uiBrowse
        '
        resources.ApplyResources(Me.uiBrowse, "uiBrowse")
        Me.uiBrowse.Name = "uiBrowse"
        Me.uiBrowse.UseVisualStyleBackColor = True
        '
        'uiOptions
        '
        resources.ApplyResources(Me.uiOptions, "uiOptions")
        Me.uiOptions.Name = "uiOptions"
        Me.uiOptions.UseVisualStyleBackColor = True
        '
        'uiCancel
        '
        resources.ApplyResources(Me.uiCancel, "uiCancel")
        Me.uiCancel.Name = "uiCancel"
        Me.uiCancel.UseVisualStyleBackColor = True
        '
        'uiRemove
        '
        resources.ApplyResources(Me.uiRemove, "uiRemove")
        Me.uiRemove.Name = "uiRemove"
        Me.uiRemove.UseVisualStyleBackColor = True
        '
        'uiFileOptions
        '
        resources.ApplyResources(Me.uiFileOptions, "uiFileOptions")
        Me.uiFileOptions.Name = "uiFileOptions"
        Me.uiFileOptions.Properties.Appearance.BackColor = CType(resources.GetObject("uiFileOptions.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.uiFileOptions.Properties.Appearance.Options.UseBackColor = True
        Me.uiFileOptions.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiFileOptions.Properties.Items"), Object), resources.GetString("uiFileOptions.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiFileOptions.Properties.Items2"), Object), resources.GetString("uiFileOptions.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiFileOptions.Properties.Items4"), Object), resources.GetString("uiFileOptions.Properties.Items5"))})
        Me.TableLayoutPanel1.SetRowSpan(Me.uiFileOptions, 2)
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiOptions, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiFileOptions, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiClose, 2, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiAdd)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiEdit)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRemove)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'FlowLayoutPanel2
        '
        resources.ApplyResources(Me.FlowLayoutPanel2, "FlowLayoutPanel2")
        Me.FlowLayoutPanel2.Controls.Add(Me.uiCancel)
        Me.FlowLayoutPanel2.Controls.Add(Me.uiUpload)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.uiDeviceList)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'DeviceLoaderView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "DeviceLoaderView"
        CType(Me.uiDeviceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SettingsFilenameEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.uiFileOptions.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiDeviceList As DevExpress.XtraTreeList.TreeList
    Friend WithEvents uiAdd As System.Windows.Forms.Button
    Friend WithEvents TreeListColumn1 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents TreeListColumn2 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents uiUpload As System.Windows.Forms.Button
    Friend WithEvents TreeListColumn3 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents uiEdit As System.Windows.Forms.Button
    Friend WithEvents TreeListColumn4 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Friend WithEvents uiClose As System.Windows.Forms.Button
    Friend WithEvents TreeListColumn5 As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents GroupBox1 As GroupBox
    Private WithEvents uiFileName As Label
    Private WithEvents uiBrowse As Button
    Friend WithEvents uiOptions As Button
    Private WithEvents uiCancel As Button
    Friend WithEvents uiRemove As Button
    Friend WithEvents uiFileOptions As DevExpress.XtraEditors.RadioGroup
    Private WithEvents TableLayoutPanel1 As TableLayoutPanel
    Private WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Private WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Private WithEvents SettingsFilenameEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents Panel1 As Panel
    Private WithEvents colSettingsFileNameAndPath As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents colSettingsFileName As DevExpress.XtraTreeList.Columns.TreeListColumn
    Private WithEvents uiElapsedTime As Label
    Friend WithEvents Panel2 As Panel
    Private WithEvents Timer1 As Timer
End Class
End Namespace
