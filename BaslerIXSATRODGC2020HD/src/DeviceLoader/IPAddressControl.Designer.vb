Namespace DeviceLoader
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IPAddressControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IPAddressControl))
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiIP1 = New DevExpress.XtraEditors.TextEdit()
        Me.uiIP2 = New DevExpress.XtraEditors.TextEdit()
        Me.uiIP3 = New DevExpress.XtraEditors.TextEdit()
        Me.uiIP4 = New DevExpress.XtraEditors.TextEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uiPort = New DevExpress.XtraEditors.TextEdit()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.uiIP1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiIP2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiIP3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiIP4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPort.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP2)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP3)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiIP4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiPort)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiIP1
        '
        resources.ApplyResources(Me.uiIP1, "uiIP1")
        Me.uiIP1.Name = "uiIP1"
        Me.uiIP1.Properties.Mask.EditMask = resources.GetString("uiIP1.Properties.Mask.EditMask")
        Me.uiIP1.Properties.Mask.MaskType = CType(resources.GetObject("uiIP1.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'uiIP2
        '
        resources.ApplyResources(Me.uiIP2, "uiIP2")
        Me.uiIP2.Name = "uiIP2"
        Me.uiIP2.Properties.Mask.EditMask = resources.GetString("uiIP2.Properties.Mask.EditMask")
        Me.uiIP2.Properties.Mask.MaskType = CType(resources.GetObject("uiIP2.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'uiIP3
        '
        resources.ApplyResources(Me.uiIP3, "uiIP3")
        Me.uiIP3.Name = "uiIP3"
        Me.uiIP3.Properties.Mask.EditMask = resources.GetString("uiIP3.Properties.Mask.EditMask")
        Me.uiIP3.Properties.Mask.MaskType = CType(resources.GetObject("uiIP3.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'uiIP4
        '
        resources.ApplyResources(Me.uiIP4, "uiIP4")
        Me.uiIP4.Name = "uiIP4"
        Me.uiIP4.Properties.Mask.EditMask = resources.GetString("uiIP4.Properties.Mask.EditMask")
        Me.uiIP4.Properties.Mask.MaskType = CType(resources.GetObject("uiIP4.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'uiPort
        '
        resources.ApplyResources(Me.uiPort, "uiPort")
        Me.uiPort.Name = "uiPort"
        Me.uiPort.Properties.Mask.EditMask = resources.GetString("uiPort.Properties.Mask.EditMask")
        Me.uiPort.Properties.Mask.MaskType = CType(resources.GetObject("uiPort.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        '
        'IPAddressControl
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "IPAddressControl"
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.uiIP1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiIP2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiIP3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiIP4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPort.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Private WithEvents uiIP1 As DevExpress.XtraEditors.TextEdit
    Private WithEvents uiIP2 As DevExpress.XtraEditors.TextEdit
    Private WithEvents uiIP3 As DevExpress.XtraEditors.TextEdit
    Private WithEvents uiIP4 As DevExpress.XtraEditors.TextEdit
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents uiPort As DevExpress.XtraEditors.TextEdit

End Class
End Namespace
