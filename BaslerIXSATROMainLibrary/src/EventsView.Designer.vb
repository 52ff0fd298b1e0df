<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EventsView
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EventsView))
        Me.uiTextOutput = New System.Windows.Forms.RichTextBox
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.MainToolBar = New DevExpress.XtraBars.Bar
        Me.uiDeviceConsole = New DevExpress.XtraBars.BarButtonItem
        Me.uiRTServiceMenu = New DevExpress.XtraBars.BarSubItem
        Me.uiRTServicePause = New DevExpress.XtraBars.BarCheckItem
        Me.uiRTServiceShowEvents = New DevExpress.XtraBars.BarCheckItem
        Me.uiDatabaseMenu = New DevExpress.XtraBars.BarSubItem
        Me.uiDatabaseMenuEdit = New DevExpress.XtraBars.BarButtonItem
        Me.uiDatabaseMenuMapControl = New DevExpress.XtraBars.BarButtonItem
        Me.uiDatabaseMenuShowSettingInfo = New DevExpress.XtraBars.BarButtonItem
        Me.uiTestingMenu = New DevExpress.XtraBars.BarSubItem
        Me.uiLogout = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.ToolBarImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiTextOutput
        '
        Me.uiTextOutput.BackColor = System.Drawing.SystemColors.Window
        resources.ApplyResources(Me.uiTextOutput, "uiTextOutput")
        Me.uiTextOutput.Name = "uiTextOutput"
        Me.uiTextOutput.ReadOnly = True
        '
        'BarManager
        '
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.MainToolBar})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Images = Me.ToolBarImageList
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiDeviceConsole, Me.uiRTServiceMenu, Me.uiDatabaseMenu, Me.uiTestingMenu, Me.uiRTServicePause, Me.uiDatabaseMenuEdit, Me.uiDatabaseMenuMapControl, Me.uiDatabaseMenuShowSettingInfo, Me.uiRTServiceShowEvents, Me.uiLogout})
        Me.BarManager.MaxItemId = 23
        Me.BarManager.ShowFullMenus = True
        '
        'MainToolBar
        '
        Me.MainToolBar.BarName = "Main Tool Bar"
        Me.MainToolBar.DockCol = 0
        Me.MainToolBar.DockRow = 0
        Me.MainToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.MainToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiDeviceConsole), New DevExpress.XtraBars.LinkPersistInfo(Me.uiRTServiceMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDatabaseMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiTestingMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.uiLogout)})
        resources.ApplyResources(Me.MainToolBar, "MainToolBar")
        '
        'uiDeviceConsole
        '
        resources.ApplyResources(Me.uiDeviceConsole, "uiDeviceConsole")
        Me.uiDeviceConsole.Id = 12
        Me.uiDeviceConsole.ImageIndex = 1
        Me.uiDeviceConsole.Name = "uiDeviceConsole"
        Me.uiDeviceConsole.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.uiDeviceConsole.Tag = "Device Console"
        '
        'uiRTServiceMenu
        '
        resources.ApplyResources(Me.uiRTServiceMenu, "uiRTServiceMenu")
        Me.uiRTServiceMenu.Id = 13
        Me.uiRTServiceMenu.ImageIndex = 2
        Me.uiRTServiceMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiRTServicePause)})
        Me.uiRTServiceMenu.Name = "uiRTServiceMenu"
        Me.uiRTServiceMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'uiRTServicePause
        '
        resources.ApplyResources(Me.uiRTServicePause, "uiRTServicePause")
        Me.uiRTServicePause.Id = 16
        Me.uiRTServicePause.Name = "uiRTServicePause"
        '
        'uiRTServiceShowEvents
        '
        resources.ApplyResources(Me.uiRTServiceShowEvents, "uiRTServiceShowEvents")
        Me.uiRTServiceShowEvents.Checked = True
        Me.uiRTServiceShowEvents.Id = 21
        Me.uiRTServiceShowEvents.Name = "uiRTServiceShowEvents"
        '
        'uiDatabaseMenu
        '
        resources.ApplyResources(Me.uiDatabaseMenu, "uiDatabaseMenu")
        Me.uiDatabaseMenu.Id = 14
        Me.uiDatabaseMenu.ImageIndex = 3
        Me.uiDatabaseMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiDatabaseMenuEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDatabaseMenuMapControl), New DevExpress.XtraBars.LinkPersistInfo(Me.uiDatabaseMenuShowSettingInfo)})
        Me.uiDatabaseMenu.Name = "uiDatabaseMenu"
        Me.uiDatabaseMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'uiDatabaseMenuEdit
        '
        resources.ApplyResources(Me.uiDatabaseMenuEdit, "uiDatabaseMenuEdit")
        Me.uiDatabaseMenuEdit.Id = 18
        Me.uiDatabaseMenuEdit.Name = "uiDatabaseMenuEdit"
        '
        'uiDatabaseMenuMapControl
        '
        resources.ApplyResources(Me.uiDatabaseMenuMapControl, "uiDatabaseMenuMapControl")
        Me.uiDatabaseMenuMapControl.Id = 19
        Me.uiDatabaseMenuMapControl.Name = "uiDatabaseMenuMapControl"
        '
        'uiDatabaseMenuShowSettingInfo
        '
        resources.ApplyResources(Me.uiDatabaseMenuShowSettingInfo, "uiDatabaseMenuShowSettingInfo")
        Me.uiDatabaseMenuShowSettingInfo.Id = 20
        Me.uiDatabaseMenuShowSettingInfo.Name = "uiDatabaseMenuShowSettingInfo"
        '
        'uiTestingMenu
        '
        resources.ApplyResources(Me.uiTestingMenu, "uiTestingMenu")
        Me.uiTestingMenu.Id = 15
        Me.uiTestingMenu.ImageIndex = 4
        Me.uiTestingMenu.Name = "uiTestingMenu"
        Me.uiTestingMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'uiLogout
        '
        resources.ApplyResources(Me.uiLogout, "uiLogout")
        Me.uiLogout.Id = 22
        Me.uiLogout.ImageIndex = 5
        Me.uiLogout.Name = "uiLogout"
        Me.uiLogout.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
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
        Me.ToolBarImageList.Images.SetKeyName(0, "Clear.png")
        Me.ToolBarImageList.Images.SetKeyName(1, "ICS host.ico")
        Me.ToolBarImageList.Images.SetKeyName(2, "services.ico")
        Me.ToolBarImageList.Images.SetKeyName(3, "dbs.ico")
        Me.ToolBarImageList.Images.SetKeyName(4, "go.ico")
        Me.ToolBarImageList.Images.SetKeyName(5, "logout.png")
        '
        'EventsView
        '
        Me.AutoHidePortion = 0.5
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiTextOutput)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DockAreas = CType((WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockBottom), WeifenLuo.WinFormsUI.Docking.DockAreas)
        Me.Name = "EventsView"
        Me.TabText = "Events"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents uiTextOutput As System.Windows.Forms.RichTextBox

    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents MainToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents uiDeviceConsole As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiRTServiceMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiRTServicePause As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiDatabaseMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiTestingMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents uiDatabaseMenuEdit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiDatabaseMenuMapControl As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiDatabaseMenuShowSettingInfo As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ToolBarImageList As System.Windows.Forms.ImageList
    Friend WithEvents uiRTServiceShowEvents As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents uiLogout As DevExpress.XtraBars.BarButtonItem
End Class
