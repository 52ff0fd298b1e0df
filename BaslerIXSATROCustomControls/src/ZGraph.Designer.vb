<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ZGraph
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ZGraph))
    Me.imgList = New System.Windows.Forms.ImageList(Me.components)
    Me.uiPanelCursor = New System.Windows.Forms.Panel()
    Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
    Me.uiPanelCursor1 = New System.Windows.Forms.FlowLayoutPanel()
    Me.uiC1Label = New System.Windows.Forms.Label()
    Me.uiCursor1 = New System.Windows.Forms.TrackBar()
    Me.uiPanelCursor2 = New System.Windows.Forms.FlowLayoutPanel()
    Me.uiC2Label = New System.Windows.Forms.Label()
    Me.uiCursor2 = New System.Windows.Forms.TrackBar()
    Me.uiGraphStatusPanel = New System.Windows.Forms.Panel()
    Me.uiGph = New ZedGraph.ZedGraphControl()
    Me.uiGphTimer = New System.Windows.Forms.Timer(Me.components)
    Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
    Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
    Me.uiStatusBar = New DevExpress.XtraBars.Bar()
    Me.uiChangeCursorDisplay = New DevExpress.XtraBars.BarButtonItem()
    Me.uiXCoord = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
    Me.uiYCoord = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
    Me.uidxCoord = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
    Me.uidYCoord = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTextEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
    Me.uiPicZoom = New DevExpress.XtraBars.BarButtonItem()
    Me.uiXZoom = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemTrackBar()
    Me.uiZoomReset = New DevExpress.XtraBars.BarButtonItem()
    Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
    Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
    Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTrackBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemTrackBar()
    Me.BarEditItem2 = New DevExpress.XtraBars.BarEditItem()
    Me.RepositoryItemTrackBar3 = New DevExpress.XtraEditors.Repository.RepositoryItemTrackBar()
    Me.uiPanelCursor.SuspendLayout()
    Me.FlowLayoutPanel1.SuspendLayout()
    Me.uiPanelCursor1.SuspendLayout()
    CType(Me.uiCursor1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.uiPanelCursor2.SuspendLayout()
    CType(Me.uiCursor2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.uiGraphStatusPanel.SuspendLayout()
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.RepositoryItemTrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'imgList
    '
    Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imgList.TransparentColor = System.Drawing.Color.Transparent
    Me.imgList.Images.SetKeyName(0, "popup-close.png")
    Me.imgList.Images.SetKeyName(1, "closewin.png")
    '
    'uiPanelCursor
    '
    resources.ApplyResources(Me.uiPanelCursor, "uiPanelCursor")
    Me.uiPanelCursor.BackColor = System.Drawing.Color.DarkGray
    Me.uiPanelCursor.Controls.Add(Me.FlowLayoutPanel1)
    Me.uiPanelCursor.Name = "uiPanelCursor"
    '
    'FlowLayoutPanel1
    '
    resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
    Me.FlowLayoutPanel1.Controls.Add(Me.uiPanelCursor1)
    Me.FlowLayoutPanel1.Controls.Add(Me.uiPanelCursor2)
    Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
    '
    'uiPanelCursor1
    '
    resources.ApplyResources(Me.uiPanelCursor1, "uiPanelCursor1")
    Me.uiPanelCursor1.BackColor = System.Drawing.Color.DarkGray
    Me.uiPanelCursor1.Controls.Add(Me.uiC1Label)
    Me.uiPanelCursor1.Controls.Add(Me.uiCursor1)
    Me.uiPanelCursor1.Name = "uiPanelCursor1"
    '
    'uiC1Label
    '
    resources.ApplyResources(Me.uiC1Label, "uiC1Label")
    Me.uiC1Label.Name = "uiC1Label"
    Me.uiToolTip.SetToolTip(Me.uiC1Label, resources.GetString("uiC1Label.ToolTip"))
    '
    'uiCursor1
    '
    resources.ApplyResources(Me.uiCursor1, "uiCursor1")
    Me.uiCursor1.BackColor = System.Drawing.Color.DarkGray
    Me.uiCursor1.LargeChange = 10
    Me.uiCursor1.Maximum = 100
    Me.uiCursor1.Name = "uiCursor1"
    Me.uiCursor1.TickFrequency = 10
    Me.uiCursor1.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'uiPanelCursor2
    '
    resources.ApplyResources(Me.uiPanelCursor2, "uiPanelCursor2")
    Me.uiPanelCursor2.Controls.Add(Me.uiC2Label)
    Me.uiPanelCursor2.Controls.Add(Me.uiCursor2)
    Me.uiPanelCursor2.Name = "uiPanelCursor2"
    '
    'uiC2Label
    '
    resources.ApplyResources(Me.uiC2Label, "uiC2Label")
    Me.uiC2Label.Name = "uiC2Label"
    Me.uiToolTip.SetToolTip(Me.uiC2Label, resources.GetString("uiC2Label.ToolTip"))
    '
    'uiCursor2
    '
    resources.ApplyResources(Me.uiCursor2, "uiCursor2")
    Me.uiCursor2.BackColor = System.Drawing.Color.DarkGray
    Me.uiCursor2.LargeChange = 10
    Me.uiCursor2.Maximum = 100
    Me.uiCursor2.Name = "uiCursor2"
    Me.uiCursor2.TickFrequency = 10
    Me.uiCursor2.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'uiGraphStatusPanel
    '
    Me.uiGraphStatusPanel.Controls.Add(Me.uiGph)
    resources.ApplyResources(Me.uiGraphStatusPanel, "uiGraphStatusPanel")
    Me.uiGraphStatusPanel.Name = "uiGraphStatusPanel"
    '
    'uiGph
    '
    Me.uiGph.BackColor = System.Drawing.SystemColors.Control
    resources.ApplyResources(Me.uiGph, "uiGph")
    Me.uiGph.EditModifierKeys = System.Windows.Forms.Keys.None
    Me.uiGph.IsEnableHPan = False
    Me.uiGph.IsEnableHZoom = False
    Me.uiGph.IsEnableVPan = False
    Me.uiGph.IsEnableVZoom = False
    Me.uiGph.Name = "uiGph"
    Me.uiGph.ScrollGrace = 0R
    Me.uiGph.ScrollMaxX = 0R
    Me.uiGph.ScrollMaxY = 0R
    Me.uiGph.ScrollMaxY2 = 0R
    Me.uiGph.ScrollMinX = 0R
    Me.uiGph.ScrollMinY = 0R
    Me.uiGph.ScrollMinY2 = 0R
    '
    'uiGphTimer
    '
    Me.uiGphTimer.Interval = 500
    '
    'BarManager1
    '
    Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiStatusBar})
    Me.BarManager1.DockControls.Add(Me.barDockControlTop)
    Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
    Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
    Me.BarManager1.DockControls.Add(Me.barDockControlRight)
    Me.BarManager1.Form = Me
    Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiChangeCursorDisplay, Me.uiXCoord, Me.uiYCoord, Me.uidxCoord, Me.uidYCoord, Me.uiPicZoom, Me.uiXZoom, Me.uiZoomReset, Me.BarEditItem1, Me.BarEditItem2})
    Me.BarManager1.MaxItemId = 13
    Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit2, Me.RepositoryItemTextEdit3, Me.RepositoryItemTextEdit4, Me.RepositoryItemTrackBar1, Me.RepositoryItemTrackBar2, Me.RepositoryItemTrackBar3})
    Me.BarManager1.ShowFullMenus = True
    Me.BarManager1.StatusBar = Me.uiStatusBar
    '
    'uiStatusBar
    '
    Me.uiStatusBar.BarAppearance.Normal.BackColor = CType(resources.GetObject("uiStatusBar.BarAppearance.Normal.BackColor"), System.Drawing.Color)
    Me.uiStatusBar.BarAppearance.Normal.Options.UseBackColor = True
    Me.uiStatusBar.BarName = "Status bar"
    Me.uiStatusBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
    Me.uiStatusBar.DockCol = 0
    Me.uiStatusBar.DockRow = 0
    Me.uiStatusBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
    Me.uiStatusBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiChangeCursorDisplay), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiXCoord, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uiYCoord, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uidxCoord, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, Me.uidYCoord, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPicZoom, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiXZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.uiZoomReset)})
    Me.uiStatusBar.OptionsBar.AllowQuickCustomization = False
    Me.uiStatusBar.OptionsBar.DrawDragBorder = False
    Me.uiStatusBar.OptionsBar.UseWholeRow = True
    resources.ApplyResources(Me.uiStatusBar, "uiStatusBar")
    '
    'uiChangeCursorDisplay
    '
    resources.ApplyResources(Me.uiChangeCursorDisplay, "uiChangeCursorDisplay")
    Me.uiChangeCursorDisplay.Glyph = Global.Basler.IXSATRO.CustomControls.My.Resources.Resources.uiChangeCursorDisplay_Image
    Me.uiChangeCursorDisplay.Id = 0
    Me.uiChangeCursorDisplay.Name = "uiChangeCursorDisplay"
    '
    'uiXCoord
    '
    resources.ApplyResources(Me.uiXCoord, "uiXCoord")
    Me.uiXCoord.Edit = Me.RepositoryItemTextEdit1
    Me.uiXCoord.Id = 1
    Me.uiXCoord.ItemAppearance.Disabled.BackColor = CType(resources.GetObject("uiXCoord.ItemAppearance.Disabled.BackColor"), System.Drawing.Color)
    Me.uiXCoord.ItemAppearance.Disabled.Options.UseBackColor = True
    Me.uiXCoord.Name = "uiXCoord"
    '
    'RepositoryItemTextEdit1
    '
    resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
    Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
    Me.RepositoryItemTextEdit1.ReadOnly = True
    '
    'uiYCoord
    '
    resources.ApplyResources(Me.uiYCoord, "uiYCoord")
    Me.uiYCoord.Edit = Me.RepositoryItemTextEdit2
    Me.uiYCoord.Id = 3
    Me.uiYCoord.ItemAppearance.Disabled.BackColor = CType(resources.GetObject("uiYCoord.ItemAppearance.Disabled.BackColor"), System.Drawing.Color)
    Me.uiYCoord.ItemAppearance.Disabled.Options.UseBackColor = True
    Me.uiYCoord.Name = "uiYCoord"
    '
    'RepositoryItemTextEdit2
    '
    resources.ApplyResources(Me.RepositoryItemTextEdit2, "RepositoryItemTextEdit2")
    Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
    Me.RepositoryItemTextEdit2.ReadOnly = True
    '
    'uidxCoord
    '
    resources.ApplyResources(Me.uidxCoord, "uidxCoord")
    Me.uidxCoord.Edit = Me.RepositoryItemTextEdit3
    Me.uidxCoord.Id = 4
    Me.uidxCoord.ItemAppearance.Disabled.BackColor = CType(resources.GetObject("uidxCoord.ItemAppearance.Disabled.BackColor"), System.Drawing.Color)
    Me.uidxCoord.ItemAppearance.Disabled.Options.UseBackColor = True
    Me.uidxCoord.Name = "uidxCoord"
    '
    'RepositoryItemTextEdit3
    '
    resources.ApplyResources(Me.RepositoryItemTextEdit3, "RepositoryItemTextEdit3")
    Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
    Me.RepositoryItemTextEdit3.ReadOnly = True
    '
    'uidYCoord
    '
    resources.ApplyResources(Me.uidYCoord, "uidYCoord")
    Me.uidYCoord.Edit = Me.RepositoryItemTextEdit4
    Me.uidYCoord.Id = 5
    Me.uidYCoord.ItemAppearance.Disabled.BackColor = CType(resources.GetObject("uidYCoord.ItemAppearance.Disabled.BackColor"), System.Drawing.Color)
    Me.uidYCoord.ItemAppearance.Disabled.Options.UseBackColor = True
    Me.uidYCoord.Name = "uidYCoord"
    '
    'RepositoryItemTextEdit4
    '
    resources.ApplyResources(Me.RepositoryItemTextEdit4, "RepositoryItemTextEdit4")
    Me.RepositoryItemTextEdit4.Name = "RepositoryItemTextEdit4"
    Me.RepositoryItemTextEdit4.ReadOnly = True
    '
    'uiPicZoom
    '
    Me.uiPicZoom.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
    resources.ApplyResources(Me.uiPicZoom, "uiPicZoom")
    Me.uiPicZoom.Glyph = Global.Basler.IXSATRO.CustomControls.My.Resources.Resources.uiPicZoom_Image
    Me.uiPicZoom.Id = 6
    Me.uiPicZoom.Name = "uiPicZoom"
    '
    'uiXZoom
    '
    Me.uiXZoom.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Left
    Me.uiXZoom.AutoFillWidth = True
    resources.ApplyResources(Me.uiXZoom, "uiXZoom")
    Me.uiXZoom.Edit = Me.RepositoryItemTrackBar1
    Me.uiXZoom.Id = 7
    Me.uiXZoom.ItemAppearance.Normal.BackColor = CType(resources.GetObject("uiXZoom.ItemAppearance.Normal.BackColor"), System.Drawing.Color)
    Me.uiXZoom.ItemAppearance.Normal.Options.UseBackColor = True
    Me.uiXZoom.ItemAppearance.Pressed.BackColor = CType(resources.GetObject("uiXZoom.ItemAppearance.Pressed.BackColor"), System.Drawing.Color)
    Me.uiXZoom.ItemAppearance.Pressed.Options.UseBackColor = True
    Me.uiXZoom.Name = "uiXZoom"
    '
    'RepositoryItemTrackBar1
    '
    Me.RepositoryItemTrackBar1.LabelAppearance.Options.UseTextOptions = True
    Me.RepositoryItemTrackBar1.LabelAppearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    Me.RepositoryItemTrackBar1.LargeChange = 10
    Me.RepositoryItemTrackBar1.Maximum = 100
    Me.RepositoryItemTrackBar1.Name = "RepositoryItemTrackBar1"
    Me.RepositoryItemTrackBar1.SmallChange = 5
    Me.RepositoryItemTrackBar1.TickFrequency = 10
    Me.RepositoryItemTrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'uiZoomReset
    '
    Me.uiZoomReset.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
    resources.ApplyResources(Me.uiZoomReset, "uiZoomReset")
    Me.uiZoomReset.Glyph = Global.Basler.IXSATRO.CustomControls.My.Resources.Resources.uiZoomReset_Image
    Me.uiZoomReset.Id = 8
    Me.uiZoomReset.Name = "uiZoomReset"
    '
    'barDockControlTop
    '
    Me.barDockControlTop.Appearance.BackColor = CType(resources.GetObject("barDockControlTop.Appearance.BackColor"), System.Drawing.Color)
    Me.barDockControlTop.Appearance.Options.UseBackColor = True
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
    'BarEditItem1
    '
    Me.BarEditItem1.AutoFillWidth = True
    resources.ApplyResources(Me.BarEditItem1, "BarEditItem1")
    Me.BarEditItem1.Edit = Me.RepositoryItemTrackBar2
    Me.BarEditItem1.Id = 11
    Me.BarEditItem1.ItemAppearance.Normal.BackColor = CType(resources.GetObject("BarEditItem1.ItemAppearance.Normal.BackColor"), System.Drawing.Color)
    Me.BarEditItem1.ItemAppearance.Normal.Options.UseBackColor = True
    Me.BarEditItem1.Name = "BarEditItem1"
    '
    'RepositoryItemTrackBar2
    '
    Me.RepositoryItemTrackBar2.Appearance.BackColor = CType(resources.GetObject("RepositoryItemTrackBar2.Appearance.BackColor"), System.Drawing.Color)
    Me.RepositoryItemTrackBar2.Appearance.Options.UseBackColor = True
    Me.RepositoryItemTrackBar2.LabelAppearance.Options.UseTextOptions = True
    Me.RepositoryItemTrackBar2.LabelAppearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    Me.RepositoryItemTrackBar2.Name = "RepositoryItemTrackBar2"
    Me.RepositoryItemTrackBar2.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'BarEditItem2
    '
    Me.BarEditItem2.AutoFillWidth = True
    resources.ApplyResources(Me.BarEditItem2, "BarEditItem2")
    Me.BarEditItem2.Edit = Me.RepositoryItemTrackBar3
    Me.BarEditItem2.Id = 12
    Me.BarEditItem2.ItemAppearance.Normal.BackColor = CType(resources.GetObject("BarEditItem2.ItemAppearance.Normal.BackColor"), System.Drawing.Color)
    Me.BarEditItem2.ItemAppearance.Normal.Options.UseBackColor = True
    Me.BarEditItem2.Name = "BarEditItem2"
    '
    'RepositoryItemTrackBar3
    '
    Me.RepositoryItemTrackBar3.LabelAppearance.Options.UseTextOptions = True
    Me.RepositoryItemTrackBar3.LabelAppearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
    Me.RepositoryItemTrackBar3.Name = "RepositoryItemTrackBar3"
    Me.RepositoryItemTrackBar3.TickStyle = System.Windows.Forms.TickStyle.None
    '
    'ZGraph
    '
    Me.Controls.Add(Me.uiGraphStatusPanel)
    Me.Controls.Add(Me.uiPanelCursor)
    Me.Controls.Add(Me.barDockControlLeft)
    Me.Controls.Add(Me.barDockControlRight)
    Me.Controls.Add(Me.barDockControlBottom)
    Me.Controls.Add(Me.barDockControlTop)
    resources.ApplyResources(Me, "$this")
    Me.Name = "ZGraph"
    Me.uiPanelCursor.ResumeLayout(False)
    Me.uiPanelCursor.PerformLayout()
    Me.FlowLayoutPanel1.ResumeLayout(False)
    Me.FlowLayoutPanel1.PerformLayout()
    Me.uiPanelCursor1.ResumeLayout(False)
    Me.uiPanelCursor1.PerformLayout()
    CType(Me.uiCursor1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.uiPanelCursor2.ResumeLayout(False)
    Me.uiPanelCursor2.PerformLayout()
    CType(Me.uiCursor2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.uiGraphStatusPanel.ResumeLayout(False)
    CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.RepositoryItemTrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents imgList As System.Windows.Forms.ImageList
  Friend WithEvents uiPanelCursor As System.Windows.Forms.Panel
  Friend WithEvents uiCursor2 As System.Windows.Forms.TrackBar
  Friend WithEvents uiGphTimer As System.Windows.Forms.Timer
  Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Public WithEvents uiGph As ZedGraph.ZedGraphControl
    Friend WithEvents uiC2Label As System.Windows.Forms.Label
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemTextEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Private WithEvents uiChangeCursorDisplay As DevExpress.XtraBars.BarButtonItem
    Private WithEvents uiXCoord As DevExpress.XtraBars.BarEditItem
    Private WithEvents uiYCoord As DevExpress.XtraBars.BarEditItem
    Private WithEvents uidxCoord As DevExpress.XtraBars.BarEditItem
    Private WithEvents uidYCoord As DevExpress.XtraBars.BarEditItem
    Private WithEvents uiPicZoom As DevExpress.XtraBars.BarButtonItem
    Private WithEvents uiXZoom As DevExpress.XtraBars.BarEditItem
    Private WithEvents uiZoomReset As DevExpress.XtraBars.BarButtonItem
    Private WithEvents uiStatusBar As DevExpress.XtraBars.Bar
    Private WithEvents RepositoryItemTrackBar1 As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
    Private WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTrackBar2 As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
    Friend WithEvents BarEditItem2 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTrackBar3 As DevExpress.XtraEditors.Repository.RepositoryItemTrackBar
  Private WithEvents uiPanelCursor1 As System.Windows.Forms.FlowLayoutPanel
  Private WithEvents uiCursor1 As System.Windows.Forms.TrackBar
  Private WithEvents uiC1Label As System.Windows.Forms.Label
  Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
  Private WithEvents uiPanelCursor2 As System.Windows.Forms.FlowLayoutPanel
  Private WithEvents uiGraphStatusPanel As System.Windows.Forms.Panel
End Class
