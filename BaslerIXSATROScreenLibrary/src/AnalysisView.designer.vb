<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AnalysisView
    Inherits MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AnalysisView))
        Me.TimePerDivRepository = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.uiOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.uiSave = New DevExpress.XtraBars.BarButtonItem()
        Me.uiPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.uiStart = New DevExpress.XtraBars.BarButtonItem()
        Me.uiStop = New DevExpress.XtraBars.BarButtonItem()
        Me.uiClear = New DevExpress.XtraBars.BarButtonItem()
        Me.uiOptions = New DevExpress.XtraBars.BarButtonItem()
        Me.uiWindowSize = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.uiFreqResp = New DevExpress.XtraBars.BarButtonItem()
        Me.uiTimeResp = New DevExpress.XtraBars.BarButtonItem()
        Me.uiStepResp = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.uiGraphTable = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.TimePerDivRepository, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'TimePerDivRepository
        '
        Me.TimePerDivRepository.AllowFocused = False
        resources.ApplyResources(Me.TimePerDivRepository, "TimePerDivRepository")
        Me.TimePerDivRepository.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("TimePerDivRepository.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.TimePerDivRepository.Items.AddRange(New Object() {resources.GetString("TimePerDivRepository.Items"), resources.GetString("TimePerDivRepository.Items1")})
        Me.TimePerDivRepository.Name = "TimePerDivRepository"
        Me.TimePerDivRepository.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiSave, Me.uiOpen, Me.uiPrint, Me.uiStart, Me.uiStop, Me.uiClear, Me.BarButtonItem7, Me.uiWindowSize, Me.uiOptions, Me.uiFreqResp, Me.uiTimeResp, Me.uiStepResp})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 16
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1})
        Me.BarManager1.ShowFullMenus = True
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiOpen, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiSave, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiPrint, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiStart, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiStop, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiClear, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiOptions, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiWindowSize, "", True, True, True, 0, Nothing, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFreqResp, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiTimeResp), New DevExpress.XtraBars.LinkPersistInfo(Me.uiStepResp)})
        Me.Bar2.OptionsBar.AllowQuickCustomization = False
        Me.Bar2.OptionsBar.DisableClose = True
        Me.Bar2.OptionsBar.DisableCustomization = True
        Me.Bar2.OptionsBar.DrawDragBorder = False
        Me.Bar2.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.Bar2, "Bar2")
        '
        'uiOpen
        '
        resources.ApplyResources(Me.uiOpen, "uiOpen")
        Me.uiOpen.Glyph = My.Resources.Resources.uiOpen_Image
        Me.uiOpen.Id = 1
        Me.uiOpen.Name = "uiOpen"
        '
        'uiSave
        '
        resources.ApplyResources(Me.uiSave, "uiSave")
        Me.uiSave.Glyph = My.Resources.Resources.uiSave_Image
        Me.uiSave.Id = 2
        Me.uiSave.Name = "uiSave"
        '
        'uiPrint
        '
        resources.ApplyResources(Me.uiPrint, "uiPrint")
        Me.uiPrint.Glyph = My.Resources.Resources.uiPrint_Image
        Me.uiPrint.Id = 3
        Me.uiPrint.Name = "uiPrint"
        '
        'uiStart
        '
        resources.ApplyResources(Me.uiStart, "uiStart")
        Me.uiStart.Enabled = False
        Me.uiStart.Glyph = My.Resources.Resources.uiStart_Image
        Me.uiStart.Id = 4
        Me.uiStart.Name = "uiStart"
        '
        'uiStop
        '
        resources.ApplyResources(Me.uiStop, "uiStop")
        Me.uiStop.Enabled = False
        Me.uiStop.Glyph = My.Resources.Resources.uiStop_Image
        Me.uiStop.Id = 5
        Me.uiStop.Name = "uiStop"
        '
        'uiClear
        '
        resources.ApplyResources(Me.uiClear, "uiClear")
        Me.uiClear.Glyph = My.Resources.Resources.uiClear_Image
        Me.uiClear.Id = 6
        Me.uiClear.Name = "uiClear"
        '
        'uiOptions
        '
        resources.ApplyResources(Me.uiOptions, "uiOptions")
        Me.uiOptions.Glyph = My.Resources.Resources.PropertiesHS
        Me.uiOptions.Id = 9
        Me.uiOptions.Name = "uiOptions"
        '
        'uiWindowSize
        '
        resources.ApplyResources(Me.uiWindowSize, "uiWindowSize")
        Me.uiWindowSize.Edit = Me.RepositoryItemComboBox1
        Me.uiWindowSize.Id = 8
        Me.uiWindowSize.Name = "uiWindowSize"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoComplete = False
        resources.ApplyResources(Me.RepositoryItemComboBox1, "RepositoryItemComboBox1")
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.PopupSizeable = True
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'uiFreqResp
        '
        resources.ApplyResources(Me.uiFreqResp, "uiFreqResp")
        Me.uiFreqResp.Id = 10
        Me.uiFreqResp.Name = "uiFreqResp"
        '
        'uiTimeResp
        '
        resources.ApplyResources(Me.uiTimeResp, "uiTimeResp")
        Me.uiTimeResp.Id = 11
        Me.uiTimeResp.Name = "uiTimeResp"
        '
        'uiStepResp
        '
        resources.ApplyResources(Me.uiStepResp, "uiStepResp")
        Me.uiStepResp.Id = 12
        Me.uiStepResp.Name = "uiStepResp"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        '
        'BarButtonItem7
        '
        resources.ApplyResources(Me.BarButtonItem7, "BarButtonItem7")
        Me.BarButtonItem7.Id = 7
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'uiGraphTable
        '
        resources.ApplyResources(Me.uiGraphTable, "uiGraphTable")
        Me.uiGraphTable.Name = "uiGraphTable"
        '
        'AnalysisView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.uiGraphTable)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "AnalysisView"
        Me.TabText = "Real Time Monitoring"
        CType(Me.TimePerDivRepository, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TimePerDivRepository As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Private WithEvents Bar2 As DevExpress.XtraBars.Bar
    Private WithEvents uiOpen As DevExpress.XtraBars.BarButtonItem
    Private WithEvents uiSave As DevExpress.XtraBars.BarButtonItem
    Private WithEvents uiPrint As DevExpress.XtraBars.BarButtonItem
    Private WithEvents uiClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiStart As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiStop As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiWindowSize As DevExpress.XtraBars.BarEditItem
    Friend WithEvents uiOptions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFreqResp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiTimeResp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiStepResp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiGraphTable As System.Windows.Forms.TableLayoutPanel

End Class
