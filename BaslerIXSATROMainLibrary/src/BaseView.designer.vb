Imports Basler.IXSATRO.LogicLibrary2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseView))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiTabMenuPage = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.uiCloseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCloseAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiCloseAllButThisMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.uiToolTipController = New DevExpress.Utils.ToolTipController(Me.components)
        Me.uiTabMenuPage.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.ReshowDelay = 100
        '
        'uiTabMenuPage
        '
        Me.uiTabMenuPage.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.uiCloseMenuItem, Me.uiCloseAllMenuItem, Me.uiCloseAllButThisMenuItem})
        Me.uiTabMenuPage.Name = "uiTabMenuPage"
        resources.ApplyResources(Me.uiTabMenuPage, "uiTabMenuPage")
        '
        'uiCloseMenuItem
        '
        Me.uiCloseMenuItem.Name = "uiCloseMenuItem"
        resources.ApplyResources(Me.uiCloseMenuItem, "uiCloseMenuItem")
        '
        'uiCloseAllMenuItem
        '
        Me.uiCloseAllMenuItem.Name = "uiCloseAllMenuItem"
        resources.ApplyResources(Me.uiCloseAllMenuItem, "uiCloseAllMenuItem")
        '
        'uiCloseAllButThisMenuItem
        '
        Me.uiCloseAllButThisMenuItem.Name = "uiCloseAllButThisMenuItem"
        resources.ApplyResources(Me.uiCloseAllButThisMenuItem, "uiCloseAllButThisMenuItem")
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
        Me.uiToolTipController.Rounded = True
        Me.uiToolTipController.RoundRadius = 4
        '
        'BaseView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.Document
        Me.KeyPreview = True
        Me.Name = "BaseView"
        Me.uiTabMenuPage.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiTabMenuPage As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents uiCloseMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCloseAllMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uiCloseAllButThisMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents uiToolTipController As DevExpress.Utils.ToolTipController
End Class
