<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicPrintPreview
    Inherits Basler.Utilities.PrintPreview

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicPrintPreview))
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel1_Container = New DevExpress.XtraBars.Docking.ControlContainer()
        Me.XtraScrollableControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.uiStyleGroup = New DevExpress.XtraEditors.GroupControl()
        Me.uiShowBorders = New DevExpress.XtraEditors.CheckEdit()
        Me.uiPaperGroup = New DevExpress.XtraEditors.GroupControl()
        Me.uiPaperSize = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.uiOrientationGroup = New DevExpress.XtraEditors.GroupControl()
        Me.uiOrientationRadioGroup = New DevExpress.XtraEditors.RadioGroup()
        Me.uiScaleGroup = New DevExpress.XtraEditors.GroupControl()
        Me.uiPercentLabel = New DevExpress.XtraEditors.LabelControl()
        Me.uiScalePercentValue = New DevExpress.XtraEditors.SpinEdit()
        Me.uiScaleRadioGroup = New DevExpress.XtraEditors.RadioGroup()
        Me.uiViewsLabel = New DevExpress.XtraEditors.LabelControl()
        Me.uiLogicDiagramViews = New DevExpress.XtraEditors.CheckedListBoxControl()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockPanel1.SuspendLayout()
        Me.DockPanel1_Container.SuspendLayout()
        Me.XtraScrollableControl1.SuspendLayout()
        CType(Me.uiStyleGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiStyleGroup.SuspendLayout()
        CType(Me.uiShowBorders.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiPaperGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiPaperGroup.SuspendLayout()
        CType(Me.uiPaperSize.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiOrientationGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiOrientationGroup.SuspendLayout()
        CType(Me.uiOrientationRadioGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiScaleGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiScaleGroup.SuspendLayout()
        CType(Me.uiScalePercentValue.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiScaleRadioGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiLogicDiagramViews, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1})
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        '
        'DockPanel1
        '
        Me.DockPanel1.Appearance.BackColor = CType(resources.GetObject("DockPanel1.Appearance.BackColor"), System.Drawing.Color)
        Me.DockPanel1.Appearance.Options.UseBackColor = True
        Me.DockPanel1.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanel1.ID = New System.Guid("76c9cc17-ef36-4bc5-a843-b0c89f1d4ee8")
        resources.ApplyResources(Me.DockPanel1, "DockPanel1")
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockBottom = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.AllowDockRight = False
        Me.DockPanel1.Options.AllowDockTop = False
        Me.DockPanel1.Options.AllowFloating = False
        Me.DockPanel1.Options.FloatOnDblClick = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.Options.ShowMaximizeButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(238, 200)
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.Controls.Add(Me.XtraScrollableControl1)
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'XtraScrollableControl1
        '
        Me.XtraScrollableControl1.Controls.Add(Me.uiStyleGroup)
        Me.XtraScrollableControl1.Controls.Add(Me.uiPaperGroup)
        Me.XtraScrollableControl1.Controls.Add(Me.uiOrientationGroup)
        Me.XtraScrollableControl1.Controls.Add(Me.uiScaleGroup)
        Me.XtraScrollableControl1.Controls.Add(Me.uiViewsLabel)
        Me.XtraScrollableControl1.Controls.Add(Me.uiLogicDiagramViews)
        resources.ApplyResources(Me.XtraScrollableControl1, "XtraScrollableControl1")
        Me.XtraScrollableControl1.Name = "XtraScrollableControl1"
        '
        'uiStyleGroup
        '
        Me.uiStyleGroup.Controls.Add(Me.uiShowBorders)
        resources.ApplyResources(Me.uiStyleGroup, "uiStyleGroup")
        Me.uiStyleGroup.Name = "uiStyleGroup"
        '
        'uiShowBorders
        '
        resources.ApplyResources(Me.uiShowBorders, "uiShowBorders")
        Me.uiShowBorders.Name = "uiShowBorders"
        Me.uiShowBorders.Properties.Caption = resources.GetString("uiShowBorders.Properties.Caption")
        '
        'uiPaperGroup
        '
        Me.uiPaperGroup.Controls.Add(Me.uiPaperSize)
        resources.ApplyResources(Me.uiPaperGroup, "uiPaperGroup")
        Me.uiPaperGroup.Name = "uiPaperGroup"
        '
        'uiPaperSize
        '
        resources.ApplyResources(Me.uiPaperSize, "uiPaperSize")
        Me.uiPaperSize.Name = "uiPaperSize"
        Me.uiPaperSize.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("uiPaperSize.Properties.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.uiPaperSize.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'uiOrientationGroup
        '
        Me.uiOrientationGroup.Controls.Add(Me.uiOrientationRadioGroup)
        resources.ApplyResources(Me.uiOrientationGroup, "uiOrientationGroup")
        Me.uiOrientationGroup.Name = "uiOrientationGroup"
        '
        'uiOrientationRadioGroup
        '
        resources.ApplyResources(Me.uiOrientationRadioGroup, "uiOrientationRadioGroup")
        Me.uiOrientationRadioGroup.Name = "uiOrientationRadioGroup"
        Me.uiOrientationRadioGroup.Properties.Appearance.BackColor = CType(resources.GetObject("uiOrientationRadioGroup.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.uiOrientationRadioGroup.Properties.Appearance.Options.UseBackColor = True
        Me.uiOrientationRadioGroup.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiOrientationRadioGroup.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiOrientationRadioGroup.Properties.Items"), Object), resources.GetString("uiOrientationRadioGroup.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiOrientationRadioGroup.Properties.Items2"), Object), resources.GetString("uiOrientationRadioGroup.Properties.Items3"))})
        '
        'uiScaleGroup
        '
        Me.uiScaleGroup.Controls.Add(Me.uiPercentLabel)
        Me.uiScaleGroup.Controls.Add(Me.uiScalePercentValue)
        Me.uiScaleGroup.Controls.Add(Me.uiScaleRadioGroup)
        resources.ApplyResources(Me.uiScaleGroup, "uiScaleGroup")
        Me.uiScaleGroup.Name = "uiScaleGroup"
        '
        'uiPercentLabel
        '
        resources.ApplyResources(Me.uiPercentLabel, "uiPercentLabel")
        Me.uiPercentLabel.Name = "uiPercentLabel"
        '
        'uiScalePercentValue
        '
        resources.ApplyResources(Me.uiScalePercentValue, "uiScalePercentValue")
        Me.uiScalePercentValue.Name = "uiScalePercentValue"
        Me.uiScalePercentValue.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.uiScalePercentValue.Properties.IsFloatValue = False
        Me.uiScalePercentValue.Properties.Mask.EditMask = resources.GetString("uiScalePercentValue.Properties.Mask.EditMask")
        Me.uiScalePercentValue.Properties.MaxValue = New Decimal(New Integer() {10000, 0, 0, 0})
        '
        'uiScaleRadioGroup
        '
        resources.ApplyResources(Me.uiScaleRadioGroup, "uiScaleRadioGroup")
        Me.uiScaleRadioGroup.Name = "uiScaleRadioGroup"
        Me.uiScaleRadioGroup.Properties.Appearance.BackColor = CType(resources.GetObject("uiScaleRadioGroup.Properties.Appearance.BackColor"), System.Drawing.Color)
        Me.uiScaleRadioGroup.Properties.Appearance.Options.UseBackColor = True
        Me.uiScaleRadioGroup.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.uiScaleRadioGroup.Properties.Items.AddRange(New DevExpress.XtraEditors.Controls.RadioGroupItem() {New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiScaleRadioGroup.Properties.Items"), Object), resources.GetString("uiScaleRadioGroup.Properties.Items1")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiScaleRadioGroup.Properties.Items2"), Object), resources.GetString("uiScaleRadioGroup.Properties.Items3")), New DevExpress.XtraEditors.Controls.RadioGroupItem(CType(resources.GetObject("uiScaleRadioGroup.Properties.Items4"), Object), resources.GetString("uiScaleRadioGroup.Properties.Items5"))})
        '
        'uiViewsLabel
        '
        resources.ApplyResources(Me.uiViewsLabel, "uiViewsLabel")
        Me.uiViewsLabel.Name = "uiViewsLabel"
        '
        'uiLogicDiagramViews
        '
        Me.uiLogicDiagramViews.CheckOnClick = True
        resources.ApplyResources(Me.uiLogicDiagramViews, "uiLogicDiagramViews")
        Me.uiLogicDiagramViews.Name = "uiLogicDiagramViews"
        '
        'LogicPrintPreview
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.DockPanel1)
        Me.Name = "LogicPrintPreview"
        Me.Controls.SetChildIndex(Me.DockPanel1, 0)
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockPanel1.ResumeLayout(False)
        Me.DockPanel1_Container.ResumeLayout(False)
        Me.XtraScrollableControl1.ResumeLayout(False)
        Me.XtraScrollableControl1.PerformLayout()
        CType(Me.uiStyleGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiStyleGroup.ResumeLayout(False)
        CType(Me.uiShowBorders.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiPaperGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiPaperGroup.ResumeLayout(False)
        CType(Me.uiPaperSize.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiOrientationGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiOrientationGroup.ResumeLayout(False)
        CType(Me.uiOrientationRadioGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiScaleGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiScaleGroup.ResumeLayout(False)
        Me.uiScaleGroup.PerformLayout()
        CType(Me.uiScalePercentValue.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiScaleRadioGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiLogicDiagramViews, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DockManager1 As DevExpress.XtraBars.Docking.DockManager
    Friend WithEvents DockPanel1 As DevExpress.XtraBars.Docking.DockPanel
    Friend WithEvents DockPanel1_Container As DevExpress.XtraBars.Docking.ControlContainer
    Friend WithEvents uiPercentLabel1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraScrollableControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents uiStyleGroup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents uiShowBorders As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents uiPaperGroup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents uiPaperSize As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents uiOrientationGroup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents uiOrientationRadioGroup As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents uiScaleGroup As DevExpress.XtraEditors.GroupControl
    Friend WithEvents uiPercentLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents uiScalePercentValue As DevExpress.XtraEditors.SpinEdit
    Friend WithEvents uiScaleRadioGroup As DevExpress.XtraEditors.RadioGroup
    Friend WithEvents uiViewsLabel As DevExpress.XtraEditors.LabelControl
    Friend WithEvents uiLogicDiagramViews As DevExpress.XtraEditors.CheckedListBoxControl

End Class
