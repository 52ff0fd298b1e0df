<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainShell
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainShell))
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiMainMenu = New DevExpress.XtraBars.Bar()
        Me.uiFileMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiFileNew = New DevExpress.XtraBars.BarSubItem()
        Me.uiFileNewList = New DevExpress.XtraBars.BarListItem()
        Me.uiFileOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileOpenAsText = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileClose = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileSave = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileSaveAs = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileExport = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFilePrint = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileProperties = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileHistory = New DevExpress.XtraBars.BarButtonItem()
        Me.uiFileRecentFiles = New DevExpress.XtraBars.BarSubItem()
        Me.uiMRUFileList = New DevExpress.XtraBars.BarListItem()
        Me.uiFileExit = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiCommNewConnection = New DevExpress.XtraBars.BarSubItem()
        Me.uiCommNewDeviceConn = New DevExpress.XtraBars.BarButtonItem()
        Me.uiPluginConnectionList = New DevExpress.XtraBars.BarListItem()
        Me.uiCommCloseConnection = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommDownloadSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadSettingsAndLogic = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadLogic = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommDownloadSecurity = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadSecurity = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommCertificate = New DevExpress.XtraBars.BarSubItem()
        Me.uiCommCertificateUpload = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommCertificateRemove = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommDongle = New DevExpress.XtraBars.BarSubItem()
        Me.uiCommDongleUpgrade = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommDongleStatus = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadDefaults = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadAll = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommConfigure = New DevExpress.XtraBars.BarSubItem()
        Me.uiCommConfigureEthernet = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadDeviceFiles = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUpgradeStyleNumber = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiToolsSelectLang = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsActivateDevice = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsSetPassword = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsRemovePassword = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsCompareSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsCopy = New DevExpress.XtraBars.BarButtonItem()
        Me.uiAutoExportMetering = New DevExpress.XtraBars.BarButtonItem()
        Me.uiLaunchBEST61850 = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsEventLog = New DevExpress.XtraBars.BarSubItem()
        Me.uiToolsViewEventLog = New DevExpress.XtraBars.BarCheckItem()
        Me.uiToolsEnableVerboseLogging = New DevExpress.XtraBars.BarCheckItem()
        Me.uiToolsEnableVerboseCommsLogging = New DevExpress.XtraBars.BarCheckItem()
        Me.uiToolsGenerateCertificate = New DevExpress.XtraBars.BarButtonItem()
        Me.uiToolsAcceptedCertificates = New DevExpress.XtraBars.BarButtonItem()
        Me.uiWindowMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiWindowCascade = New DevExpress.XtraBars.BarButtonItem()
        Me.uiWindowTile = New DevExpress.XtraBars.BarSubItem()
        Me.uiWindowTileHorizontal = New DevExpress.XtraBars.BarButtonItem()
        Me.uiWindowTileVertical = New DevExpress.XtraBars.BarButtonItem()
        Me.uiWindowMaximize = New DevExpress.XtraBars.BarButtonItem()
        Me.uiWindowWindowList = New DevExpress.XtraBars.BarMdiChildrenListItem()
        Me.uiHelpMenu = New DevExpress.XtraBars.BarSubItem()
        Me.uiHelpCheckUpdates = New DevExpress.XtraBars.BarButtonItem()
        Me.uiHelpCheckUpdateSettings = New DevExpress.XtraBars.BarButtonItem()
        Me.uiHelpAbout = New DevExpress.XtraBars.BarButtonItem()
        Me.uiInternalUpdateAvailable = New DevExpress.XtraBars.BarLargeButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.MenuImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCommUploadCertificate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiMainMenu})
        Me.BarManager.Categories.AddRange(New DevExpress.XtraBars.BarManagerCategory() {CType(resources.GetObject("BarManager.Categories"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories1"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories2"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories3"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories4"), DevExpress.XtraBars.BarManagerCategory), CType(resources.GetObject("BarManager.Categories5"), DevExpress.XtraBars.BarManagerCategory)})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.MenuImageList
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiFileMenu, Me.uiCommMenu, Me.uiToolsMenu, Me.uiWindowMenu, Me.uiHelpMenu, Me.uiFileNew, Me.uiFileOpen, Me.uiFileOpenAsText, Me.uiFileClose, Me.uiFileSave, Me.uiFileSaveAs, Me.uiFileExport, Me.uiFilePrint, Me.uiFileProperties, Me.uiFileHistory, Me.uiFileRecentFiles, Me.uiFileExit, Me.uiCommNewConnection, Me.uiCommCloseConnection, Me.uiCommDownloadSettings, Me.uiCommUploadSettingsAndLogic, Me.uiCommUploadSettings, Me.uiCommUploadLogic, Me.uiCommDownloadSecurity, Me.uiCommUploadSecurity, Me.uiCommConfigure, Me.uiCommUploadDeviceFiles, Me.uiToolsSelectLang, Me.uiToolsActivateDevice, Me.uiToolsSetPassword, Me.uiToolsCompareSettings, Me.uiToolsCopy, Me.uiToolsEventLog, Me.uiWindowCascade, Me.uiWindowMaximize, Me.uiWindowTile, Me.uiHelpAbout, Me.uiWindowTileHorizontal, Me.uiWindowTileVertical, Me.uiCommConfigureEthernet, Me.uiWindowWindowList, Me.uiToolsRemovePassword, Me.uiFileNewList, Me.uiPluginConnectionList, Me.uiMRUFileList, Me.uiCommUpgradeStyleNumber, Me.uiAutoExportMetering, Me.uiLaunchBEST61850, Me.uiCommNewDeviceConn, Me.uiInternalUpdateAvailable, Me.uiHelpCheckUpdates, Me.uiHelpCheckUpdateSettings, Me.uiCommUploadDefaults, Me.BarButtonItem2, Me.uiCommUploadAll, Me.uiToolsViewEventLog, Me.uiToolsEnableVerboseLogging, Me.uiToolsEnableVerboseCommsLogging, Me.uiToolsGenerateCertificate, Me.uiCommUploadCertificate, Me.uiCommDongle, Me.BarButtonItem1, Me.uiCommDongleUpgrade, Me.uiCommDongleStatus, Me.uiCommCertificate, Me.uiCommCertificateUpload, Me.uiCommCertificateRemove, Me.uiToolsAcceptedCertificates})
        Me.BarManager.MainMenu = Me.uiMainMenu
        Me.BarManager.MaxItemId = 78
        Me.BarManager.ShowFullMenus = True
        '
        'uiMainMenu
        '
        Me.uiMainMenu.BarName = "Main Menu"
        Me.uiMainMenu.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Top
        Me.uiMainMenu.DockCol = 0
        Me.uiMainMenu.DockRow = 0
        Me.uiMainMenu.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiMainMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiHelpMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiInternalUpdateAvailable)})
        Me.uiMainMenu.OptionsBar.MultiLine = True
        Me.uiMainMenu.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.uiMainMenu, "uiMainMenu")
        '
        'uiFileMenu
        '
        resources.ApplyResources(Me.uiFileMenu, "uiFileMenu")
        Me.uiFileMenu.CategoryGuid = New System.Guid("fbb82451-ca26-4ffd-ad28-0ce8ff2953c8")
        Me.uiFileMenu.Id = 0
        Me.uiFileMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileNew), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileOpen), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileOpenAsText), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileClose), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileSave, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileSaveAs), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileExport, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFilePrint), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileProperties, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileHistory), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileRecentFiles, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileExit, True)})
        Me.uiFileMenu.Name = "uiFileMenu"
        '
        'uiFileNew
        '
        resources.ApplyResources(Me.uiFileNew, "uiFileNew")
        Me.uiFileNew.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileNew.Id = 5
        Me.uiFileNew.ImageIndex = 0
        Me.uiFileNew.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiFileNewList)})
        Me.uiFileNew.Name = "uiFileNew"
        '
        'uiFileNewList
        '
        resources.ApplyResources(Me.uiFileNewList, "uiFileNewList")
        Me.uiFileNewList.Id = 51
        Me.uiFileNewList.Name = "uiFileNewList"
        '
        'uiFileOpen
        '
        resources.ApplyResources(Me.uiFileOpen, "uiFileOpen")
        Me.uiFileOpen.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileOpen.Id = 6
        Me.uiFileOpen.ImageIndex = 1
        Me.uiFileOpen.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O))
        Me.uiFileOpen.Name = "uiFileOpen"
        '
        'uiFileOpenAsText
        '
        resources.ApplyResources(Me.uiFileOpenAsText, "uiFileOpenAsText")
        Me.uiFileOpenAsText.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileOpenAsText.Id = 7
        Me.uiFileOpenAsText.Name = "uiFileOpenAsText"
        '
        'uiFileClose
        '
        resources.ApplyResources(Me.uiFileClose, "uiFileClose")
        Me.uiFileClose.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileClose.Id = 8
        Me.uiFileClose.Name = "uiFileClose"
        '
        'uiFileSave
        '
        resources.ApplyResources(Me.uiFileSave, "uiFileSave")
        Me.uiFileSave.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileSave.Id = 9
        Me.uiFileSave.ImageIndex = 2
        Me.uiFileSave.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S))
        Me.uiFileSave.Name = "uiFileSave"
        '
        'uiFileSaveAs
        '
        resources.ApplyResources(Me.uiFileSaveAs, "uiFileSaveAs")
        Me.uiFileSaveAs.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileSaveAs.Id = 10
        Me.uiFileSaveAs.Name = "uiFileSaveAs"
        '
        'uiFileExport
        '
        resources.ApplyResources(Me.uiFileExport, "uiFileExport")
        Me.uiFileExport.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileExport.Id = 11
        Me.uiFileExport.Name = "uiFileExport"
        '
        'uiFilePrint
        '
        resources.ApplyResources(Me.uiFilePrint, "uiFilePrint")
        Me.uiFilePrint.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFilePrint.Id = 14
        Me.uiFilePrint.ImageIndex = 4
        Me.uiFilePrint.ItemShortcut = New DevExpress.XtraBars.BarShortcut((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P))
        Me.uiFilePrint.Name = "uiFilePrint"
        '
        'uiFileProperties
        '
        resources.ApplyResources(Me.uiFileProperties, "uiFileProperties")
        Me.uiFileProperties.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileProperties.Id = 15
        Me.uiFileProperties.Name = "uiFileProperties"
        '
        'uiFileHistory
        '
        resources.ApplyResources(Me.uiFileHistory, "uiFileHistory")
        Me.uiFileHistory.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileHistory.Id = 16
        Me.uiFileHistory.Name = "uiFileHistory"
        '
        'uiFileRecentFiles
        '
        resources.ApplyResources(Me.uiFileRecentFiles, "uiFileRecentFiles")
        Me.uiFileRecentFiles.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileRecentFiles.Id = 17
        Me.uiFileRecentFiles.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiMRUFileList)})
        Me.uiFileRecentFiles.Name = "uiFileRecentFiles"
        '
        'uiMRUFileList
        '
        resources.ApplyResources(Me.uiMRUFileList, "uiMRUFileList")
        Me.uiMRUFileList.Id = 53
        Me.uiMRUFileList.Name = "uiMRUFileList"
        '
        'uiFileExit
        '
        resources.ApplyResources(Me.uiFileExit, "uiFileExit")
        Me.uiFileExit.CategoryGuid = New System.Guid("a3b4e050-fc2e-4b3a-8425-38758ea0778a")
        Me.uiFileExit.Id = 18
        Me.uiFileExit.Name = "uiFileExit"
        '
        'uiCommMenu
        '
        resources.ApplyResources(Me.uiCommMenu, "uiCommMenu")
        Me.uiCommMenu.CategoryGuid = New System.Guid("fbb82451-ca26-4ffd-ad28-0ce8ff2953c8")
        Me.uiCommMenu.Id = 1
        Me.uiCommMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommNewConnection), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommCloseConnection), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommDownloadSettings, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadSettingsAndLogic), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadSettings, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadLogic), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommDownloadSecurity, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadSecurity), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommCertificate), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommDongle), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadDefaults, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadAll), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommConfigure, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUploadDeviceFiles, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommUpgradeStyleNumber)})
        Me.uiCommMenu.Name = "uiCommMenu"
        '
        'uiCommNewConnection
        '
        resources.ApplyResources(Me.uiCommNewConnection, "uiCommNewConnection")
        Me.uiCommNewConnection.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommNewConnection.Id = 19
        Me.uiCommNewConnection.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommNewDeviceConn), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPluginConnectionList, True)})
        Me.uiCommNewConnection.Name = "uiCommNewConnection"
        '
        'uiCommNewDeviceConn
        '
        resources.ApplyResources(Me.uiCommNewDeviceConn, "uiCommNewDeviceConn")
        Me.uiCommNewDeviceConn.Id = 56
        Me.uiCommNewDeviceConn.Name = "uiCommNewDeviceConn"
        '
        'uiPluginConnectionList
        '
        resources.ApplyResources(Me.uiPluginConnectionList, "uiPluginConnectionList")
        Me.uiPluginConnectionList.Id = 52
        Me.uiPluginConnectionList.Name = "uiPluginConnectionList"
        '
        'uiCommCloseConnection
        '
        resources.ApplyResources(Me.uiCommCloseConnection, "uiCommCloseConnection")
        Me.uiCommCloseConnection.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommCloseConnection.Id = 20
        Me.uiCommCloseConnection.Name = "uiCommCloseConnection"
        '
        'uiCommDownloadSettings
        '
        resources.ApplyResources(Me.uiCommDownloadSettings, "uiCommDownloadSettings")
        Me.uiCommDownloadSettings.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommDownloadSettings.Id = 21
        Me.uiCommDownloadSettings.Name = "uiCommDownloadSettings"
        '
        'uiCommUploadSettingsAndLogic
        '
        resources.ApplyResources(Me.uiCommUploadSettingsAndLogic, "uiCommUploadSettingsAndLogic")
        Me.uiCommUploadSettingsAndLogic.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommUploadSettingsAndLogic.Id = 22
        Me.uiCommUploadSettingsAndLogic.Name = "uiCommUploadSettingsAndLogic"
        '
        'uiCommUploadSettings
        '
        resources.ApplyResources(Me.uiCommUploadSettings, "uiCommUploadSettings")
        Me.uiCommUploadSettings.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommUploadSettings.Id = 23
        Me.uiCommUploadSettings.Name = "uiCommUploadSettings"
        '
        'uiCommUploadLogic
        '
        resources.ApplyResources(Me.uiCommUploadLogic, "uiCommUploadLogic")
        Me.uiCommUploadLogic.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommUploadLogic.Id = 24
        Me.uiCommUploadLogic.Name = "uiCommUploadLogic"
        '
        'uiCommDownloadSecurity
        '
        resources.ApplyResources(Me.uiCommDownloadSecurity, "uiCommDownloadSecurity")
        Me.uiCommDownloadSecurity.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommDownloadSecurity.Id = 25
        Me.uiCommDownloadSecurity.Name = "uiCommDownloadSecurity"
        '
        'uiCommUploadSecurity
        '
        resources.ApplyResources(Me.uiCommUploadSecurity, "uiCommUploadSecurity")
        Me.uiCommUploadSecurity.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommUploadSecurity.Id = 26
        Me.uiCommUploadSecurity.Name = "uiCommUploadSecurity"
        '
        'uiCommCertificate
        '
        resources.ApplyResources(Me.uiCommCertificate, "uiCommCertificate")
        Me.uiCommCertificate.Id = 74
        Me.uiCommCertificate.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommCertificateUpload), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommCertificateRemove)})
        Me.uiCommCertificate.Name = "uiCommCertificate"
        '
        'uiCommCertificateUpload
        '
        resources.ApplyResources(Me.uiCommCertificateUpload, "uiCommCertificateUpload")
        Me.uiCommCertificateUpload.Id = 75
        Me.uiCommCertificateUpload.Name = "uiCommCertificateUpload"
        '
        'uiCommCertificateRemove
        '
        resources.ApplyResources(Me.uiCommCertificateRemove, "uiCommCertificateRemove")
        Me.uiCommCertificateRemove.Id = 76
        Me.uiCommCertificateRemove.Name = "uiCommCertificateRemove"
        '
        'uiCommDongle
        '
        resources.ApplyResources(Me.uiCommDongle, "uiCommDongle")
        Me.uiCommDongle.Id = 70
        Me.uiCommDongle.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommDongleUpgrade), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Caption, Me.uiCommDongleStatus, "Download Dongle Status")})
        Me.uiCommDongle.Name = "uiCommDongle"
        '
        'uiCommDongleUpgrade
        '
        resources.ApplyResources(Me.uiCommDongleUpgrade, "uiCommDongleUpgrade")
        Me.uiCommDongleUpgrade.Id = 72
        Me.uiCommDongleUpgrade.Name = "uiCommDongleUpgrade"
        '
        'uiCommDongleStatus
        '
        resources.ApplyResources(Me.uiCommDongleStatus, "uiCommDongleStatus")
        Me.uiCommDongleStatus.Id = 73
        Me.uiCommDongleStatus.Name = "uiCommDongleStatus"
        '
        'uiCommUploadDefaults
        '
        resources.ApplyResources(Me.uiCommUploadDefaults, "uiCommUploadDefaults")
        Me.uiCommUploadDefaults.Id = 62
        Me.uiCommUploadDefaults.Name = "uiCommUploadDefaults"
        '
        'uiCommUploadAll
        '
        resources.ApplyResources(Me.uiCommUploadAll, "uiCommUploadAll")
        Me.uiCommUploadAll.Id = 64
        Me.uiCommUploadAll.Name = "uiCommUploadAll"
        '
        'uiCommConfigure
        '
        resources.ApplyResources(Me.uiCommConfigure, "uiCommConfigure")
        Me.uiCommConfigure.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommConfigure.Id = 27
        Me.uiCommConfigure.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCommConfigureEthernet)})
        Me.uiCommConfigure.Name = "uiCommConfigure"
        '
        'uiCommConfigureEthernet
        '
        resources.ApplyResources(Me.uiCommConfigureEthernet, "uiCommConfigureEthernet")
        Me.uiCommConfigureEthernet.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommConfigureEthernet.Id = 46
        Me.uiCommConfigureEthernet.Name = "uiCommConfigureEthernet"
        '
        'uiCommUploadDeviceFiles
        '
        resources.ApplyResources(Me.uiCommUploadDeviceFiles, "uiCommUploadDeviceFiles")
        Me.uiCommUploadDeviceFiles.CategoryGuid = New System.Guid("c8e4f010-2c25-41b0-8a2f-6cf44ea4f679")
        Me.uiCommUploadDeviceFiles.Id = 28
        Me.uiCommUploadDeviceFiles.Name = "uiCommUploadDeviceFiles"
        '
        'uiCommUpgradeStyleNumber
        '
        resources.ApplyResources(Me.uiCommUpgradeStyleNumber, "uiCommUpgradeStyleNumber")
        Me.uiCommUpgradeStyleNumber.Id = 54
        Me.uiCommUpgradeStyleNumber.Name = "uiCommUpgradeStyleNumber"
        '
        'uiToolsMenu
        '
        resources.ApplyResources(Me.uiToolsMenu, "uiToolsMenu")
        Me.uiToolsMenu.CategoryGuid = New System.Guid("fbb82451-ca26-4ffd-ad28-0ce8ff2953c8")
        Me.uiToolsMenu.Id = 2
        Me.uiToolsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsSelectLang), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsActivateDevice), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsSetPassword), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsRemovePassword), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsCompareSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.uiAutoExportMetering), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLaunchBEST61850), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsEventLog, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsGenerateCertificate, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsAcceptedCertificates)})
        Me.uiToolsMenu.Name = "uiToolsMenu"
        '
        'uiToolsSelectLang
        '
        resources.ApplyResources(Me.uiToolsSelectLang, "uiToolsSelectLang")
        Me.uiToolsSelectLang.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsSelectLang.Id = 30
        Me.uiToolsSelectLang.Name = "uiToolsSelectLang"
        '
        'uiToolsActivateDevice
        '
        resources.ApplyResources(Me.uiToolsActivateDevice, "uiToolsActivateDevice")
        Me.uiToolsActivateDevice.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsActivateDevice.Id = 31
        Me.uiToolsActivateDevice.Name = "uiToolsActivateDevice"
        '
        'uiToolsSetPassword
        '
        resources.ApplyResources(Me.uiToolsSetPassword, "uiToolsSetPassword")
        Me.uiToolsSetPassword.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsSetPassword.Id = 32
        Me.uiToolsSetPassword.Name = "uiToolsSetPassword"
        '
        'uiToolsRemovePassword
        '
        resources.ApplyResources(Me.uiToolsRemovePassword, "uiToolsRemovePassword")
        Me.uiToolsRemovePassword.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsRemovePassword.Id = 48
        Me.uiToolsRemovePassword.Name = "uiToolsRemovePassword"
        '
        'uiToolsCompareSettings
        '
        resources.ApplyResources(Me.uiToolsCompareSettings, "uiToolsCompareSettings")
        Me.uiToolsCompareSettings.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsCompareSettings.Id = 33
        Me.uiToolsCompareSettings.Name = "uiToolsCompareSettings"
        '
        'uiToolsCopy
        '
        resources.ApplyResources(Me.uiToolsCopy, "uiToolsCopy")
        Me.uiToolsCopy.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsCopy.Id = 34
        Me.uiToolsCopy.Name = "uiToolsCopy"
        '
        'uiAutoExportMetering
        '
        resources.ApplyResources(Me.uiAutoExportMetering, "uiAutoExportMetering")
        Me.uiAutoExportMetering.Id = 55
        Me.uiAutoExportMetering.Name = "uiAutoExportMetering"
        '
        'uiLaunchBEST61850
        '
        resources.ApplyResources(Me.uiLaunchBEST61850, "uiLaunchBEST61850")
        Me.uiLaunchBEST61850.Id = 55
        Me.uiLaunchBEST61850.Name = "uiLaunchBEST61850"
        '
        'uiToolsEventLog
        '
        resources.ApplyResources(Me.uiToolsEventLog, "uiToolsEventLog")
        Me.uiToolsEventLog.CategoryGuid = New System.Guid("129be8de-b49e-43bb-84fc-364992c91205")
        Me.uiToolsEventLog.Id = 35
        Me.uiToolsEventLog.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsViewEventLog), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsEnableVerboseLogging), New DevExpress.XtraBars.LinkPersistInfo(Me.uiToolsEnableVerboseCommsLogging)})
        Me.uiToolsEventLog.Name = "uiToolsEventLog"
        '
        'uiToolsViewEventLog
        '
        resources.ApplyResources(Me.uiToolsViewEventLog, "uiToolsViewEventLog")
        Me.uiToolsViewEventLog.Id = 65
        Me.uiToolsViewEventLog.Name = "uiToolsViewEventLog"
        '
        'uiToolsEnableVerboseLogging
        '
        resources.ApplyResources(Me.uiToolsEnableVerboseLogging, "uiToolsEnableVerboseLogging")
        Me.uiToolsEnableVerboseLogging.Id = 66
        Me.uiToolsEnableVerboseLogging.Name = "uiToolsEnableVerboseLogging"
        '
        'uiToolsEnableVerboseCommsLogging
        '
        resources.ApplyResources(Me.uiToolsEnableVerboseCommsLogging, "uiToolsEnableVerboseCommsLogging")
        Me.uiToolsEnableVerboseCommsLogging.Id = 67
        Me.uiToolsEnableVerboseCommsLogging.Name = "uiToolsEnableVerboseCommsLogging"
        '
        'uiToolsGenerateCertificate
        '
        resources.ApplyResources(Me.uiToolsGenerateCertificate, "uiToolsGenerateCertificate")
        Me.uiToolsGenerateCertificate.Id = 68
        Me.uiToolsGenerateCertificate.Name = "uiToolsGenerateCertificate"
        '
        'uiToolsAcceptedCertificates
        '
        resources.ApplyResources(Me.uiToolsAcceptedCertificates, "uiToolsAcceptedCertificates")
        Me.uiToolsAcceptedCertificates.Id = 77
        Me.uiToolsAcceptedCertificates.Name = "uiToolsAcceptedCertificates"
        '
        'uiWindowMenu
        '
        resources.ApplyResources(Me.uiWindowMenu, "uiWindowMenu")
        Me.uiWindowMenu.CategoryGuid = New System.Guid("fbb82451-ca26-4ffd-ad28-0ce8ff2953c8")
        Me.uiWindowMenu.Id = 3
        Me.uiWindowMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowCascade), New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowTile), New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowMaximize), New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowWindowList, True)})
        Me.uiWindowMenu.Name = "uiWindowMenu"
        '
        'uiWindowCascade
        '
        resources.ApplyResources(Me.uiWindowCascade, "uiWindowCascade")
        Me.uiWindowCascade.CategoryGuid = New System.Guid("ce788ad1-a7f2-4d09-b5cc-d181aa816bb7")
        Me.uiWindowCascade.Id = 36
        Me.uiWindowCascade.Name = "uiWindowCascade"
        '
        'uiWindowTile
        '
        resources.ApplyResources(Me.uiWindowTile, "uiWindowTile")
        Me.uiWindowTile.CategoryGuid = New System.Guid("ce788ad1-a7f2-4d09-b5cc-d181aa816bb7")
        Me.uiWindowTile.Id = 38
        Me.uiWindowTile.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowTileHorizontal), New DevExpress.XtraBars.LinkPersistInfo(Me.uiWindowTileVertical)})
        Me.uiWindowTile.Name = "uiWindowTile"
        '
        'uiWindowTileHorizontal
        '
        resources.ApplyResources(Me.uiWindowTileHorizontal, "uiWindowTileHorizontal")
        Me.uiWindowTileHorizontal.CategoryGuid = New System.Guid("ce788ad1-a7f2-4d09-b5cc-d181aa816bb7")
        Me.uiWindowTileHorizontal.Id = 44
        Me.uiWindowTileHorizontal.Name = "uiWindowTileHorizontal"
        '
        'uiWindowTileVertical
        '
        resources.ApplyResources(Me.uiWindowTileVertical, "uiWindowTileVertical")
        Me.uiWindowTileVertical.CategoryGuid = New System.Guid("ce788ad1-a7f2-4d09-b5cc-d181aa816bb7")
        Me.uiWindowTileVertical.Id = 45
        Me.uiWindowTileVertical.Name = "uiWindowTileVertical"
        '
        'uiWindowMaximize
        '
        resources.ApplyResources(Me.uiWindowMaximize, "uiWindowMaximize")
        Me.uiWindowMaximize.CategoryGuid = New System.Guid("ce788ad1-a7f2-4d09-b5cc-d181aa816bb7")
        Me.uiWindowMaximize.Id = 37
        Me.uiWindowMaximize.Name = "uiWindowMaximize"
        '
        'uiWindowWindowList
        '
        resources.ApplyResources(Me.uiWindowWindowList, "uiWindowWindowList")
        Me.uiWindowWindowList.CategoryGuid = New System.Guid("ce788ad1-a7f2-4d09-b5cc-d181aa816bb7")
        Me.uiWindowWindowList.Id = 47
        Me.uiWindowWindowList.Name = "uiWindowWindowList"
        '
        'uiHelpMenu
        '
        resources.ApplyResources(Me.uiHelpMenu, "uiHelpMenu")
        Me.uiHelpMenu.CategoryGuid = New System.Guid("fbb82451-ca26-4ffd-ad28-0ce8ff2953c8")
        Me.uiHelpMenu.Id = 4
        Me.uiHelpMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiHelpCheckUpdates), New DevExpress.XtraBars.LinkPersistInfo(Me.uiHelpCheckUpdateSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.uiHelpAbout, True)})
        Me.uiHelpMenu.Name = "uiHelpMenu"
        '
        'uiHelpCheckUpdates
        '
        resources.ApplyResources(Me.uiHelpCheckUpdates, "uiHelpCheckUpdates")
        Me.uiHelpCheckUpdates.Id = 58
        Me.uiHelpCheckUpdates.Name = "uiHelpCheckUpdates"
        '
        'uiHelpCheckUpdateSettings
        '
        resources.ApplyResources(Me.uiHelpCheckUpdateSettings, "uiHelpCheckUpdateSettings")
        Me.uiHelpCheckUpdateSettings.Id = 59
        Me.uiHelpCheckUpdateSettings.Name = "uiHelpCheckUpdateSettings"
        '
        'uiHelpAbout
        '
        resources.ApplyResources(Me.uiHelpAbout, "uiHelpAbout")
        Me.uiHelpAbout.CategoryGuid = New System.Guid("e71d6533-3028-4aca-ba32-746da04434a2")
        Me.uiHelpAbout.Id = 39
        Me.uiHelpAbout.Name = "uiHelpAbout"
        '
        'uiInternalUpdateAvailable
        '
        Me.uiInternalUpdateAvailable.Border = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        resources.ApplyResources(Me.uiInternalUpdateAvailable, "uiInternalUpdateAvailable")
        Me.uiInternalUpdateAvailable.Id = 57
        Me.uiInternalUpdateAvailable.ItemAppearance.Hovered.Font = CType(resources.GetObject("uiInternalUpdateAvailable.ItemAppearance.Hovered.Font"), System.Drawing.Font)
        Me.uiInternalUpdateAvailable.ItemAppearance.Hovered.ForeColor = CType(resources.GetObject("uiInternalUpdateAvailable.ItemAppearance.Hovered.ForeColor"), System.Drawing.Color)
        Me.uiInternalUpdateAvailable.ItemAppearance.Hovered.Options.UseFont = True
        Me.uiInternalUpdateAvailable.ItemAppearance.Hovered.Options.UseForeColor = True
        Me.uiInternalUpdateAvailable.ItemAppearance.Normal.Font = CType(resources.GetObject("uiInternalUpdateAvailable.ItemAppearance.Normal.Font"), System.Drawing.Font)
        Me.uiInternalUpdateAvailable.ItemAppearance.Normal.ForeColor = CType(resources.GetObject("uiInternalUpdateAvailable.ItemAppearance.Normal.ForeColor"), System.Drawing.Color)
        Me.uiInternalUpdateAvailable.ItemAppearance.Normal.Options.UseFont = True
        Me.uiInternalUpdateAvailable.ItemAppearance.Normal.Options.UseForeColor = True
        Me.uiInternalUpdateAvailable.ItemAppearance.Pressed.Font = CType(resources.GetObject("uiInternalUpdateAvailable.ItemAppearance.Pressed.Font"), System.Drawing.Font)
        Me.uiInternalUpdateAvailable.ItemAppearance.Pressed.ForeColor = CType(resources.GetObject("uiInternalUpdateAvailable.ItemAppearance.Pressed.ForeColor"), System.Drawing.Color)
        Me.uiInternalUpdateAvailable.ItemAppearance.Pressed.Options.UseFont = True
        Me.uiInternalUpdateAvailable.ItemAppearance.Pressed.Options.UseForeColor = True
        Me.uiInternalUpdateAvailable.Name = "uiInternalUpdateAvailable"
        Me.uiInternalUpdateAvailable.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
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
        'MenuImageList
        '
        Me.MenuImageList.ImageStream = CType(resources.GetObject("MenuImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.MenuImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.MenuImageList.Images.SetKeyName(0, "NewReport.png")
        Me.MenuImageList.Images.SetKeyName(1, "OpenFile.png")
        Me.MenuImageList.Images.SetKeyName(2, "SaveFile.png")
        Me.MenuImageList.Images.SetKeyName(3, "PrintPreview.png")
        Me.MenuImageList.Images.SetKeyName(4, "Print.png")
        Me.MenuImageList.Images.SetKeyName(5, "MRUDelete.png")
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 63
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'uiCommUploadCertificate
        '
        resources.ApplyResources(Me.uiCommUploadCertificate, "uiCommUploadCertificate")
        Me.uiCommUploadCertificate.Id = 69
        Me.uiCommUploadCertificate.Name = "uiCommUploadCertificate"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 71
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'MainShell
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.IsMdiContainer = True
        Me.Name = "MainShell"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents uiMainMenu As DevExpress.XtraBars.Bar
    Friend WithEvents uiFileMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiCommMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiToolsMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiWindowMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiHelpMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents MenuImageList As System.Windows.Forms.ImageList
    Friend WithEvents uiFileNew As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiFileOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileOpenAsText As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileClose As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileSave As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileSaveAs As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileExport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFilePrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileProperties As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileHistory As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileRecentFiles As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiFileExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommNewConnection As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiCommCloseConnection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommDownloadSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadSettingsAndLogic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadLogic As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommDownloadSecurity As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadSecurity As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommConfigure As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiCommUploadDeviceFiles As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsSelectLang As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsActivateDevice As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsSetPassword As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsCompareSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsCopy As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsEventLog As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiWindowCascade As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiWindowTile As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiWindowTileHorizontal As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiWindowTileVertical As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiWindowMaximize As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiHelpAbout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommConfigureEthernet As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiWindowWindowList As DevExpress.XtraBars.BarMdiChildrenListItem
    Friend WithEvents uiToolsRemovePassword As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiFileNewList As DevExpress.XtraBars.BarListItem
    Friend WithEvents uiPluginConnectionList As DevExpress.XtraBars.BarListItem
    Friend WithEvents uiMRUFileList As DevExpress.XtraBars.BarListItem
    Friend WithEvents uiCommUpgradeStyleNumber As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiLaunchBEST61850 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiAutoExportMetering As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommNewDeviceConn As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiInternalUpdateAvailable As DevExpress.XtraBars.BarLargeButtonItem
    Friend WithEvents uiHelpCheckUpdates As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiHelpCheckUpdateSettings As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadDefaults As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsViewEventLog As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiToolsEnableVerboseLogging As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiToolsEnableVerboseCommsLogging As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiToolsGenerateCertificate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommUploadCertificate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommDongle As DevExpress.XtraBars.BarSubItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommDongleUpgrade As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommDongleStatus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommCertificate As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiCommCertificateUpload As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCommCertificateRemove As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiToolsAcceptedCertificates As DevExpress.XtraBars.BarButtonItem

End Class
