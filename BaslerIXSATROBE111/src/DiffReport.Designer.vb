<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiffReport
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiffReport))
        Me.uiDownload = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiTrigger = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiDownloadDebug = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSaveToFile = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiRpt = New System.Windows.Forms.TextBox()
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
        'uiDownloadDebug
        '
        resources.ApplyResources(Me.uiDownloadDebug, "uiDownloadDebug")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiDownloadDebug, CType(resources.GetObject("uiDownloadDebug.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiDownloadDebug.Initialized = False
        Me.uiDownloadDebug.Name = "uiDownloadDebug"
        Me.uiDownloadDebug.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiDownloadDebug.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiDownloadDebug.PromptOnClick = False
        Me.uiDownloadDebug.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiDownloadDebug, resources.GetString("uiDownloadDebug.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiDownloadDebug, resources.GetString("uiDownloadDebug.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiDownloadDebug, CType(resources.GetObject("uiDownloadDebug.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiDownloadDebug.UseVisualStyleBackColor = True
        '
        'uiSaveToFile
        '
        resources.ApplyResources(Me.uiSaveToFile, "uiSaveToFile")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiSaveToFile, CType(resources.GetObject("uiSaveToFile.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiSaveToFile.Initialized = False
        Me.uiSaveToFile.Name = "uiSaveToFile"
        Me.uiSaveToFile.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSaveToFile.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSaveToFile.PromptOnClick = False
        Me.uiSaveToFile.ShowFailureMessage = False
        Me.uiToolTipController.SetTitle(Me.uiSaveToFile, resources.GetString("uiSaveToFile.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiSaveToFile, resources.GetString("uiSaveToFile.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiSaveToFile, CType(resources.GetObject("uiSaveToFile.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.uiSaveToFile.UseVisualStyleBackColor = True
        '
        'uiRpt
        '
        resources.ApplyResources(Me.uiRpt, "uiRpt")
        Me.uiToolTipController.SetAllowHtmlText(Me.uiRpt, CType(resources.GetObject("uiRpt.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.uiRpt.BackColor = System.Drawing.SystemColors.Control
        Me.uiRpt.Name = "uiRpt"
        Me.uiRpt.ReadOnly = True
        Me.uiToolTipController.SetTitle(Me.uiRpt, resources.GetString("uiRpt.Title"))
        Me.uiToolTipController.SetToolTip(Me.uiRpt, resources.GetString("uiRpt.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me.uiRpt, CType(resources.GetObject("uiRpt.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        '
        'DiffReport
        '
        resources.ApplyResources(Me, "$this")
        Me.uiToolTipController.SetAllowHtmlText(Me, CType(resources.GetObject("$this.AllowHtmlText"), DevExpress.Utils.DefaultBoolean))
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiRpt)
        Me.Controls.Add(Me.uiTrigger)
        Me.Controls.Add(Me.uiDownloadDebug)
        Me.Controls.Add(Me.uiSaveToFile)
        Me.Controls.Add(Me.uiDownload)
        Me.DisableAutoFont = True
        Me.Name = "DiffReport"
        Me.uiToolTipController.SetTitle(Me, resources.GetString("$this.Title"))
        Me.uiToolTipController.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.uiToolTipController.SetToolTipIconType(Me, CType(resources.GetObject("$this.ToolTipIconType"), DevExpress.Utils.ToolTipIconType))
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiDownload As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiTrigger As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiDownloadDebug As CustomControls.BaslerButton
    Friend WithEvents uiSaveToFile As IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiRpt As System.Windows.Forms.TextBox

End Class
