Imports DevExpress.XtraBars
Imports WeifenLuo.WinFormsUI.Docking
Imports Config = Basler.ConfigSettings

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicDesigner
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If (Me._beanCounterView IsNot Nothing) Then
                    Me._beanCounterView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.ViewOpen = False

                End If

                If (Me._hardwareOutputsView IsNot Nothing) Then
                    Me._hardwareOutputsView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.HardwareOutputs.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.HardwareOutputs.ViewOpen = False
                End If

                If (Me._offPageTrackerView IsNot Nothing) Then
                    Me._offPageTrackerView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.ViewOpen = False
                End If

                If (Me._multiPortGatesView IsNot Nothing) Then
                    Me._multiPortGatesView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.ViewOpen = False
                End If

                If (Me._logicConstraintsView IsNot Nothing) Then
                    Me._logicConstraintsView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.LogicConstraints.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.LogicConstraints.ViewOpen = False
                End If

                If (Me._plcCodeDataView IsNot Nothing) Then
                    Me._plcCodeDataView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeDataView.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeDataView.ViewOpen = False
                End If

                If (Me._plcCodeVerificationView IsNot Nothing) Then
                    Me._plcCodeVerificationView.Close()
                    Config.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.ViewOpen = True
                Else
                    Config.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.ViewOpen = False
                End If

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


    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicDesigner))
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
        Me.uiZoomLevel = New System.Windows.Forms.ComboBox()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiLogicDiagramToolBar = New DevExpress.XtraBars.Bar()
        Me.LogicLibraryMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiOpenLogicLibraryFile = New DevExpress.XtraBars.BarButtonItem()
        Me.uiSaveLogicLibraryFile = New DevExpress.XtraBars.BarButtonItem()
        Me.uiViewLogicLibraryFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.ProtectionMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiProtectUnProtectLogic = New DevExpress.XtraBars.BarButtonItem()
        Me.uiShowHideLockStatus = New DevExpress.XtraBars.BarButtonItem()
        Me.uiLogicOptions = New DevExpress.XtraBars.BarButtonItem()
        Me.uiStatusBar = New DevExpress.XtraBars.Bar()
        Me.uiMainStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.uiLogicSaveStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.uiLogicDiagramStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.uiLogicLayerStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.uiMainToolBar = New DevExpress.XtraBars.Bar()
        Me.uiSave = New DevExpress.XtraBars.BarButtonItem()
        Me.uiPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFind = New DevExpress.XtraBars.BarButtonItem()
        Me.uiEditCut = New DevExpress.XtraBars.BarButtonItem()
        Me.uiEditCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.uiEditPaste = New DevExpress.XtraBars.BarButtonItem()
        Me.uiUndo = New DevExpress.XtraBars.BarButtonItem()
        Me.uiRedo = New DevExpress.XtraBars.BarButtonItem()
        Me.uiClear = New DevExpress.XtraBars.BarButtonItem()
        Me.uiTestModeToolBar = New DevExpress.XtraBars.Bar()
        Me.uiSaveTestXML = New DevExpress.XtraBars.BarButtonItem()
        Me.uiOpenTestXML = New DevExpress.XtraBars.BarButtonItem()
        Me.uiTestMode = New DevExpress.XtraBars.BarButtonItem()
        Me.BarSubItem3 = New DevExpress.XtraBars.BarSubItem()
        Me.uiBeanCounterView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiHardwareOutputView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiMultiPortGatesView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiOffPageTrackerView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiLogicConstraintsView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiPLCCodeDataView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiPLCCodeVerificationView = New DevExpress.XtraBars.BarCheckItem()
        Me.uiLoadDeviceFileData = New DevExpress.XtraBars.BarButtonItem()
        Me.uiUpdateBPIDeviceFileData = New DevExpress.XtraBars.BarButtonItem()
        Me.uiUpdateBPIDatabaseData = New DevExpress.XtraBars.BarButtonItem()
        Me.uiTestSerialize = New DevExpress.XtraBars.BarButtonItem()
        Me.uiSimulationToolBar = New DevExpress.XtraBars.Bar()
        Me.uiLogicSimulationMode = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.ToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.uiDockPanel = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.uiBusyPanel = New System.Windows.Forms.Panel()
        Me.uiBusyLabel = New System.Windows.Forms.Label()
        Me.uiBusyImage = New System.Windows.Forms.PictureBox()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiBusyPanel.SuspendLayout()
        CType(Me.uiBusyImage, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiLogicDiagramToolBar, Me.uiStatusBar, Me.uiMainToolBar, Me.uiTestModeToolBar, Me.uiSimulationToolBar})
        Me.BarManager.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("BarManager.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories1"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories2"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories3"), DevExpress.XtraBars.BarManagerCategory)})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.ToolBarImageList
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ProtectionMenu, Me.LogicLibraryMenu, Me.uiSave, Me.uiPrint, Me.uiEditCut, Me.uiEditCopy, Me.uiEditPaste, Me.uiUndo, Me.uiRedo, Me.uiClear, Me.uiOpenLogicLibraryFile, Me.uiSaveLogicLibraryFile, Me.uiViewLogicLibraryFiles, Me.uiProtectUnProtectLogic, Me.uiShowHideLockStatus, Me.uiSaveTestXML, Me.uiOpenTestXML, Me.uiTestMode, Me.BarSubItem3, Me.uiBeanCounterView, Me.uiHardwareOutputView, Me.uiMultiPortGatesView, Me.uiOffPageTrackerView, Me.uiLoadDeviceFileData, Me.uiUpdateBPIDeviceFileData, Me.uiUpdateBPIDatabaseData, Me.uiTestSerialize, Me.uiMainStatus, Me.uiLogicSaveStatus, Me.BarStaticItem3, Me.uiLogicDiagramStatus, Me.uiLogicLayerStatus, Me.uiLogicConstraintsView, Me.uiLogicOptions, Me.uiLogicSimulationMode, Me.uiPLCCodeDataView, Me.uiPLCCodeVerificationView, Me.uiFind})
        Me.BarManager.MaxItemId = 49
        Me.BarManager.ShowFullMenus = True
        Me.BarManager.StatusBar = Me.uiStatusBar
        '
        'uiLogicDiagramToolBar
        '
        Me.uiLogicDiagramToolBar.BarName = "Logic Diagram Tool Bar"
        Me.uiLogicDiagramToolBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiLogicDiagramToolBar.DockCol = 0
        Me.uiLogicDiagramToolBar.DockRow = 0
        Me.uiLogicDiagramToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiLogicDiagramToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.LogicLibraryMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.ProtectionMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogicOptions)})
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
        'uiLogicOptions
        '
        resources.ApplyResources(Me.uiLogicOptions, "uiLogicOptions")
        Me.uiLogicOptions.Id = 44
        Me.uiLogicOptions.Name = "uiLogicOptions"
        '
        'uiStatusBar
        '
        Me.uiStatusBar.BarName = "Status bar"
        Me.uiStatusBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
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
        resources.ApplyResources(Me.uiMainStatus, "uiMainStatus")
        Me.uiMainStatus.TextAlignment = System.Drawing.StringAlignment.Near
        Me.uiMainStatus.Width = 32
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
        Me.uiMainToolBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiMainToolBar.DockCol = 1
        Me.uiMainToolBar.DockRow = 0
        Me.uiMainToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiMainToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiSave, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPrint, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFind, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiEditCut), New DevExpress.XtraBars.LinkPersistInfo(Me.uiEditCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.uiEditPaste), New DevExpress.XtraBars.LinkPersistInfo(Me.uiUndo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiRedo), New DevExpress.XtraBars.LinkPersistInfo(Me.uiClear, True)})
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
        'uiFind
        '
        resources.ApplyResources(Me.uiFind, "uiFind")
        Me.uiFind.Glyph = CType(resources.GetObject("uiFind.Glyph"), System.Drawing.Image)
        Me.uiFind.Id = 48
        Me.uiFind.Name = "uiFind"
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
        Me.uiTestModeToolBar.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiTestModeToolBar.DockCol = 3
        Me.uiTestModeToolBar.DockRow = 0
        Me.uiTestModeToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiTestModeToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveTestXML), New DevExpress.XtraBars.LinkPersistInfo(Me.uiOpenTestXML), New DevExpress.XtraBars.LinkPersistInfo(Me.uiTestMode, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarSubItem3, True)})
        Me.uiTestModeToolBar.Offset = 732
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
        Me.BarSubItem3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiBeanCounterView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiHardwareOutputView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiMultiPortGatesView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiOffPageTrackerView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogicConstraintsView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPLCCodeDataView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPLCCodeVerificationView), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLoadDeviceFileData, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiUpdateBPIDeviceFileData), New DevExpress.XtraBars.LinkPersistInfo(Me.uiUpdateBPIDatabaseData), New DevExpress.XtraBars.LinkPersistInfo(Me.uiTestSerialize, True)})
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
        'uiMultiPortGatesView
        '
        resources.ApplyResources(Me.uiMultiPortGatesView, "uiMultiPortGatesView")
        Me.uiMultiPortGatesView.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiMultiPortGatesView.Id = 23
        Me.uiMultiPortGatesView.Name = "uiMultiPortGatesView"
        '
        'uiOffPageTrackerView
        '
        resources.ApplyResources(Me.uiOffPageTrackerView, "uiOffPageTrackerView")
        Me.uiOffPageTrackerView.CategoryGuid = New System.Guid("066e7876-df1d-470a-8e07-f91540c58843")
        Me.uiOffPageTrackerView.Id = 24
        Me.uiOffPageTrackerView.Name = "uiOffPageTrackerView"
        '
        'uiLogicConstraintsView
        '
        resources.ApplyResources(Me.uiLogicConstraintsView, "uiLogicConstraintsView")
        Me.uiLogicConstraintsView.Id = 41
        Me.uiLogicConstraintsView.Name = "uiLogicConstraintsView"
        '
        'uiPLCCodeDataView
        '
        resources.ApplyResources(Me.uiPLCCodeDataView, "uiPLCCodeDataView")
        Me.uiPLCCodeDataView.Id = 46
        Me.uiPLCCodeDataView.Name = "uiPLCCodeDataView"
        '
        'uiPLCCodeVerificationView
        '
        resources.ApplyResources(Me.uiPLCCodeVerificationView, "uiPLCCodeVerificationView")
        Me.uiPLCCodeVerificationView.Id = 47
        Me.uiPLCCodeVerificationView.Name = "uiPLCCodeVerificationView"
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
        'uiSimulationToolBar
        '
        Me.uiSimulationToolBar.BarName = "Simulation Tool Bar"
        Me.uiSimulationToolBar.DockCol = 2
        Me.uiSimulationToolBar.DockRow = 0
        Me.uiSimulationToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiSimulationToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogicSimulationMode)})
        Me.uiSimulationToolBar.Offset = 533
        resources.ApplyResources(Me.uiSimulationToolBar, "uiSimulationToolBar")
        '
        'uiLogicSimulationMode
        '
        Me.uiLogicSimulationMode.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.uiLogicSimulationMode, "uiLogicSimulationMode")
        Me.uiLogicSimulationMode.Id = 45
        Me.uiLogicSimulationMode.Name = "uiLogicSimulationMode"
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
        Me.uiDockPanel.ShowDocumentIcon = True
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
        Me.uiDockPanel.Theme = New DockPanelSkinTheme(DockPanelSkin1)
        '
        'uiBusyPanel
        '
        Me.uiBusyPanel.BackColor = System.Drawing.SystemColors.Window
        Me.uiBusyPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.uiBusyPanel.Controls.Add(Me.uiBusyLabel)
        Me.uiBusyPanel.Controls.Add(Me.uiBusyImage)
        resources.ApplyResources(Me.uiBusyPanel, "uiBusyPanel")
        Me.uiBusyPanel.Name = "uiBusyPanel"
        '
        'uiBusyLabel
        '
        resources.ApplyResources(Me.uiBusyLabel, "uiBusyLabel")
        Me.uiBusyLabel.Name = "uiBusyLabel"
        '
        'uiBusyImage
        '
        resources.ApplyResources(Me.uiBusyImage, "uiBusyImage")
        Me.uiBusyImage.Name = "uiBusyImage"
        Me.uiBusyImage.TabStop = False
        '
        'LogicDesigner
        '
        Me.Controls.Add(Me.uiBusyPanel)
        Me.Controls.Add(Me.uiDockPanel)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        resources.ApplyResources(Me, "$this")
        Me.Name = "LogicDesigner"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiBusyPanel.ResumeLayout(False)
        Me.uiBusyPanel.PerformLayout()
        CType(Me.uiBusyImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents uiLogicDiagramToolBar As Bar
    Friend WithEvents uiStatusBar As Bar
    Friend WithEvents barDockControlTop As BarDockControl
    Friend WithEvents barDockControlBottom As BarDockControl
    Friend WithEvents barDockControlLeft As BarDockControl
    Friend WithEvents barDockControlRight As BarDockControl
    Friend WithEvents LogicLibraryMenu As BarSubItem
    Friend WithEvents uiMainToolBar As Bar
    Friend WithEvents ProtectionMenu As BarSubItem
    Friend WithEvents uiPrint As BarButtonItem
    Friend WithEvents uiEditCut As BarButtonItem
    Friend WithEvents uiEditCopy As BarButtonItem
    Friend WithEvents uiUndo As BarButtonItem
    Friend WithEvents uiRedo As BarButtonItem
    Friend WithEvents uiClear As BarButtonItem
    Friend WithEvents ToolBarImageList As ImageList
    Friend WithEvents uiOpenLogicLibraryFile As BarButtonItem
    Friend WithEvents uiSaveLogicLibraryFile As BarButtonItem
    Friend WithEvents uiViewLogicLibraryFiles As BarButtonItem
    Friend WithEvents uiProtectUnProtectLogic As BarButtonItem
    Friend WithEvents uiShowHideLockStatus As BarButtonItem
    Friend WithEvents uiTestModeToolBar As Bar
    Friend WithEvents uiSaveTestXML As BarButtonItem
    Friend WithEvents uiOpenTestXML As BarButtonItem
    Friend WithEvents uiTestMode As BarButtonItem
    Friend WithEvents BarSubItem3 As BarSubItem
    Friend WithEvents uiBeanCounterView As BarCheckItem
    Friend WithEvents uiHardwareOutputView As BarCheckItem
    Friend WithEvents uiMultiPortGatesView As BarCheckItem
    Friend WithEvents uiOffPageTrackerView As BarCheckItem
    Friend WithEvents uiLoadDeviceFileData As BarButtonItem
    Friend WithEvents uiUpdateBPIDeviceFileData As BarButtonItem
    Friend WithEvents uiUpdateBPIDatabaseData As BarButtonItem
    Friend WithEvents uiTestSerialize As BarButtonItem
    Friend WithEvents uiSave As BarButtonItem
    Friend WithEvents uiEditPaste As BarButtonItem
    Friend WithEvents uiMainStatus As BarStaticItem
    Friend WithEvents uiLogicSaveStatus As BarStaticItem
    Friend WithEvents uiLogicDiagramStatus As BarStaticItem
    Friend WithEvents uiLogicLayerStatus As BarStaticItem
    Friend WithEvents uiDockPanel As DockPanel
    Friend WithEvents BarStaticItem3 As BarStaticItem
    Friend WithEvents uiLogicConstraintsView As BarCheckItem
    Friend WithEvents uiLogicOptions As BarButtonItem
    Friend WithEvents uiSimulationToolBar As Bar
    Friend WithEvents uiLogicSimulationMode As BarButtonItem
    Friend WithEvents uiBusyPanel As Panel
    Friend WithEvents uiBusyImage As PictureBox
    Friend WithEvents uiBusyLabel As Label
    Friend WithEvents uiPLCCodeDataView As BarCheckItem
    Friend WithEvents uiPLCCodeVerificationView As BarCheckItem
    Friend WithEvents uiFind As BarButtonItem
End Class
