<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvancedConnectionPropertiesView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvancedConnectionPropertiesView))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.uiOKButton = New System.Windows.Forms.Button()
        Me.uiCancelButton = New System.Windows.Forms.Button()
        Me.uiAutoReconnectGroup = New System.Windows.Forms.GroupBox()
        Me.uiAutoReconnectDelay = New DevExpress.XtraEditors.SpinEdit()
        Me.uiAutoReconnectAttempts = New DevExpress.XtraEditors.SpinEdit()
        Me.uiDownloadAfterReconnect = New System.Windows.Forms.CheckBox()
        Me.uiAutoReconnectAttemptsLbl = New System.Windows.Forms.Label()
        Me.uiAutoReconnectEnable = New System.Windows.Forms.CheckBox()
        Me.Label = New System.Windows.Forms.Label()
        Me.uiMiscGroup = New System.Windows.Forms.GroupBox()
        Me.uiDownloadAfterInitConnect = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.uiAutoReconnectGroup.SuspendLayout()
        CType(Me.uiAutoReconnectDelay.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiAutoReconnectAttempts.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiMiscGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.uiOKButton, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.uiCancelButton, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'uiOKButton
        '
        resources.ApplyResources(Me.uiOKButton, "uiOKButton")
        Me.uiOKButton.Name = "uiOKButton"
        '
        'uiCancelButton
        '
        resources.ApplyResources(Me.uiCancelButton, "uiCancelButton")
        Me.uiCancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.uiCancelButton.Name = "uiCancelButton"
        '
        'uiAutoReconnectGroup
        '
        Me.uiAutoReconnectGroup.Controls.Add(Me.uiAutoReconnectDelay)
        Me.uiAutoReconnectGroup.Controls.Add(Me.uiAutoReconnectAttempts)
        Me.uiAutoReconnectGroup.Controls.Add(Me.uiDownloadAfterReconnect)
        Me.uiAutoReconnectGroup.Controls.Add(Me.uiAutoReconnectAttemptsLbl)
        Me.uiAutoReconnectGroup.Controls.Add(Me.uiAutoReconnectEnable)
        Me.uiAutoReconnectGroup.Controls.Add(Me.Label)
        Me.uiAutoReconnectGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiAutoReconnectGroup, "uiAutoReconnectGroup")
        Me.uiAutoReconnectGroup.Name = "uiAutoReconnectGroup"
        Me.uiAutoReconnectGroup.TabStop = False
        '
        'uiAutoReconnectDelay
        '
        resources.ApplyResources(Me.uiAutoReconnectDelay, "uiAutoReconnectDelay")
        Me.uiAutoReconnectDelay.Name = "uiAutoReconnectDelay"
        Me.uiAutoReconnectDelay.Properties.Appearance.Font = CType(resources.GetObject("uiAutoReconnectDelay.Properties.Appearance.Font"), System.Drawing.Font)
        Me.uiAutoReconnectDelay.Properties.Appearance.Options.UseFont = True
        Me.uiAutoReconnectDelay.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uiAutoReconnectDelay.Properties.IsFloatValue = False
        Me.uiAutoReconnectDelay.Properties.Mask.EditMask = resources.GetString("uiAutoReconnectDelay.Properties.Mask.EditMask")
        Me.uiAutoReconnectDelay.Properties.MaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        '
        'uiAutoReconnectAttempts
        '
        resources.ApplyResources(Me.uiAutoReconnectAttempts, "uiAutoReconnectAttempts")
        Me.uiAutoReconnectAttempts.Name = "uiAutoReconnectAttempts"
        Me.uiAutoReconnectAttempts.Properties.Appearance.Font = CType(resources.GetObject("uiAutoReconnectAttempts.Properties.Appearance.Font"), System.Drawing.Font)
        Me.uiAutoReconnectAttempts.Properties.Appearance.Options.UseFont = True
        Me.uiAutoReconnectAttempts.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uiAutoReconnectAttempts.Properties.IsFloatValue = False
        Me.uiAutoReconnectAttempts.Properties.Mask.EditMask = resources.GetString("uiAutoReconnectAttempts.Properties.Mask.EditMask")
        Me.uiAutoReconnectAttempts.Properties.MaxValue = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.uiAutoReconnectAttempts.Properties.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'uiDownloadAfterReconnect
        '
        resources.ApplyResources(Me.uiDownloadAfterReconnect, "uiDownloadAfterReconnect")
        Me.uiDownloadAfterReconnect.Name = "uiDownloadAfterReconnect"
        Me.uiDownloadAfterReconnect.UseVisualStyleBackColor = True
        '
        'uiAutoReconnectAttemptsLbl
        '
        resources.ApplyResources(Me.uiAutoReconnectAttemptsLbl, "uiAutoReconnectAttemptsLbl")
        Me.uiAutoReconnectAttemptsLbl.Name = "uiAutoReconnectAttemptsLbl"
        '
        'uiAutoReconnectEnable
        '
        resources.ApplyResources(Me.uiAutoReconnectEnable, "uiAutoReconnectEnable")
        Me.uiAutoReconnectEnable.Name = "uiAutoReconnectEnable"
        Me.uiAutoReconnectEnable.UseVisualStyleBackColor = True
        '
        'Label
        '
        resources.ApplyResources(Me.Label, "Label")
        Me.Label.Name = "Label"
        '
        'uiMiscGroup
        '
        Me.uiMiscGroup.Controls.Add(Me.uiDownloadAfterInitConnect)
        Me.uiMiscGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiMiscGroup, "uiMiscGroup")
        Me.uiMiscGroup.Name = "uiMiscGroup"
        Me.uiMiscGroup.TabStop = False
        '
        'uiDownloadAfterInitConnect
        '
        resources.ApplyResources(Me.uiDownloadAfterInitConnect, "uiDownloadAfterInitConnect")
        Me.uiDownloadAfterInitConnect.Name = "uiDownloadAfterInitConnect"
        Me.uiDownloadAfterInitConnect.UseVisualStyleBackColor = True
        '
        'AdvancedConnectionPropertiesView
        '
        Me.AcceptButton = Me.uiOKButton
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.uiCancelButton
        Me.Controls.Add(Me.uiMiscGroup)
        Me.Controls.Add(Me.uiAutoReconnectGroup)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdvancedConnectionPropertiesView"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.uiAutoReconnectGroup.ResumeLayout(False)
        Me.uiAutoReconnectGroup.PerformLayout()
        CType(Me.uiAutoReconnectDelay.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiAutoReconnectAttempts.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiMiscGroup.ResumeLayout(False)
        Me.uiMiscGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Private WithEvents uiOKButton As System.Windows.Forms.Button
    Private WithEvents uiCancelButton As System.Windows.Forms.Button
    Private WithEvents uiAutoReconnectGroup As System.Windows.Forms.GroupBox
    Private WithEvents uiAutoReconnectEnable As System.Windows.Forms.CheckBox
    Private WithEvents Label As System.Windows.Forms.Label
    Private WithEvents uiAutoReconnectAttemptsLbl As System.Windows.Forms.Label
    Private WithEvents uiMiscGroup As System.Windows.Forms.GroupBox
    Private WithEvents uiDownloadAfterReconnect As System.Windows.Forms.CheckBox
    Private WithEvents uiDownloadAfterInitConnect As System.Windows.Forms.CheckBox
    Private WithEvents uiAutoReconnectDelay As DevExpress.XtraEditors.SpinEdit
    Private WithEvents uiAutoReconnectAttempts As DevExpress.XtraEditors.SpinEdit
End Class
