<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainMDIView
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                uiMeteringExplorer.Dispose()
                uiSettingsExplorer.Dispose()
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainMDIView))
        Dim DockPanelSkin1 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin()
        Dim AutoHideStripSkin1 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin()
        Dim DockPanelGradient1 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient1 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripSkin1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin()
        Dim DockPaneStripGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient()
        Dim TabGradient2 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripToolWindowGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient()
        Dim TabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelSkin2 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin()
        Dim AutoHideStripSkin2 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin()
        Dim DockPanelGradient4 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient8 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripSkin2 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin()
        Dim DockPaneStripGradient2 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient()
        Dim TabGradient9 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient5 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient10 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripToolWindowGradient2 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient()
        Dim TabGradient11 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient12 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient6 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient13 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient14 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Me.uiMeteringPanel = New System.Windows.Forms.Panel()
        Me.uiMeteringDockPanel = New ValidatingDockPanel()
        Me.uiSplitter = New System.Windows.Forms.Splitter()
        Me.uiSettingsPanel = New System.Windows.Forms.Panel()
        Me.uiSettingsDockPanel = New ValidatingDockPanel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiMainToolBar = New DevExpress.XtraBars.Bar()
        Me.uiViewMnu = New DevExpress.XtraBars.BarSubItem()
        Me.uiViewMeteringPanel = New DevExpress.XtraBars.BarSubItem()
        Me.uiViewMeteringPanelShow = New DevExpress.XtraBars.BarCheckItem()
        Me.uiViewMeteringPanelCloseViews = New DevExpress.XtraBars.BarButtonItem()
        Me.uiViewSettingsPanel = New DevExpress.XtraBars.BarSubItem()
        Me.uiViewSettingsPanelShow = New DevExpress.XtraBars.BarCheckItem()
        Me.uiViewSettingsPanelCloseViews = New DevExpress.XtraBars.BarButtonItem()
        Me.uiViewSettingsInfoPanel = New DevExpress.XtraBars.BarSubItem()
        Me.uiViewSettingsInfoPanelShow = New DevExpress.XtraBars.BarCheckItem()
        Me.uiViewWorkspace = New DevExpress.XtraBars.BarSubItem()
        Me.uiViewWorkspaceOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.uiViewWorksapceSave = New DevExpress.XtraBars.BarButtonItem()
        Me.uiViewWorkspaceSetDefault = New DevExpress.XtraBars.BarButtonItem()
        Me.uiOpenFile = New DevExpress.XtraBars.BarButtonItem()
        Me.uiConnect = New DevExpress.XtraBars.BarButtonItem()
        Me.uiPrintPreview = New DevExpress.XtraBars.BarButtonItem()
        Me.uiExportMetering = New DevExpress.XtraBars.BarButtonItem()
        Me.uiSettingsGroupLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.uiSettingsGroupSelector = New DevExpress.XtraBars.BarEditItem()
        Me.uiSettingGroupComboBox = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.uiSettingsGroupGlobalLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.MainStatusBar = New DevExpress.XtraBars.Bar()
        Me.uiStatusMessage = New DevExpress.XtraBars.BarStaticItem()
        Me.uiConnectionStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.uiTestModeToolBar = New DevExpress.XtraBars.Bar()
        Me.uiEvents = New DevExpress.XtraBars.BarButtonItem()
        Me.uiMetrics = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommToolBar = New DevExpress.XtraBars.Bar()
        Me.uiOptionsMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiOptionsLiveMode = New DevExpress.XtraBars.BarCheckItem()
        Me.uiSendSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.uiSaveSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.uiLiveModeLabel = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.uiMeteringPanel.SuspendLayout()
        Me.uiSettingsPanel.SuspendLayout()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiSettingGroupComboBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiMeteringPanel
        '
        Me.uiMeteringPanel.Controls.Add(Me.uiMeteringDockPanel)
        resources.ApplyResources(Me.uiMeteringPanel, "uiMeteringPanel")
        Me.uiMeteringPanel.Name = "uiMeteringPanel"
        '
        'uiMeteringDockPanel
        '
        Me.uiMeteringDockPanel.ActiveAutoHideContent = Nothing
        Me.uiMeteringDockPanel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.uiMeteringDockPanel, "uiMeteringDockPanel")
        Me.uiMeteringDockPanel.DockBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.uiMeteringDockPanel.Name = "uiMeteringDockPanel"
        DockPanelGradient1.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient1.StartColor = System.Drawing.SystemColors.ControlLight
        AutoHideStripSkin1.DockStripGradient = DockPanelGradient1
        TabGradient1.EndColor = System.Drawing.SystemColors.Control
        TabGradient1.StartColor = System.Drawing.SystemColors.Control
        TabGradient1.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin1.TabGradient = TabGradient1
        AutoHideStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        DockPanelSkin1.AutoHideStripSkin = AutoHideStripSkin1
        TabGradient2.EndColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.StartColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.ActiveTabGradient = TabGradient2
        DockPanelGradient2.EndColor = System.Drawing.SystemColors.Control
        DockPanelGradient2.StartColor = System.Drawing.SystemColors.Control
        DockPaneStripGradient1.DockStripGradient = DockPanelGradient2
        TabGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.InactiveTabGradient = TabGradient3
        DockPaneStripSkin1.DocumentGradient = DockPaneStripGradient1
        DockPaneStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        TabGradient4.EndColor = System.Drawing.SystemColors.ActiveCaption
        TabGradient4.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient4.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        TabGradient4.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient1.ActiveCaptionGradient = TabGradient4
        TabGradient5.EndColor = System.Drawing.SystemColors.Control
        TabGradient5.StartColor = System.Drawing.SystemColors.Control
        TabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient1.ActiveTabGradient = TabGradient5
        DockPanelGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient1.DockStripGradient = DockPanelGradient3
        TabGradient6.EndColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient6.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient6.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient1.InactiveCaptionGradient = TabGradient6
        TabGradient7.EndColor = System.Drawing.Color.Transparent
        TabGradient7.StartColor = System.Drawing.Color.Transparent
        TabGradient7.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient1.InactiveTabGradient = TabGradient7
        DockPaneStripSkin1.ToolWindowGradient = DockPaneStripToolWindowGradient1
        DockPanelSkin1.DockPaneStripSkin = DockPaneStripSkin1
        Me.uiMeteringDockPanel.Theme = New Basler.IXSATRO.LogicLibrary2.DockPanelSkinTheme(DockPanelSkin1)
        '
        'uiSplitter
        '
        resources.ApplyResources(Me.uiSplitter, "uiSplitter")
        Me.uiSplitter.Name = "uiSplitter"
        Me.uiSplitter.TabStop = False
        '
        'uiSettingsPanel
        '
        Me.uiSettingsPanel.Controls.Add(Me.uiSettingsDockPanel)
        resources.ApplyResources(Me.uiSettingsPanel, "uiSettingsPanel")
        Me.uiSettingsPanel.Name = "uiSettingsPanel"
        '
        'uiSettingsDockPanel
        '
        Me.uiSettingsDockPanel.ActiveAutoHideContent = Nothing
        Me.uiSettingsDockPanel.AllowEndUserDocking = False
        Me.uiSettingsDockPanel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.uiSettingsDockPanel, "uiSettingsDockPanel")
        Me.uiSettingsDockPanel.DockBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.uiSettingsDockPanel.Name = "uiSettingsDockPanel"
        DockPanelGradient4.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient4.StartColor = System.Drawing.SystemColors.ControlLight
        AutoHideStripSkin2.DockStripGradient = DockPanelGradient4
        TabGradient8.EndColor = System.Drawing.SystemColors.Control
        TabGradient8.StartColor = System.Drawing.SystemColors.Control
        TabGradient8.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin2.TabGradient = TabGradient8
        AutoHideStripSkin2.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        DockPanelSkin2.AutoHideStripSkin = AutoHideStripSkin2
        TabGradient9.EndColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient9.StartColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient9.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient2.ActiveTabGradient = TabGradient9
        DockPanelGradient5.EndColor = System.Drawing.SystemColors.Control
        DockPanelGradient5.StartColor = System.Drawing.SystemColors.Control
        DockPaneStripGradient2.DockStripGradient = DockPanelGradient5
        TabGradient10.EndColor = System.Drawing.SystemColors.ControlLight
        TabGradient10.StartColor = System.Drawing.SystemColors.ControlLight
        TabGradient10.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient2.InactiveTabGradient = TabGradient10
        DockPaneStripSkin2.DocumentGradient = DockPaneStripGradient2
        DockPaneStripSkin2.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        TabGradient11.EndColor = System.Drawing.SystemColors.ActiveCaption
        TabGradient11.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient11.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        TabGradient11.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient2.ActiveCaptionGradient = TabGradient11
        TabGradient12.EndColor = System.Drawing.SystemColors.Control
        TabGradient12.StartColor = System.Drawing.SystemColors.Control
        TabGradient12.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient2.ActiveTabGradient = TabGradient12
        DockPanelGradient6.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient6.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient2.DockStripGradient = DockPanelGradient6
        TabGradient13.EndColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient13.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient13.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient13.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient2.InactiveCaptionGradient = TabGradient13
        TabGradient14.EndColor = System.Drawing.Color.Transparent
        TabGradient14.StartColor = System.Drawing.Color.Transparent
        TabGradient14.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient2.InactiveTabGradient = TabGradient14
        DockPaneStripSkin2.ToolWindowGradient = DockPaneStripToolWindowGradient2
        DockPanelSkin2.DockPaneStripSkin = DockPaneStripSkin2
        Me.uiSettingsDockPanel.Theme = New Basler.IXSATRO.LogicLibrary2.DockPanelSkinTheme(DockPanelSkin2)
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.AllowShowToolbarsPopup = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiMainToolBar, Me.MainStatusBar, Me.uiTestModeToolBar, Me.uiCommToolBar})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.ToolBarImageList
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiViewMnu, Me.uiOpenFile, Me.uiConnect, Me.uiPrintPreview, Me.uiExportMetering, Me.uiSettingsGroupLabel, Me.uiSettingsGroupSelector, Me.uiSettingsGroupGlobalLabel, Me.uiMetrics, Me.uiEvents, Me.uiStatusMessage, Me.uiConnectionStatus, Me.uiOptionsMenu, Me.uiSendSettings, Me.uiSaveSettings, Me.uiLiveModeLabel, Me.uiOptionsLiveMode, Me.uiViewMeteringPanel, Me.uiViewSettingsPanel, Me.uiViewSettingsInfoPanel, Me.uiViewWorkspace, Me.uiViewWorkspaceSetDefault, Me.uiViewMeteringPanelShow, Me.uiViewMeteringPanelCloseViews, Me.uiViewSettingsPanelShow, Me.uiViewSettingsPanelCloseViews, Me.uiViewSettingsInfoPanelShow, Me.uiViewWorkspaceOpen, Me.uiViewWorksapceSave})
        Me.BarManager.MaxItemId = 49
        Me.BarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.uiSettingGroupComboBox})
        Me.BarManager.ShowFullMenus = True
        Me.BarManager.StatusBar = Me.MainStatusBar
        '
        'uiMainToolBar
        '
        Me.uiMainToolBar.BarName = "Main Tool Bar"
        Me.uiMainToolBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiMainToolBar.DockCol = 0
        Me.uiMainToolBar.DockRow = 0
        Me.uiMainToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiMainToolBar.HideWhenMerging = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiMainToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewMnu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiOpenFile, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiConnect), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPrintPreview, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiExportMetering), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSettingsGroupLabel, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSettingsGroupSelector), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSettingsGroupGlobalLabel)})
        resources.ApplyResources(Me.uiMainToolBar, "uiMainToolBar")
        '
        'uiViewMnu
        '
        resources.ApplyResources(Me.uiViewMnu, "uiViewMnu")
        Me.uiViewMnu.Id = 0
        Me.uiViewMnu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewMeteringPanel), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewSettingsPanel), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewSettingsInfoPanel), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewWorkspace, True)})
        Me.uiViewMnu.Name = "uiViewMnu"
        '
        'uiViewMeteringPanel
        '
        resources.ApplyResources(Me.uiViewMeteringPanel, "uiViewMeteringPanel")
        Me.uiViewMeteringPanel.Id = 22
        Me.uiViewMeteringPanel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewMeteringPanelShow), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewMeteringPanelCloseViews)})
        Me.uiViewMeteringPanel.Name = "uiViewMeteringPanel"
        '
        'uiViewMeteringPanelShow
        '
        resources.ApplyResources(Me.uiViewMeteringPanelShow, "uiViewMeteringPanelShow")
        Me.uiViewMeteringPanelShow.Checked = True
        Me.uiViewMeteringPanelShow.Id = 42
        Me.uiViewMeteringPanelShow.Name = "uiViewMeteringPanelShow"
        '
        'uiViewMeteringPanelCloseViews
        '
        resources.ApplyResources(Me.uiViewMeteringPanelCloseViews, "uiViewMeteringPanelCloseViews")
        Me.uiViewMeteringPanelCloseViews.Id = 43
        Me.uiViewMeteringPanelCloseViews.Name = "uiViewMeteringPanelCloseViews"
        '
        'uiViewSettingsPanel
        '
        resources.ApplyResources(Me.uiViewSettingsPanel, "uiViewSettingsPanel")
        Me.uiViewSettingsPanel.Id = 26
        Me.uiViewSettingsPanel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewSettingsPanelShow), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewSettingsPanelCloseViews)})
        Me.uiViewSettingsPanel.Name = "uiViewSettingsPanel"
        '
        'uiViewSettingsPanelShow
        '
        resources.ApplyResources(Me.uiViewSettingsPanelShow, "uiViewSettingsPanelShow")
        Me.uiViewSettingsPanelShow.Checked = True
        Me.uiViewSettingsPanelShow.Id = 44
        Me.uiViewSettingsPanelShow.Name = "uiViewSettingsPanelShow"
        '
        'uiViewSettingsPanelCloseViews
        '
        resources.ApplyResources(Me.uiViewSettingsPanelCloseViews, "uiViewSettingsPanelCloseViews")
        Me.uiViewSettingsPanelCloseViews.Id = 45
        Me.uiViewSettingsPanelCloseViews.Name = "uiViewSettingsPanelCloseViews"
        '
        'uiViewSettingsInfoPanel
        '
        resources.ApplyResources(Me.uiViewSettingsInfoPanel, "uiViewSettingsInfoPanel")
        Me.uiViewSettingsInfoPanel.Id = 29
        Me.uiViewSettingsInfoPanel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewSettingsInfoPanelShow)})
        Me.uiViewSettingsInfoPanel.Name = "uiViewSettingsInfoPanel"
        '
        'uiViewSettingsInfoPanelShow
        '
        resources.ApplyResources(Me.uiViewSettingsInfoPanelShow, "uiViewSettingsInfoPanelShow")
        Me.uiViewSettingsInfoPanelShow.Checked = True
        Me.uiViewSettingsInfoPanelShow.Id = 46
        Me.uiViewSettingsInfoPanelShow.Name = "uiViewSettingsInfoPanelShow"
        '
        'uiViewWorkspace
        '
        resources.ApplyResources(Me.uiViewWorkspace, "uiViewWorkspace")
        Me.uiViewWorkspace.Id = 31
        Me.uiViewWorkspace.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewWorkspaceOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewWorksapceSave), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewWorkspaceSetDefault, True)})
        Me.uiViewWorkspace.Name = "uiViewWorkspace"
        '
        'uiViewWorkspaceOpen
        '
        resources.ApplyResources(Me.uiViewWorkspaceOpen, "uiViewWorkspaceOpen")
        Me.uiViewWorkspaceOpen.Id = 47
        Me.uiViewWorkspaceOpen.Name = "uiViewWorkspaceOpen"
        '
        'uiViewWorksapceSave
        '
        resources.ApplyResources(Me.uiViewWorksapceSave, "uiViewWorksapceSave")
        Me.uiViewWorksapceSave.Id = 48
        Me.uiViewWorksapceSave.Name = "uiViewWorksapceSave"
        '
        'uiViewWorkspaceSetDefault
        '
        resources.ApplyResources(Me.uiViewWorkspaceSetDefault, "uiViewWorkspaceSetDefault")
        Me.uiViewWorkspaceSetDefault.Id = 39
        Me.uiViewWorkspaceSetDefault.Name = "uiViewWorkspaceSetDefault"
        '
        'uiOpenFile
        '
        resources.ApplyResources(Me.uiOpenFile, "uiOpenFile")
        Me.uiOpenFile.Id = 4
        Me.uiOpenFile.ImageIndex = 3
        Me.uiOpenFile.Name = "uiOpenFile"
        Me.uiOpenFile.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiOpenFile.Tag = "Open File"
        '
        'uiConnect
        '
        resources.ApplyResources(Me.uiConnect, "uiConnect")
        Me.uiConnect.Id = 5
        Me.uiConnect.ImageIndex = 4
        Me.uiConnect.Name = "uiConnect"
        Me.uiConnect.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiConnect.Tag = "Conenct"
        '
        'uiPrintPreview
        '
        resources.ApplyResources(Me.uiPrintPreview, "uiPrintPreview")
        Me.uiPrintPreview.Id = 6
        Me.uiPrintPreview.ImageIndex = 5
        Me.uiPrintPreview.Name = "uiPrintPreview"
        Me.uiPrintPreview.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiPrintPreview.Tag = "Preview Metering"
        '
        'uiExportMetering
        '
        resources.ApplyResources(Me.uiExportMetering, "uiExportMetering")
        Me.uiExportMetering.Id = 7
        Me.uiExportMetering.ImageIndex = 6
        Me.uiExportMetering.Name = "uiExportMetering"
        Me.uiExportMetering.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiExportMetering.Tag = "Export Metering"
        '
        'uiSettingsGroupLabel
        '
        Me.uiSettingsGroupLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        resources.ApplyResources(Me.uiSettingsGroupLabel, "uiSettingsGroupLabel")
        Me.uiSettingsGroupLabel.Id = 8
        Me.uiSettingsGroupLabel.Name = "uiSettingsGroupLabel"
        Me.uiSettingsGroupLabel.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'uiSettingsGroupSelector
        '
        Me.uiSettingsGroupSelector.Edit = Me.uiSettingGroupComboBox
        Me.uiSettingsGroupSelector.Id = 9
        Me.uiSettingsGroupSelector.Name = "uiSettingsGroupSelector"
        resources.ApplyResources(Me.uiSettingsGroupSelector, "uiSettingsGroupSelector")
        '
        'uiSettingGroupComboBox
        '
        resources.ApplyResources(Me.uiSettingGroupComboBox, "uiSettingGroupComboBox")
        Me.uiSettingGroupComboBox.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("uiSettingGroupComboBox.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.uiSettingGroupComboBox.Name = "uiSettingGroupComboBox"
        Me.uiSettingGroupComboBox.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'uiSettingsGroupGlobalLabel
        '
        Me.uiSettingsGroupGlobalLabel.AutoSize = DevExpress.XtraBars.BarStaticItemSize.None
        Me.uiSettingsGroupGlobalLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        resources.ApplyResources(Me.uiSettingsGroupGlobalLabel, "uiSettingsGroupGlobalLabel")
        Me.uiSettingsGroupGlobalLabel.Id = 10
        Me.uiSettingsGroupGlobalLabel.Name = "uiSettingsGroupGlobalLabel"
        Me.uiSettingsGroupGlobalLabel.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'MainStatusBar
        '
        Me.MainStatusBar.BarName = "Status bar"
        Me.MainStatusBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.MainStatusBar.DockCol = 0
        Me.MainStatusBar.DockRow = 0
        Me.MainStatusBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.MainStatusBar.HideWhenMerging = DevExpress.Utils.DefaultBoolean.[False]
        Me.MainStatusBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiStatusMessage), New DevExpress.XtraBars.LinkPersistInfo(Me.uiConnectionStatus)})
        Me.MainStatusBar.OptionsBar.AllowQuickCustomization = False
        Me.MainStatusBar.OptionsBar.DrawDragBorder = False
        Me.MainStatusBar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.MainStatusBar, "MainStatusBar")
        '
        'uiStatusMessage
        '
        Me.uiStatusMessage.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.uiStatusMessage.Id = 13
        Me.uiStatusMessage.Name = "uiStatusMessage"
        Me.uiStatusMessage.TextAlignment = System.Drawing.StringAlignment.Near
        resources.ApplyResources(Me.uiStatusMessage, "uiStatusMessage")
        '
        'uiConnectionStatus
        '
        resources.ApplyResources(Me.uiConnectionStatus, "uiConnectionStatus")
        Me.uiConnectionStatus.Id = 15
        Me.uiConnectionStatus.ImageIndex = 0
        Me.uiConnectionStatus.Name = "uiConnectionStatus"
        Me.uiConnectionStatus.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiConnectionStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'uiTestModeToolBar
        '
        Me.uiTestModeToolBar.BarName = "Test Mode Tool Bar"
        Me.uiTestModeToolBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiTestModeToolBar.DockCol = 0
        Me.uiTestModeToolBar.DockRow = 1
        Me.uiTestModeToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiTestModeToolBar.FloatLocation = New System.Drawing.Point(107, 188)
        Me.uiTestModeToolBar.HideWhenMerging = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiTestModeToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiEvents), New DevExpress.XtraBars.LinkPersistInfo(Me.uiMetrics)})
        resources.ApplyResources(Me.uiTestModeToolBar, "uiTestModeToolBar")
        Me.uiTestModeToolBar.Visible = False
        '
        'uiEvents
        '
        resources.ApplyResources(Me.uiEvents, "uiEvents")
        Me.uiEvents.Id = 12
        Me.uiEvents.ImageIndex = 7
        Me.uiEvents.Name = "uiEvents"
        Me.uiEvents.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiEvents.Tag = "Events"
        '
        'uiMetrics
        '
        resources.ApplyResources(Me.uiMetrics, "uiMetrics")
        Me.uiMetrics.Id = 11
        Me.uiMetrics.ImageIndex = 8
        Me.uiMetrics.Name = "uiMetrics"
        Me.uiMetrics.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiMetrics.Tag = "Metrics"
        '
        'uiCommToolBar
        '
        Me.uiCommToolBar.BarName = "Comm Tool Bar"
        Me.uiCommToolBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiCommToolBar.DockCol = 1
        Me.uiCommToolBar.DockRow = 0
        Me.uiCommToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiCommToolBar.HideWhenMerging = DevExpress.Utils.DefaultBoolean.[False]
        Me.uiCommToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiOptionsMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSendSettings, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLiveModeLabel, True)})
        Me.uiCommToolBar.Offset = 677
        resources.ApplyResources(Me.uiCommToolBar, "uiCommToolBar")
        '
        'uiOptionsMenu
        '
        resources.ApplyResources(Me.uiOptionsMenu, "uiOptionsMenu")
        Me.uiOptionsMenu.Id = 16
        Me.uiOptionsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiOptionsLiveMode)})
        Me.uiOptionsMenu.Name = "uiOptionsMenu"
        '
        'uiOptionsLiveMode
        '
        resources.ApplyResources(Me.uiOptionsLiveMode, "uiOptionsLiveMode")
        Me.uiOptionsLiveMode.Id = 21
        Me.uiOptionsLiveMode.Name = "uiOptionsLiveMode"
        '
        'uiSendSettings
        '
        resources.ApplyResources(Me.uiSendSettings, "uiSendSettings")
        Me.uiSendSettings.Id = 17
        Me.uiSendSettings.Name = "uiSendSettings"
        Me.uiSendSettings.Tag = "Send Settings"
        '
        'uiSaveSettings
        '
        resources.ApplyResources(Me.uiSaveSettings, "uiSaveSettings")
        Me.uiSaveSettings.Id = 18
        Me.uiSaveSettings.Name = "uiSaveSettings"
        Me.uiSaveSettings.Tag = "Save Button"
        '
        'uiLiveModeLabel
        '
        Me.uiLiveModeLabel.Border = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        resources.ApplyResources(Me.uiLiveModeLabel, "uiLiveModeLabel")
        Me.uiLiveModeLabel.Id = 19
        Me.uiLiveModeLabel.ItemAppearance.Normal.Font = CType(resources.GetObject("uiLiveModeLabel.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.uiLiveModeLabel.ItemAppearance.Normal.ForeColor = CType(resources.GetObject("uiLiveModeLabel.ItemAppearance.Normal.ForeColor"), System.Drawing.Color)
        Me.uiLiveModeLabel.ItemAppearance.Normal.Options.UseFont = True
        Me.uiLiveModeLabel.ItemAppearance.Normal.Options.UseForeColor = True
        Me.uiLiveModeLabel.Name = "uiLiveModeLabel"
        Me.uiLiveModeLabel.TextAlignment = System.Drawing.StringAlignment.Near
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
        'ToolBarImageList
        '
        Me.ToolBarImageList.ImageStream = CType(resources.GetObject("ToolBarImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ToolBarImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ToolBarImageList.Images.SetKeyName(0, "Disconnect.ico")
        Me.ToolBarImageList.Images.SetKeyName(1, "Connect.ico")
        Me.ToolBarImageList.Images.SetKeyName(2, "Disconnect.ico")
        Me.ToolBarImageList.Images.SetKeyName(3, "OpenFile.png")
        Me.ToolBarImageList.Images.SetKeyName(4, "Connect2.ico")
        Me.ToolBarImageList.Images.SetKeyName(5, "PrintPreview.png")
        Me.ToolBarImageList.Images.SetKeyName(6, "ExportMetering.png")
        Me.ToolBarImageList.Images.SetKeyName(7, "Events.png")
        Me.ToolBarImageList.Images.SetKeyName(8, "Metrics.png")
        Me.ToolBarImageList.Images.SetKeyName(9, "security.ico")
        '
        'MainMDIView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiSettingsPanel)
        Me.Controls.Add(Me.uiSplitter)
        Me.Controls.Add(Me.uiMeteringPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "MainMDIView"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.uiMeteringPanel.ResumeLayout(False)
        Me.uiSettingsPanel.ResumeLayout(False)
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiSettingGroupComboBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents uiSplitter As System.Windows.Forms.Splitter
    Friend WithEvents uiSettingsPanel As System.Windows.Forms.Panel
    Public WithEvents uiSettingsDockPanel As ValidatingDockPanel
    Public WithEvents uiMeteringDockPanel As ValidatingDockPanel
    Friend WithEvents uiMeteringPanel As System.Windows.Forms.Panel
    Protected WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents uiMainToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents uiViewMnu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents MainStatusBar As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents uiOpenFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiConnect As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiPrintPreview As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiExportMetering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiSettingsGroupLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiSettingsGroupSelector As DevExpress.XtraBars.BarEditItem
    Friend WithEvents uiSettingGroupComboBox As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents uiSettingsGroupGlobalLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiStatusMessage As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiTestModeToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents uiMetrics As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiEvents As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolBarImageList As System.Windows.Forms.ImageList
    Friend WithEvents uiConnectionStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiSendSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiSaveSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiLiveModeLabel As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiOptionsLiveMode As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiViewMeteringPanel As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarSubItem2 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiViewSettingsPanel As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiViewSettingsInfoPanel As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiViewWorkspace As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarStaticItem6 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiViewWorkspaceSetDefault As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarListItem1 As DevExpress.XtraBars.BarListItem
    Friend WithEvents uiViewMeteringPanelShow As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiViewMeteringPanelCloseViews As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiViewSettingsPanelShow As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiViewSettingsPanelCloseViews As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiViewSettingsInfoPanelShow As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiViewWorkspaceOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiViewWorksapceSave As DevExpress.XtraBars.BarButtonItem
    Public WithEvents uiOptionsMenu As DevExpress.XtraBars.BarSubItem
    Public WithEvents uiCommToolBar As DevExpress.XtraBars.Bar

End Class
