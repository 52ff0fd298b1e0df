<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicDesigner
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _beanCounterView IsNot Nothing Then _beanCounterView.Close()
                If _hardwareOutputView IsNot Nothing Then _hardwareOutputView.Close()
                If _offPageTrackerView IsNot Nothing Then _offPageTrackerView.Close()
                If _mpgCollectionView IsNot Nothing Then _mpgCollectionView.Close()

                If Not (components Is Nothing) Then
                    components.Dispose()
                End If

            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiZoomLevel As System.Windows.Forms.ComboBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim autoHideStripSkin1 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin
        Dim dockPanelGradient1 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim tabGradient1 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim dockPaneStripSkin1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin
        Dim dockPaneStripGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient
        Dim tabGradient2 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim dockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim tabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim dockPaneStripToolWindowGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient
        Dim tabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim tabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim dockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient
        Dim tabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim tabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicDesigner))
        Dim dockPanelSkin1 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin
        Me.uiZoomLevel = New System.Windows.Forms.ComboBox
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiLogicDiagramToolBar = New DevExpress.XtraBars.Bar
        Me.LogicLibraryMenu = New DevExpress.XtraBars.BarSubItem
        Me.uiOpenLogicLibraryFile = New DevExpress.XtraBars.BarButtonItem
        Me.uiSaveLogicLibraryFile = New DevExpress.XtraBars.BarButtonItem
        Me.uiViewLogicLibraryFiles = New DevExpress.XtraBars.BarButtonItem
        Me.ProtectionMenu = New DevExpress.XtraBars.BarSubItem
        Me.uiProtectUnProtectLogic = New DevExpress.XtraBars.BarButtonItem
        Me.uiShowHideLockStatus = New DevExpress.XtraBars.BarButtonItem
        Me.uiStatusBar = New DevExpress.XtraBars.Bar
        Me.uiMainStatus = New DevExpress.XtraBars.BarStaticItem
        Me.uiLogicSaveStatus = New DevExpress.XtraBars.BarStaticItem
        Me.uiLogicDiagramStatus = New DevExpress.XtraBars.BarStaticItem
        Me.uiLogicLayerStatus = New DevExpress.XtraBars.BarStaticItem
        Me.uiMainToolBar = New DevExpress.XtraBars.Bar
        Me.uiSave = New DevExpress.XtraBars.BarButtonItem
        Me.uiPrint = New DevExpress.XtraBars.BarButtonItem
        Me.uiEditCut = New DevExpress.XtraBars.BarButtonItem
        Me.uiEditCopy = New DevExpress.XtraBars.BarButtonItem
        Me.uiEditPaste = New DevExpress.XtraBars.BarButtonItem
        Me.uiUndo = New DevExpress.XtraBars.BarButtonItem
        Me.uiRedo = New DevExpress.XtraBars.BarButtonItem
        Me.uiClear = New DevExpress.XtraBars.BarButtonItem
        Me.uiTestModeToolBar = New DevExpress.XtraBars.Bar
        Me.uiSaveTestXML = New DevExpress.XtraBars.BarButtonItem
        Me.uiOpenTestXML = New DevExpress.XtraBars.BarButtonItem
        Me.uiTestMode = New DevExpress.XtraBars.BarButtonItem
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem
        Me.uiBeanCounterView = New DevExpress.XtraBars.BarCheckItem
        Me.uiHardwareOutputView = New DevExpress.XtraBars.BarCheckItem
        Me.uiMPGCollectionView = New DevExpress.XtraBars.BarCheckItem
        Me.uiOffPageTrackerView = New DevExpress.XtraBars.BarCheckItem
        Me.uiCompileLogicBPI = New DevExpress.XtraBars.BarButtonItem
        Me.uiCompileLogicPartID = New DevExpress.XtraBars.BarButtonItem
        Me.uiLoadDeviceFileData = New DevExpress.XtraBars.BarButtonItem
        Me.uiUpdateBPIDeviceFileData = New DevExpress.XtraBars.BarButtonItem
        Me.uiUpdateBPIDatabaseData = New DevExpress.XtraBars.BarButtonItem
        Me.uiTestSerialize = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.ToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem
        Me.uiDockPanel = New WeifenLuo.WinFormsUI.Docking.DockPanel
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiZoomLevel
        '
        resources.ApplyResources(Me.uiZoomLevel, "uiZoomLevel")
        Me.uiZoomLevel.Name = "uiZoomLevel"
        Me.uiToolTip.SetToolTip(Me.uiZoomLevel, resources.GetString("uiZoomLevel.ToolTip"))
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.AllowShowToolbarsPopup = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiLogicDiagramToolBar, Me.uiStatusBar, Me.uiMainToolBar, Me.uiTestModeToolBar})
        Me.BarManager.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("BarManager.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories1"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories2"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories3"), DevExpress.XtraBars.BarManagerCategory)})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.ToolBarImageList
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ProtectionMenu, Me.LogicLibraryMenu, Me.uiSave, Me.uiPrint, Me.uiEditCut, Me.uiEditCopy, Me.uiEditPaste, Me.uiUndo, Me.uiRedo, Me.uiClear, Me.uiOpenLogicLibraryFile, Me.uiSaveLogicLibraryFile, Me.uiViewLogicLibraryFiles, Me.uiProtectUnProtectLogic, Me.uiShowHideLockStatus, Me.uiSaveTestXML, Me.uiOpenTestXML, Me.uiTestMode, Me.BarSubItem3, Me.uiBeanCounterView, Me.uiHardwareOutputView, Me.uiMPGCollectionView, Me.uiOffPageTrackerView, Me.uiCompileLogicBPI, Me.uiCompileLogicPartID, Me.uiLoadDeviceFileData, Me.uiUpdateBPIDeviceFileData, Me.uiUpdateBPIDatabaseData, Me.uiTestSerialize, Me.uiMainStatus, Me.uiLogicSaveStatus, Me.BarStaticItem3, Me.uiLogicDiagramStatus, Me.uiLogicLayerStatus})
        Me.BarManager.MaxItemId = 41
        Me.BarManager.StatusBar = Me.uiStatusBar
        '
        'uiLogicDiagramToolBar
        '
        Me.uiLogicDiagramToolBar.BarName = "Logic Diagram Tool Bar"
        Me.uiLogicDiagramToolBar.CanDockStyle = CType(DevExpress.XtraBars.BarCanDockStyle.Top, DevExpress.XtraBars.BarCanDockStyle)
        Me.uiLogicDiagramToolBar.DockCol = 0
        Me.uiLogicDiagramToolBar.DockRow = 0
        Me.uiLogicDiagramToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiLogicDiagramToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.LogicLibraryMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.ProtectionMenu)})
        resources.ApplyResources(Me.uiLogicDiagramToolBar, "uiLogicDiagramToolBar")
        '
        'LogicLibraryMenu
        '
        resources.ApplyResources(Me.LogicLibraryMenu, "LogicLibraryMenu")
        Me.LogicLibraryMenu.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.LogicLibraryMenu.Id = 0
        Me.LogicLibraryMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiOpenLogicLibraryFile), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveLogicLibraryFile), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewLogicLibraryFiles)})
        Me.LogicLibraryMenu.Name = "LogicLibraryMenu"
        '
        'uiOpenLogicLibraryFile
        '
        resources.ApplyResources(Me.uiOpenLogicLibraryFile, "uiOpenLogicLibraryFile")
        Me.uiOpenLogicLibraryFile.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.uiOpenLogicLibraryFile.Id = 12
        Me.uiOpenLogicLibraryFile.Name = "uiOpenLogicLibraryFile"
        '
        'uiSaveLogicLibraryFile
        '
        resources.ApplyResources(Me.uiSaveLogicLibraryFile, "uiSaveLogicLibraryFile")
        Me.uiSaveLogicLibraryFile.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.uiSaveLogicLibraryFile.Id = 13
        Me.uiSaveLogicLibraryFile.Name = "uiSaveLogicLibraryFile"
        '
        'uiViewLogicLibraryFiles
        '
        resources.ApplyResources(Me.uiViewLogicLibraryFiles, "uiViewLogicLibraryFiles")
        Me.uiViewLogicLibraryFiles.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.uiViewLogicLibraryFiles.Id = 14
        Me.uiViewLogicLibraryFiles.Name = "uiViewLogicLibraryFiles"
        '
        'ProtectionMenu
        '
        resources.ApplyResources(Me.ProtectionMenu, "ProtectionMenu")
        Me.ProtectionMenu.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.ProtectionMenu.Id = 2
        Me.ProtectionMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiProtectUnProtectLogic), New DevExpress.XtraBars.LinkPersistInfo(Me.uiShowHideLockStatus)})
        Me.ProtectionMenu.Name = "ProtectionMenu"
        '
        'uiProtectUnProtectLogic
        '
        resources.ApplyResources(Me.uiProtectUnProtectLogic, "uiProtectUnProtectLogic")
        Me.uiProtectUnProtectLogic.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.uiProtectUnProtectLogic.Id = 15
        Me.uiProtectUnProtectLogic.Name = "uiProtectUnProtectLogic"
        '
        'uiShowHideLockStatus
        '
        resources.ApplyResources(Me.uiShowHideLockStatus, "uiShowHideLockStatus")
        Me.uiShowHideLockStatus.CategoryGuid = New System.Guid("abf1a7c2-ab59-4371-8d2b-dac6a56b781d")
        Me.uiShowHideLockStatus.Id = 16
        Me.uiShowHideLockStatus.Name = "uiShowHideLockStatus"
        '
        'uiStatusBar
        '
        Me.uiStatusBar.BarName = "Status bar"
        Me.uiStatusBar.CanDockStyle = CType(DevExpress.XtraBars.BarCanDockStyle.Bottom, DevExpress.XtraBars.BarCanDockStyle)
        Me.uiStatusBar.DockCol = 0
        Me.uiStatusBar.DockRow = 0
        Me.uiStatusBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.uiStatusBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiMainStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogicSaveStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogicDiagramStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogicLayerStatus)})
        Me.uiStatusBar.OptionsBar.AllowQuickCustomization = False
        Me.uiStatusBar.OptionsBar.DrawDragBorder = False
        Me.uiStatusBar.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.uiStatusBar, "uiStatusBar")
        '
        'uiMainStatus
        '
        Me.uiMainStatus.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.uiMainStatus.Id = 34
        Me.uiMainStatus.Name = "uiMainStatus"
        Me.uiMainStatus.TextAlignment = System.Drawing.StringAlignment.Near
        resources.ApplyResources(Me.uiMainStatus, "uiMainStatus")
        '
        'uiLogicSaveStatus
        '
        resources.ApplyResources(Me.uiLogicSaveStatus, "uiLogicSaveStatus")
        Me.uiLogicSaveStatus.Id = 35
        Me.uiLogicSaveStatus.ImageIndex = 10
        Me.uiLogicSaveStatus.Name = "uiLogicSaveStatus"
        Me.uiLogicSaveStatus.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiLogicSaveStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'uiLogicDiagramStatus
        '
        resources.ApplyResources(Me.uiLogicDiagramStatus, "uiLogicDiagramStatus")
        Me.uiLogicDiagramStatus.Id = 38
        Me.uiLogicDiagramStatus.ImageIndex = 10
        Me.uiLogicDiagramStatus.Name = "uiLogicDiagramStatus"
        Me.uiLogicDiagramStatus.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiLogicDiagramStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'uiLogicLayerStatus
        '
        resources.ApplyResources(Me.uiLogicLayerStatus, "uiLogicLayerStatus")
        Me.uiLogicLayerStatus.Id = 39
        Me.uiLogicLayerStatus.ImageIndex = 10
        Me.uiLogicLayerStatus.Name = "uiLogicLayerStatus"
        Me.uiLogicLayerStatus.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiLogicLayerStatus.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'uiMainToolBar
        '
        Me.uiMainToolBar.BarName = "Main Tool Bar"
        Me.uiMainToolBar.CanDockStyle = CType(DevExpress.XtraBars.BarCanDockStyle.Top, DevExpress.XtraBars.BarCanDockStyle)
        Me.uiMainToolBar.DockCol = 1
        Me.uiMainToolBar.DockRow = 0
        Me.uiMainToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiMainToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiSave, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiEditCut, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiEditCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.uiEditPaste), New DevExpress.XtraBars.LinkPersistInfo(Me.uiUndo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiRedo), New DevExpress.XtraBars.LinkPersistInfo(Me.uiClear, True)})
        Me.uiMainToolBar.Offset = 185
        resources.ApplyResources(Me.uiMainToolBar, "uiMainToolBar")
        '
        'uiSave
        '
        resources.ApplyResources(Me.uiSave, "uiSave")
        Me.uiSave.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiSave.Id = 32
        Me.uiSave.Name = "uiSave"
        '
        'uiPrint
        '
        resources.ApplyResources(Me.uiPrint, "uiPrint")
        Me.uiPrint.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiPrint.Id = 3
        Me.uiPrint.ImageIndex = 0
        Me.uiPrint.Name = "uiPrint"
        '
        'uiEditCut
        '
        resources.ApplyResources(Me.uiEditCut, "uiEditCut")
        Me.uiEditCut.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiEditCut.Id = 6
        Me.uiEditCut.ImageIndex = 3
        Me.uiEditCut.Name = "uiEditCut"
        '
        'uiEditCopy
        '
        resources.ApplyResources(Me.uiEditCopy, "uiEditCopy")
        Me.uiEditCopy.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiEditCopy.Id = 7
        Me.uiEditCopy.ImageIndex = 4
        Me.uiEditCopy.Name = "uiEditCopy"
        '
        'uiEditPaste
        '
        resources.ApplyResources(Me.uiEditPaste, "uiEditPaste")
        Me.uiEditPaste.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiEditPaste.Id = 33
        Me.uiEditPaste.ImageIndex = 5
        Me.uiEditPaste.Name = "uiEditPaste"
        '
        'uiUndo
        '
        resources.ApplyResources(Me.uiUndo, "uiUndo")
        Me.uiUndo.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiUndo.Id = 9
        Me.uiUndo.ImageIndex = 6
        Me.uiUndo.Name = "uiUndo"
        '
        'uiRedo
        '
        resources.ApplyResources(Me.uiRedo, "uiRedo")
        Me.uiRedo.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiRedo.Id = 10
        Me.uiRedo.ImageIndex = 7
        Me.uiRedo.Name = "uiRedo"
        '
        'uiClear
        '
        resources.ApplyResources(Me.uiClear, "uiClear")
        Me.uiClear.CategoryGuid = New System.Guid("99f94d9a-d2a0-4b91-ba33-91368ec92d9a")
        Me.uiClear.Id = 11
        Me.uiClear.Name = "uiClear"
        '
        'uiTestModeToolBar
        '
        Me.uiTestModeToolBar.BarName = "Test Mode Tool Bar"
        Me.uiTestModeToolBar.CanDockStyle = CType(DevExpress.XtraBars.BarCanDockStyle.Top, DevExpress.XtraBars.BarCanDockStyle)
        Me.uiTestModeToolBar.DockCol = 2
        Me.uiTestModeToolBar.DockRow = 0
        Me.uiTestModeToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiTestModeToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveTestXML), New DevExpress.XtraBars.LinkPersistInfo(Me.uiOpenTestXML), New DevExpress.XtraBars.LinkPersistInfo(Me.uiTestMode, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3, True)})
        Me.uiTestModeToolBar.Offset = 525
        resources.ApplyResources(Me.uiTestModeToolBar, "uiTestModeToolBar")
        Me.uiTestModeToolBar.Visible = False
        '
        'uiSaveTestXML
        '
        resources.ApplyResources(Me.uiSaveTestXML, "uiSaveTestXML")
        Me.uiSaveTestXML.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiSaveTestXML.Id = 17
        Me.uiSaveTestXML.ImageIndex = 9
        Me.uiSaveTestXML.Name = "uiSaveTestXML"
        '
        'uiOpenTestXML
        '
        resources.ApplyResources(Me.uiOpenTestXML, "uiOpenTestXML")
        Me.uiOpenTestXML.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiOpenTestXML.Id = 18
        Me.uiOpenTestXML.ImageIndex = 8
        Me.uiOpenTestXML.Name = "uiOpenTestXML"
        '
        'uiTestMode
        '
        Me.uiTestMode.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.uiTestMode, "uiTestMode")
        Me.uiTestMode.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiTestMode.Id = 19
        Me.uiTestMode.Name = "uiTestMode"
        '
        'BarSubItem3
        '
        resources.ApplyResources(Me.BarSubItem3, "BarSubItem3")
        Me.BarSubItem3.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.BarSubItem3.Id = 20
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiBeanCounterView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiHardwareOutputView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiMPGCollectionView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiOffPageTrackerView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCompileLogicBPI, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCompileLogicPartID), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLoadDeviceFileData, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiUpdateBPIDeviceFileData), New DevExpress.XtraBars.LinkPersistInfo(Me.uiUpdateBPIDatabaseData), New DevExpress.XtraBars.LinkPersistInfo(Me.uiTestSerialize, True)})
        Me.BarSubItem3.Name = "BarSubItem3"
        '
        'uiBeanCounterView
        '
        resources.ApplyResources(Me.uiBeanCounterView, "uiBeanCounterView")
        Me.uiBeanCounterView.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiBeanCounterView.Id = 21
        Me.uiBeanCounterView.Name = "uiBeanCounterView"
        '
        'uiHardwareOutputView
        '
        resources.ApplyResources(Me.uiHardwareOutputView, "uiHardwareOutputView")
        Me.uiHardwareOutputView.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiHardwareOutputView.Id = 22
        Me.uiHardwareOutputView.Name = "uiHardwareOutputView"
        '
        'uiMPGCollectionView
        '
        resources.ApplyResources(Me.uiMPGCollectionView, "uiMPGCollectionView")
        Me.uiMPGCollectionView.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiMPGCollectionView.Id = 23
        Me.uiMPGCollectionView.Name = "uiMPGCollectionView"
        '
        'uiOffPageTrackerView
        '
        resources.ApplyResources(Me.uiOffPageTrackerView, "uiOffPageTrackerView")
        Me.uiOffPageTrackerView.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiOffPageTrackerView.Id = 24
        Me.uiOffPageTrackerView.Name = "uiOffPageTrackerView"
        '
        'uiCompileLogicBPI
        '
        resources.ApplyResources(Me.uiCompileLogicBPI, "uiCompileLogicBPI")
        Me.uiCompileLogicBPI.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiCompileLogicBPI.Id = 25
        Me.uiCompileLogicBPI.Name = "uiCompileLogicBPI"
        '
        'uiCompileLogicPartID
        '
        resources.ApplyResources(Me.uiCompileLogicPartID, "uiCompileLogicPartID")
        Me.uiCompileLogicPartID.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiCompileLogicPartID.Id = 26
        Me.uiCompileLogicPartID.Name = "uiCompileLogicPartID"
        '
        'uiLoadDeviceFileData
        '
        resources.ApplyResources(Me.uiLoadDeviceFileData, "uiLoadDeviceFileData")
        Me.uiLoadDeviceFileData.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiLoadDeviceFileData.Id = 27
        Me.uiLoadDeviceFileData.Name = "uiLoadDeviceFileData"
        '
        'uiUpdateBPIDeviceFileData
        '
        resources.ApplyResources(Me.uiUpdateBPIDeviceFileData, "uiUpdateBPIDeviceFileData")
        Me.uiUpdateBPIDeviceFileData.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiUpdateBPIDeviceFileData.Id = 28
        Me.uiUpdateBPIDeviceFileData.Name = "uiUpdateBPIDeviceFileData"
        '
        'uiUpdateBPIDatabaseData
        '
        resources.ApplyResources(Me.uiUpdateBPIDatabaseData, "uiUpdateBPIDatabaseData")
        Me.uiUpdateBPIDatabaseData.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiUpdateBPIDatabaseData.Id = 29
        Me.uiUpdateBPIDatabaseData.Name = "uiUpdateBPIDatabaseData"
        '
        'uiTestSerialize
        '
        resources.ApplyResources(Me.uiTestSerialize, "uiTestSerialize")
        Me.uiTestSerialize.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiTestSerialize.Id = 30
        Me.uiTestSerialize.Name = "uiTestSerialize"
        '
        'ToolBarImageList
        '
        Me.ToolBarImageList.ImageStream = CType(resources.GetObject("ToolBarImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ToolBarImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ToolBarImageList.Images.SetKeyName(0, "Print.png")
        Me.ToolBarImageList.Images.SetKeyName(1, "PrintPreview.png")
        Me.ToolBarImageList.Images.SetKeyName(2, "PrintSetup.png")
        Me.ToolBarImageList.Images.SetKeyName(3, "Cut.png")
        Me.ToolBarImageList.Images.SetKeyName(4, "Copy.png")
        Me.ToolBarImageList.Images.SetKeyName(5, "Paste.png")
        Me.ToolBarImageList.Images.SetKeyName(6, "Undo.png")
        Me.ToolBarImageList.Images.SetKeyName(7, "Redo.png")
        Me.ToolBarImageList.Images.SetKeyName(8, "OpenFile.png")
        Me.ToolBarImageList.Images.SetKeyName(9, "SaveFile.png")
        Me.ToolBarImageList.Images.SetKeyName(10, "grn_led.ico")
        Me.ToolBarImageList.Images.SetKeyName(11, "yel_led.ico")
        Me.ToolBarImageList.Images.SetKeyName(12, "red_led.ico")
        '
        'BarStaticItem3
        '
        resources.ApplyResources(Me.BarStaticItem3, "BarStaticItem3")
        Me.BarStaticItem3.Id = 36
        Me.BarStaticItem3.ImageIndex = 10
        Me.BarStaticItem3.Name = "BarStaticItem3"
        Me.BarStaticItem3.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'uiDockPanel
        '
        Me.uiDockPanel.ActiveAutoHideContent = Nothing
        Me.uiDockPanel.AllowEndUserDocking = False
        Me.uiDockPanel.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.uiDockPanel, "uiDockPanel")
        Me.uiDockPanel.DockBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.uiDockPanel.Name = "uiDockPanel"
        dockPanelGradient1.EndColor = System.Drawing.SystemColors.ControlLight
        dockPanelGradient1.StartColor = System.Drawing.SystemColors.ControlLight
        autoHideStripSkin1.DockStripGradient = dockPanelGradient1
        tabGradient1.EndColor = System.Drawing.SystemColors.Control
        tabGradient1.StartColor = System.Drawing.SystemColors.Control
        tabGradient1.TextColor = System.Drawing.SystemColors.ControlDarkDark
        autoHideStripSkin1.TabGradient = tabGradient1
        autoHideStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        dockPanelSkin1.AutoHideStripSkin = autoHideStripSkin1
        tabGradient2.EndColor = System.Drawing.SystemColors.ControlLightLight
        tabGradient2.StartColor = System.Drawing.SystemColors.ControlLightLight
        tabGradient2.TextColor = System.Drawing.SystemColors.ControlText
        dockPaneStripGradient1.ActiveTabGradient = tabGradient2
        dockPanelGradient2.EndColor = System.Drawing.SystemColors.Control
        dockPanelGradient2.StartColor = System.Drawing.SystemColors.Control
        dockPaneStripGradient1.DockStripGradient = dockPanelGradient2
        tabGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        tabGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        tabGradient3.TextColor = System.Drawing.SystemColors.ControlText
        dockPaneStripGradient1.InactiveTabGradient = tabGradient3
        dockPaneStripSkin1.DocumentGradient = dockPaneStripGradient1
        dockPaneStripSkin1.TextFont = New System.Drawing.Font("Tahoma", 8.25!)
        tabGradient4.EndColor = System.Drawing.SystemColors.ActiveCaption
        tabGradient4.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        tabGradient4.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        tabGradient4.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        dockPaneStripToolWindowGradient1.ActiveCaptionGradient = tabGradient4
        tabGradient5.EndColor = System.Drawing.SystemColors.Control
        tabGradient5.StartColor = System.Drawing.SystemColors.Control
        tabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        dockPaneStripToolWindowGradient1.ActiveTabGradient = tabGradient5
        dockPanelGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        dockPanelGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        dockPaneStripToolWindowGradient1.DockStripGradient = dockPanelGradient3
        tabGradient6.EndColor = System.Drawing.SystemColors.GradientInactiveCaption
        tabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        tabGradient6.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        tabGradient6.TextColor = System.Drawing.SystemColors.ControlText
        dockPaneStripToolWindowGradient1.InactiveCaptionGradient = tabGradient6
        tabGradient7.EndColor = System.Drawing.Color.Transparent
        tabGradient7.StartColor = System.Drawing.Color.Transparent
        tabGradient7.TextColor = System.Drawing.SystemColors.ControlDarkDark
        dockPaneStripToolWindowGradient1.InactiveTabGradient = tabGradient7
        dockPaneStripSkin1.ToolWindowGradient = dockPaneStripToolWindowGradient1
        dockPanelSkin1.DockPaneStripSkin = dockPaneStripSkin1
        Me.uiDockPanel.Theme = New Basler.IXSATRO.LogicLibrary2.DockPanelSkinTheme(dockPanelSkin1)
        '
        'LogicDesigner
        '
        Me.Controls.Add(Me.uiDockPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "LogicDesigner"
        resources.ApplyResources(Me, "$this")
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents uiLogicDiagramToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents uiStatusBar As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents LogicLibraryMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiMainToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents ProtectionMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiEditCut As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiEditCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiUndo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiRedo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiClear As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolBarImageList As System.Windows.Forms.ImageList
    Friend WithEvents uiOpenLogicLibraryFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiSaveLogicLibraryFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiViewLogicLibraryFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiProtectUnProtectLogic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiShowHideLockStatus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiTestModeToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents uiSaveTestXML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiOpenTestXML As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiTestMode As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarSubItem3 As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiBeanCounterView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiHardwareOutputView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiMPGCollectionView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiOffPageTrackerView As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiCompileLogicBPI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCompileLogicPartID As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiLoadDeviceFileData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiUpdateBPIDeviceFileData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiUpdateBPIDatabaseData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiTestSerialize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiEditPaste As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiMainStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiLogicSaveStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiLogicDiagramStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiLogicLayerStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents uiDockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem

End Class
