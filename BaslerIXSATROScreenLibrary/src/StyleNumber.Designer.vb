Imports Basler.IXSATRO.CustomControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StyleNumber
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


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StyleNumber))
        Me.uiTitle = New Basler.IXSATRO.CustomControls.BaslerTitle
        Me.uiDeviceLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.uiStyleOptionsGroup = New System.Windows.Forms.GroupBox
        Me.uiStyleOptionsPanel = New System.Windows.Forms.TableLayoutPanel
        Me.uiStyleNumberGroup = New Basler.IXSATRO.CustomControls.BaslerGroupBox
        Me.uiStyleNumberPanel = New System.Windows.Forms.FlowLayoutPanel
        Me.uiUnknownStyleLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.InsertOptionContextMenu = New System.Windows.Forms.ContextMenu
        Me.InsertOptionMenuItem = New System.Windows.Forms.MenuItem
        Me.BaslerFlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.uiStyleOptionsGroup.SuspendLayout()
        Me.uiStyleNumberGroup.SuspendLayout()
        Me.uiStyleNumberPanel.SuspendLayout()
        Me.BaslerFlowLayoutPanel1.SuspendLayout()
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
        'uiTitle
        '
        resources.ApplyResources(Me.uiTitle, "uiTitle")
        Me.uiTitle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiTitle.Name = "uiTitle"
        Me.uiTitle.Tag = "0"
        '
        'uiDeviceLabel
        '
        resources.ApplyResources(Me.uiDeviceLabel, "uiDeviceLabel")
        Me.uiDeviceLabel.Name = "uiDeviceLabel"
        '
        'uiStyleOptionsGroup
        '
        Me.uiStyleOptionsGroup.Controls.Add(Me.uiStyleOptionsPanel)
        Me.uiStyleOptionsGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        resources.ApplyResources(Me.uiStyleOptionsGroup, "uiStyleOptionsGroup")
        Me.uiStyleOptionsGroup.Name = "uiStyleOptionsGroup"
        Me.uiStyleOptionsGroup.TabStop = False
        '
        'uiStyleOptionsPanel
        '
        resources.ApplyResources(Me.uiStyleOptionsPanel, "uiStyleOptionsPanel")
        Me.uiStyleOptionsPanel.Name = "uiStyleOptionsPanel"
        '
        'uiStyleNumberGroup
        '
        resources.ApplyResources(Me.uiStyleNumberGroup, "uiStyleNumberGroup")
        Me.uiStyleNumberGroup.Controls.Add(Me.uiStyleNumberPanel)
        Me.uiStyleNumberGroup.Controls.Add(Me.uiUnknownStyleLabel)
        Me.uiStyleNumberGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.uiStyleNumberGroup.Name = "uiStyleNumberGroup"
        Me.uiStyleNumberGroup.TabStop = False
        '
        'uiStyleNumberPanel
        '
        resources.ApplyResources(Me.uiStyleNumberPanel, "uiStyleNumberPanel")
        Me.uiStyleNumberPanel.Controls.Add(Me.uiDeviceLabel)
        Me.uiStyleNumberPanel.Name = "uiStyleNumberPanel"
        '
        'uiUnknownStyleLabel
        '
        resources.ApplyResources(Me.uiUnknownStyleLabel, "uiUnknownStyleLabel")
        Me.uiUnknownStyleLabel.ForeColor = System.Drawing.Color.Red
        Me.uiUnknownStyleLabel.Name = "uiUnknownStyleLabel"
        '
        'InsertOptionContextMenu
        '
        Me.InsertOptionContextMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.InsertOptionMenuItem})
        '
        'InsertOptionMenuItem
        '
        Me.InsertOptionMenuItem.Index = 0
        resources.ApplyResources(Me.InsertOptionMenuItem, "InsertOptionMenuItem")
        '
        'BaslerFlowLayoutPanel1
        '
        resources.ApplyResources(Me.BaslerFlowLayoutPanel1, "BaslerFlowLayoutPanel1")
        Me.BaslerFlowLayoutPanel1.Controls.Add(Me.uiTitle)
        Me.BaslerFlowLayoutPanel1.Controls.Add(Me.uiStyleNumberGroup)
        Me.BaslerFlowLayoutPanel1.Controls.Add(Me.uiStyleOptionsGroup)
        Me.BaslerFlowLayoutPanel1.Name = "BaslerFlowLayoutPanel1"
        '
        'StyleNumber
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.BaslerFlowLayoutPanel1)
        Me.Name = "StyleNumber"
        Me.TabText = "<StyleNumber>"
        Me.uiStyleOptionsGroup.ResumeLayout(False)
        Me.uiStyleOptionsGroup.PerformLayout()
        Me.uiStyleNumberGroup.ResumeLayout(False)
        Me.uiStyleNumberGroup.PerformLayout()
        Me.uiStyleNumberPanel.ResumeLayout(False)
        Me.uiStyleNumberPanel.PerformLayout()
        Me.BaslerFlowLayoutPanel1.ResumeLayout(False)
        Me.BaslerFlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents uiStyleNumberGroup As Basler.IXSATRO.CustomControls.BaslerGroupBox
    Public WithEvents uiDeviceLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Public WithEvents uiUnknownStyleLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents InsertOptionContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents InsertOptionMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents uiStyleNumberPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiStyleOptionsPanel As System.Windows.Forms.TableLayoutPanel
    Private WithEvents BaslerFlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Public WithEvents uiTitle As Basler.IXSATRO.CustomControls.BaslerTitle
    Friend WithEvents uiStyleOptionsGroup As System.Windows.Forms.GroupBox
End Class
