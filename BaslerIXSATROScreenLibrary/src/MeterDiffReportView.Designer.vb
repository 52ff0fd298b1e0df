<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MeterDiffReportView
    Inherits MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MeterDiffReportView))
        Me.uiTopPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiDownload = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTrigger = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.uiPreview = New Basler.IXSATRO.CustomControls.PrintPreviewControl()
        Me.uiTopPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        Me.uiToolTipController.Appearance.Image = CType(resources.GetObject("uiToolTipController.Appearance.Image"), System.Drawing.Image)
        Me.uiToolTipController.Appearance.Options.UseBackColor = True
        Me.uiToolTipController.Appearance.Options.UseBorderColor = True
        Me.uiToolTipController.Appearance.Options.UseFont = True
        Me.uiToolTipController.Appearance.Options.UseForeColor = True
        Me.uiToolTipController.AppearanceTitle.Font = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Font"), System.Drawing.Font)
        Me.uiToolTipController.AppearanceTitle.ForeColor = CType(resources.GetObject("uiToolTipController.AppearanceTitle.ForeColor"), System.Drawing.Color)
        Me.uiToolTipController.AppearanceTitle.GradientMode = CType(resources.GetObject("uiToolTipController.AppearanceTitle.GradientMode"), System.Drawing.Drawing2D.LinearGradientMode)
        Me.uiToolTipController.AppearanceTitle.Image = CType(resources.GetObject("uiToolTipController.AppearanceTitle.Image"), System.Drawing.Image)
        Me.uiToolTipController.AppearanceTitle.Options.UseFont = True
        Me.uiToolTipController.AppearanceTitle.Options.UseForeColor = True
        '
        'uiTopPanel
        '
        resources.ApplyResources(Me.uiTopPanel, "uiTopPanel")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTopPanel, CType(resources.GetObject("uiTopPanel.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTopPanel.Controls.Add(Me.uiDownload)
        Me.uiTopPanel.Controls.Add(Me.uiTrigger)
        Me.uiTopPanel.Name = "uiTopPanel"
        Me.uiToolTipController.SetTitle(Me.uiTopPanel, resources.GetString("uiTopPanel.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTopPanel, resources.GetString("uiTopPanel.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTopPanel, CType(resources.GetObject("uiTopPanel.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiDownload
        '
        resources.ApplyResources(Me.uiDownload, "uiDownload")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDownload, CType(resources.GetObject("uiDownload.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDownload.Initialized = False
        Me.uiDownload.Name = "uiDownload"
        Me.uiDownload.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDownload.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDownload.PromptOnClick = False
        Me.uiDownload.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiDownload, resources.GetString("uiDownload.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDownload, resources.GetString("uiDownload.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDownload, CType(resources.GetObject("uiDownload.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiDownload.UseVisualStyleBackColor = True
        '
        'uiTrigger
        '
        resources.ApplyResources(Me.uiTrigger, "uiTrigger")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiTrigger, CType(resources.GetObject("uiTrigger.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiTrigger.Initialized = False
        Me.uiTrigger.Name = "uiTrigger"
        Me.uiTrigger.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiTrigger.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiTrigger.PromptOnClick = False
        Me.uiTrigger.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiTrigger, resources.GetString("uiTrigger.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiTrigger, resources.GetString("uiTrigger.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiTrigger, CType(resources.GetObject("uiTrigger.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTrigger.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.uiToolTipController.SetAllowHtmlText(Me.Panel1, CType(resources.GetObject("Panel1.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.Panel1.Controls.Add(Me.uiPreview)
        Me.Panel1.Name = "Panel1"
        Me.uiToolTipController.SetTitle(Me.Panel1, resources.GetString("Panel1.Title"))
        Me.uiToolTipController.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.Panel1, CType(resources.GetObject("Panel1.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'uiPreview
        '
        resources.ApplyResources(Me.uiPreview, "uiPreview")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiPreview, CType(resources.GetObject("uiPreview.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiPreview.Name = "uiPreview"
        Me.uiToolTipController.SetTitle(Me.uiPreview, resources.GetString("uiPreview.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiPreview, resources.GetString("uiPreview.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiPreview, CType(resources.GetObject("uiPreview.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'MeterDiffReportView
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.uiTopPanel)
        Me.Name = "MeterDiffReportView"
        Me.TabText = "MeterDiffReportView"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiTopPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents uiTopPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiDownload As CustomControls.BaslerButton
    Friend WithEvents uiTrigger As CustomControls.BaslerButton
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents uiPreview As CustomControls.PrintPreviewControl

End Class
