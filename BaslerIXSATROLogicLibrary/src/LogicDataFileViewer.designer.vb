<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicDataFileViewer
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
    Friend WithEvents uiDataListView As System.Windows.Forms.ListView
    Friend WithEvents uiDataListBox As System.Windows.Forms.ListBox
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicDataFileViewer))
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiDataListView = New System.Windows.Forms.ListView
        Me.uiDataListBox = New System.Windows.Forms.ListBox
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiMainToolBar = New DevExpress.XtraBars.Bar
        Me.uiSaveToFile = New DevExpress.XtraBars.BarButtonItem
        Me.uiCopyToClipboard = New DevExpress.XtraBars.BarButtonItem
        Me.uiBPIDataToolBar = New DevExpress.XtraBars.Bar
        Me.uiSortOrderSelector = New DevExpress.XtraBars.BarEditItem
        Me.uiDifferencesOnly = New DevExpress.XtraBars.BarButtonItem
        Me.uiBPIData = New DevExpress.XtraBars.BarButtonItem
        Me.uiDescriptions = New DevExpress.XtraBars.BarButtonItem
        Me.uiViewMenu = New DevExpress.XtraBars.BarSubItem
        Me.uiComparisonData = New DevExpress.XtraBars.BarCheckItem
        Me.uiDatabaseDuplicates = New DevExpress.XtraBars.BarCheckItem
        Me.uiDeviceDataDuplicates = New DevExpress.XtraBars.BarCheckItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.uiSortOrder = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiDataListView
        '
        Me.uiDataListView.AutoArrange = False
        Me.uiDataListView.FullRowSelect = True
        Me.uiDataListView.GridLines = True
        resources.ApplyResources(Me.uiDataListView, "uiDataListView")
        Me.uiDataListView.Name = "uiDataListView"
        Me.uiDataListView.TabStop = False
        Me.uiDataListView.UseCompatibleStateImageBehavior = False
        Me.uiDataListView.View = System.Windows.Forms.View.Details
        '
        'uiDataListBox
        '
        resources.ApplyResources(Me.uiDataListBox, "uiDataListBox")
        Me.uiDataListBox.Name = "uiDataListBox"
        Me.uiDataListBox.TabStop = False
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.AllowShowToolbarsPopup = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiMainToolBar, Me.uiBPIDataToolBar})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiSaveToFile, Me.uiCopyToClipboard, Me.uiDifferencesOnly, Me.uiBPIData, Me.uiDescriptions, Me.uiViewMenu, Me.uiComparisonData, Me.uiDatabaseDuplicates, Me.uiDeviceDataDuplicates, Me.uiSortOrderSelector})
        Me.BarManager.MaxItemId = 11
        Me.BarManager.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.uiSortOrder})
        '
        'uiMainToolBar
        '
        Me.uiMainToolBar.BarName = "Main Tool Bar"
        Me.uiMainToolBar.DockCol = 0
        Me.uiMainToolBar.DockRow = 0
        Me.uiMainToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiMainToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveToFile), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCopyToClipboard)})
        resources.ApplyResources(Me.uiMainToolBar, "uiMainToolBar")
        '
        'uiSaveToFile
        '
        resources.ApplyResources(Me.uiSaveToFile, "uiSaveToFile")
        Me.uiSaveToFile.Id = 0
        Me.uiSaveToFile.Name = "uiSaveToFile"
        '
        'uiCopyToClipboard
        '
        resources.ApplyResources(Me.uiCopyToClipboard, "uiCopyToClipboard")
        Me.uiCopyToClipboard.Id = 1
        Me.uiCopyToClipboard.Name = "uiCopyToClipboard"
        '
        'uiBPIDataToolBar
        '
        Me.uiBPIDataToolBar.BarName = "BPI Data Tool Bar"
        Me.uiBPIDataToolBar.DockCol = 1
        Me.uiBPIDataToolBar.DockRow = 0
        Me.uiBPIDataToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiBPIDataToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.uiSortOrderSelector, "", True, True, True, 91), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDifferencesOnly, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiBPIData, True), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDescriptions), New DevExpress.XtraBars.LinkPersistInfo(Me.uiViewMenu, True)})
        Me.uiBPIDataToolBar.Offset = 192
        resources.ApplyResources(Me.uiBPIDataToolBar, "uiBPIDataToolBar")
        '
        'uiSortOrderSelector
        '
        resources.ApplyResources(Me.uiSortOrderSelector, "uiSortOrderSelector")
        Me.uiSortOrderSelector.Edit = Me.uiSortOrder
        Me.uiSortOrderSelector.Id = 10
        Me.uiSortOrderSelector.Name = "uiSortOrderSelector"
        '
        'uiDifferencesOnly
        '
        Me.uiDifferencesOnly.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.uiDifferencesOnly, "uiDifferencesOnly")
        Me.uiDifferencesOnly.Id = 3
        Me.uiDifferencesOnly.Name = "uiDifferencesOnly"
        '
        'uiBPIData
        '
        resources.ApplyResources(Me.uiBPIData, "uiBPIData")
        Me.uiBPIData.Id = 4
        Me.uiBPIData.Name = "uiBPIData"
        '
        'uiDescriptions
        '
        resources.ApplyResources(Me.uiDescriptions, "uiDescriptions")
        Me.uiDescriptions.Id = 5
        Me.uiDescriptions.Name = "uiDescriptions"
        '
        'uiViewMenu
        '
        resources.ApplyResources(Me.uiViewMenu, "uiViewMenu")
        Me.uiViewMenu.Id = 6
        Me.uiViewMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiComparisonData), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDatabaseDuplicates), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDeviceDataDuplicates)})
        Me.uiViewMenu.Name = "uiViewMenu"
        '
        'uiComparisonData
        '
        resources.ApplyResources(Me.uiComparisonData, "uiComparisonData")
        Me.uiComparisonData.Checked = True
        Me.uiComparisonData.Id = 7
        Me.uiComparisonData.Name = "uiComparisonData"
        '
        'uiDatabaseDuplicates
        '
        resources.ApplyResources(Me.uiDatabaseDuplicates, "uiDatabaseDuplicates")
        Me.uiDatabaseDuplicates.Id = 8
        Me.uiDatabaseDuplicates.Name = "uiDatabaseDuplicates"
        '
        'uiDeviceDataDuplicates
        '
        resources.ApplyResources(Me.uiDeviceDataDuplicates, "uiDeviceDataDuplicates")
        Me.uiDeviceDataDuplicates.Id = 9
        Me.uiDeviceDataDuplicates.Name = "uiDeviceDataDuplicates"
        '
        'uiSortOrder
        '
        resources.ApplyResources(Me.uiSortOrder, "uiSortOrder")
        Me.uiSortOrder.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("uiSortOrder.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.uiSortOrder.Items.AddRange(New Object() {resources.GetString("uiSortOrder.Items"), resources.GetString("uiSortOrder.Items1")})
        Me.uiSortOrder.Name = "uiSortOrder"
        Me.uiSortOrder.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'LogicDataFileViewer
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiDataListBox)
        Me.Controls.Add(Me.uiDataListView)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "LogicDataFileViewer"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents uiMainToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents uiSaveToFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCopyToClipboard As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiBPIDataToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents uiSortOrder As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents uiDifferencesOnly As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiBPIData As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiDescriptions As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiViewMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiComparisonData As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiDatabaseDuplicates As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiDeviceDataDuplicates As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiSortOrderSelector As DevExpress.XtraBars.BarEditItem

End Class
