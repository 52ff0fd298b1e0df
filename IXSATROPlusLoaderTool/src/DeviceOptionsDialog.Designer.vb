<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeviceOptionsDialog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeviceOptionsDialog))
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.uiOkButton = New DevExpress.XtraEditors.SimpleButton()
        Me.uiCancelButton = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.uiFile = New DevExpress.XtraEditors.ButtonEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.uiBarcode = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.uiDevice = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.uiName = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.uiFileName = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.uiFile.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiBarcode.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiDevice.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LabelControl7)
        Me.PanelControl1.Controls.Add(Me.uiOkButton)
        Me.PanelControl1.Controls.Add(Me.uiCancelButton)
        resources.ApplyResources(Me.PanelControl1, "PanelControl1")
        Me.PanelControl1.Name = "PanelControl1"
        '
        'LabelControl7
        '
        resources.ApplyResources(Me.LabelControl7, "LabelControl7")
        Me.LabelControl7.Name = "LabelControl7"
        '
        'uiOkButton
        '
        resources.ApplyResources(Me.uiOkButton, "uiOkButton")
        Me.uiOkButton.Name = "uiOkButton"
        '
        'uiCancelButton
        '
        resources.ApplyResources(Me.uiCancelButton, "uiCancelButton")
        Me.uiCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancelButton.Name = "uiCancelButton"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.LabelControl2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiFile, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelControl3, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.uiBarcode, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelControl4, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.uiDevice, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelControl5, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.uiName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelControl1, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.uiFileName, 1, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = CType(resources.GetObject("LabelControl2.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'uiFile
        '
        resources.ApplyResources(Me.uiFile, "uiFile")
        Me.uiFile.Name = "uiFile"
        Me.uiFile.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uiFile.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = CType(resources.GetObject("LabelControl3.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Name = "LabelControl3"
        '
        'uiBarcode
        '
        resources.ApplyResources(Me.uiBarcode, "uiBarcode")
        Me.uiBarcode.Name = "uiBarcode"
        '
        'LabelControl4
        '
        Me.LabelControl4.Appearance.Font = CType(resources.GetObject("LabelControl4.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Name = "LabelControl4"
        '
        'uiDevice
        '
        resources.ApplyResources(Me.uiDevice, "uiDevice")
        Me.uiDevice.Name = "uiDevice"
        Me.uiDevice.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("uiDevice.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.uiDevice.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'LabelControl5
        '
        Me.LabelControl5.Appearance.Font = CType(resources.GetObject("LabelControl5.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Name = "LabelControl5"
        '
        'uiName
        '
        resources.ApplyResources(Me.uiName, "uiName")
        Me.uiName.Name = "uiName"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = CType(resources.GetObject("LabelControl1.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'uiFileName
        '
        Me.uiFileName.Appearance.Font = CType(resources.GetObject("uiFileName.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.uiFileName, "uiFileName")
        Me.uiFileName.Name = "uiFileName"
        '
        'LabelControl6
        '
        Me.LabelControl6.Appearance.Font = CType(resources.GetObject("LabelControl6.Appearance.Font"), System.Drawing.Font)
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Name = "LabelControl6"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = My.Resources.Resources.Generic_Device
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'DeviceOptionsDialog
        '
        Me.AcceptButton = Me.uiOkButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.uiCancelButton
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PanelControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DeviceOptionsDialog"
        Me.ShowInTaskbar = False
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.uiFile.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiBarcode.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiDevice.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Private WithEvents uiFileName As DevExpress.XtraEditors.LabelControl
    Private WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Private WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Private WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Private WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Private WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Private WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Private WithEvents uiDevice As DevExpress.XtraEditors.ComboBoxEdit
    Private WithEvents uiName As DevExpress.XtraEditors.TextEdit
    Private WithEvents uiBarcode As DevExpress.XtraEditors.TextEdit
    Private WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Private WithEvents uiOkButton As DevExpress.XtraEditors.SimpleButton
    Private WithEvents uiCancelButton As DevExpress.XtraEditors.SimpleButton
    Private WithEvents uiFile As DevExpress.XtraEditors.ButtonEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
End Class
