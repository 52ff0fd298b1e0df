<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GridSettingsView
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
    Friend WithEvents BaslerDataTree1 As Basler.IXSATRO.CustomControls.BaslerDataTree
    Friend WithEvents uiGridViewTitle As Basler.IXSATRO.CustomControls.BaslerTitle

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GridSettingsView))
        Me.BaslerDataTree1 = New Basler.IXSATRO.CustomControls.BaslerDataTree()
        Me.uiGridViewTitle = New Basler.IXSATRO.CustomControls.BaslerTitle()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.BaslerDataTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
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
        'BaslerDataTree1
        '
        Me.BaslerDataTree1.AllowSorting = False
        Me.BaslerDataTree1.AllowUserToResizeRows = False
        Me.BaslerDataTree1.Appearance.Row.Font = CType(resources.GetObject("BaslerDataTree1.Appearance.Row.Font"), System.Drawing.Font)
        Me.BaslerDataTree1.Appearance.Row.Options.UseFont = True
        Me.BaslerDataTree1.DataChangeInProcess = False
        resources.ApplyResources(Me.BaslerDataTree1, "BaslerDataTree1")
        Me.BaslerDataTree1.Name = "BaslerDataTree1"
        Me.BaslerDataTree1.OptionsBehavior.ResizeNodes = False
        Me.BaslerDataTree1.OptionsMenu.EnableColumnMenu = False
        Me.BaslerDataTree1.OptionsMenu.EnableFooterMenu = False
        Me.BaslerDataTree1.PreviousCell = Nothing
        Me.BaslerDataTree1.PreviousRowIndex = 0
        '
        'uiGridViewTitle
        '
        resources.ApplyResources(Me.uiGridViewTitle, "uiGridViewTitle")
        Me.uiGridViewTitle.Name = "uiGridViewTitle"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.uiGridViewTitle)
        Me.FlowLayoutPanel1.Controls.Add(Me.BaslerDataTree1)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'GridSettingsView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Name = "GridSettingsView"
        CType(Me.BaslerDataTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
End Class
