Imports DevExpress.XtraBars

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents uiDataListView As System.Windows.Forms.ListView
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiDataListView = New System.Windows.Forms.ListView
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiMainToolBar = New DevExpress.XtraBars.Bar
        Me.uiSaveToFile = New DevExpress.XtraBars.BarButtonItem
        Me.uiCopyToClipboard = New DevExpress.XtraBars.BarButtonItem
        Me.uiBPIDataToolBar = New DevExpress.XtraBars.Bar
        Me.uiSortOrderSelector = New DevExpress.XtraBars.BarEditItem
        Me.uiSortOrder = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox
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
        Me.uiDataListBox = New DevExpress.XtraEditors.ListBoxControl
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiSortOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiDataListBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiDataListView
        '
        Me.uiDataListView.AutoArrange = False
        Me.uiDataListView.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDataListView.FullRowSelect = True
        Me.uiDataListView.GridLines = True
        Me.uiDataListView.LabelWrap = False
        Me.uiDataListView.Location = New System.Drawing.Point(370, 35)
        Me.uiDataListView.Name = "uiDataListView"
        Me.uiDataListView.Size = New System.Drawing.Size(292, 248)
        Me.uiDataListView.TabIndex = 3
        Me.uiDataListView.TabStop = False
        Me.uiDataListView.UseCompatibleStateImageBehavior = False
        Me.uiDataListView.View = System.Windows.Forms.View.Details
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
        Me.BarManager.ShowFullMenus = True
        '
        'uiMainToolBar
        '
        Me.uiMainToolBar.BarName = "Main Tool Bar"
        Me.uiMainToolBar.DockCol = 0
        Me.uiMainToolBar.DockRow = 0
        Me.uiMainToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiMainToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveToFile), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCopyToClipboard)})
        Me.uiMainToolBar.Text = "Main Tool Bar"
        '
        'uiSaveToFile
        '
        Me.uiSaveToFile.Caption = "Save to File"
        Me.uiSaveToFile.Id = 0
        Me.uiSaveToFile.Name = "uiSaveToFile"
        '
        'uiCopyToClipboard
        '
        Me.uiCopyToClipboard.Caption = "Copy to Clipboard"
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
        Me.uiBPIDataToolBar.Text = "BPI Data Tool Bar"
        '
        'uiSortOrderSelector
        '
        Me.uiSortOrderSelector.Caption = "BarEditItem1"
        Me.uiSortOrderSelector.Edit = Me.uiSortOrder
        Me.uiSortOrderSelector.Id = 10
        Me.uiSortOrderSelector.Name = "uiSortOrderSelector"
        '
        'uiSortOrder
        '
        Me.uiSortOrder.AutoHeight = False
        Me.uiSortOrder.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.uiSortOrder.Items.AddRange(New Object() {"Ascending", "Descending"})
        Me.uiSortOrder.Name = "uiSortOrder"
        Me.uiSortOrder.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'uiDifferencesOnly
        '
        Me.uiDifferencesOnly.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.uiDifferencesOnly.Caption = "Differences Only"
        Me.uiDifferencesOnly.Id = 3
        Me.uiDifferencesOnly.Name = "uiDifferencesOnly"
        '
        'uiBPIData
        '
        Me.uiBPIData.Caption = "BPI Data"
        Me.uiBPIData.Id = 4
        Me.uiBPIData.Name = "uiBPIData"
        '
        'uiDescriptions
        '
        Me.uiDescriptions.Caption = "Descriptions"
        Me.uiDescriptions.Id = 5
        Me.uiDescriptions.Name = "uiDescriptions"
        '
        'uiViewMenu
        '
        Me.uiViewMenu.Caption = "View"
        Me.uiViewMenu.Id = 6
        Me.uiViewMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiComparisonData), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDatabaseDuplicates), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDeviceDataDuplicates)})
        Me.uiViewMenu.Name = "uiViewMenu"
        '
        'uiComparisonData
        '
        Me.uiComparisonData.Caption = "Comparison Data"
        Me.uiComparisonData.Checked = True
        Me.uiComparisonData.Id = 7
        Me.uiComparisonData.Name = "uiComparisonData"
        '
        'uiDatabaseDuplicates
        '
        Me.uiDatabaseDuplicates.Caption = "Database Duplicates"
        Me.uiDatabaseDuplicates.Id = 8
        Me.uiDatabaseDuplicates.Name = "uiDatabaseDuplicates"
        '
        'uiDeviceDataDuplicates
        '
        Me.uiDeviceDataDuplicates.Caption = "Device Data Duplicates"
        Me.uiDeviceDataDuplicates.Id = 9
        Me.uiDeviceDataDuplicates.Name = "uiDeviceDataDuplicates"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Size = New System.Drawing.Size(698, 29)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 354)
        Me.barDockControlBottom.Size = New System.Drawing.Size(698, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 29)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 325)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(698, 29)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 325)
        '
        'uiDataListBox
        '
        Me.uiDataListBox.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uiDataListBox.Appearance.Options.UseFont = True
        Me.uiDataListBox.HorizontalScrollbar = True
        Me.uiDataListBox.Location = New System.Drawing.Point(12, 35)
        Me.uiDataListBox.Name = "uiDataListBox"
        Me.uiDataListBox.Size = New System.Drawing.Size(274, 225)
        Me.uiDataListBox.TabIndex = 8
        '
        'LogicDataFileViewer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(698, 354)
        Me.Controls.Add(Me.uiDataListBox)
        Me.Controls.Add(Me.uiDataListView)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Name = "LogicDataFileViewer"
        Me.TabText = "LogicDataFileViewer"
        Me.Text = "LogicDataFileViewer"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiSortOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiDataListBox, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents uiDataListBox As DevExpress.XtraEditors.ListBoxControl
End Class
