<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogicGoPalette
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LogicGoPalette))
        Me.uiGoPalette = New Northwoods.Go.GoPalette
        Me.uiBusyLabel = New Basler.IXSATRO.CustomControls.BaslerLabel
        Me.ActivatePaletteLayerTask = New System.ComponentModel.BackgroundWorker
        Me.components = New System.ComponentModel.Container
        Me.BarManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.uiViewMenuToolBar = New DevExpress.XtraBars.Bar
        Me.ViewMenu = New DevExpress.XtraBars.BarSubItem
        Me.ViewMenuLogicPalette = New DevExpress.XtraBars.BarCheckItem
        Me.ViewMenuLogicTree = New DevExpress.XtraBars.BarCheckItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.uiTreeView = New System.Windows.Forms.TreeView
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'uiGoPalette
        '
        Me.uiGoPalette.AllowDelete = False
        Me.uiGoPalette.AllowEdit = False
        Me.uiGoPalette.AllowInsert = False
        Me.uiGoPalette.AllowLink = False
        Me.uiGoPalette.AllowMove = False
        Me.uiGoPalette.AllowReshape = False
        Me.uiGoPalette.AllowResize = False
        Me.uiGoPalette.ArrowMoveLarge = 10.0!
        Me.uiGoPalette.ArrowMoveSmall = 1.0!
        Me.uiGoPalette.AutoScrollRegion = New System.Drawing.Size(0, 0)
        Me.uiGoPalette.BackColor = System.Drawing.Color.White
        Me.uiGoPalette.GridCellSizeHeight = 60.0!
        Me.uiGoPalette.GridCellSizeWidth = 60.0!
        Me.uiGoPalette.GridOriginX = 20.0!
        Me.uiGoPalette.GridOriginY = 5.0!
        resources.ApplyResources(Me.uiGoPalette, "uiGoPalette")
        Me.uiGoPalette.Name = "uiGoPalette"
        Me.uiGoPalette.ShowsNegativeCoordinates = False
        '
        'uiBusyLabel
        '
        resources.ApplyResources(Me.uiBusyLabel, "uiBusyLabel")
        Me.uiBusyLabel.Name = "uiBusyLabel"
        '
        'ActivatePaletteLayerTask
        '
        Me.ActivatePaletteLayerTask.WorkerSupportsCancellation = True
        '
        'BarManager
        '
        Me.BarManager.AllowCustomization = False
        Me.BarManager.AllowQuickCustomization = False
        Me.BarManager.AllowShowToolbarsPopup = False
        Me.BarManager.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.uiViewMenuToolBar})
        Me.BarManager.DockControls.Add(Me.barDockControlTop)
        Me.BarManager.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager.DockControls.Add(Me.barDockControlRight)
        Me.BarManager.Form = Me
        Me.BarManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.ViewMenu, Me.ViewMenuLogicTree, Me.ViewMenuLogicPalette})
        Me.BarManager.MaxItemId = 7
        '
        'uiViewMenuToolBar
        '
        Me.uiViewMenuToolBar.BarName = "Tools"
        Me.uiViewMenuToolBar.DockCol = 0
        Me.uiViewMenuToolBar.DockRow = 0
        Me.uiViewMenuToolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.uiViewMenuToolBar.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ViewMenu)})
        Me.uiViewMenuToolBar.OptionsBar.AllowQuickCustomization = False
        Me.uiViewMenuToolBar.OptionsBar.DrawDragBorder = False
        resources.ApplyResources(Me.uiViewMenuToolBar, "uiViewMenuToolBar")
        '
        'ViewMenu
        '
        resources.ApplyResources(Me.ViewMenu, "ViewMenu")
        Me.ViewMenu.Id = 0
        Me.ViewMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ViewMenuLogicPalette), New DevExpress.XtraBars.LinkPersistInfo(Me.ViewMenuLogicTree)})
        Me.ViewMenu.Name = "ViewMenu"
        '
        'ViewMenuLogicPalette
        '
        resources.ApplyResources(Me.ViewMenuLogicPalette, "ViewMenuLogicPalette")
        Me.ViewMenuLogicPalette.Checked = True
        Me.ViewMenuLogicPalette.Id = 6
        Me.ViewMenuLogicPalette.Name = "ViewMenuLogicPalette"
        '
        'ViewMenuLogicTree
        '
        resources.ApplyResources(Me.ViewMenuLogicTree, "ViewMenuLogicTree")
        Me.ViewMenuLogicTree.Id = 5
        Me.ViewMenuLogicTree.Name = "ViewMenuLogicTree"
        '
        'uiTreeView
        '
        resources.ApplyResources(Me.uiTreeView, "uiTreeView")
        Me.uiTreeView.ImageList = Me.ImageList
        Me.uiTreeView.ItemHeight = 16
        Me.uiTreeView.Name = "uiTreeView"
        Me.uiTreeView.PathSeparator = "."
        '
        'ImageList
        '
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        '
        'LogicGoPalette
        '
        Me.AllowEndUserDocking = False
        resources.ApplyResources(Me, "$this")
        Me.CloseButton = False
        Me.Controls.Add(Me.uiBusyLabel)
        Me.Controls.Add(Me.uiTreeView)
        Me.Controls.Add(Me.uiGoPalette)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft
        Me.Name = "LogicGoPalette"
        CType(Me.BarManager, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiGoPalette As Northwoods.Go.GoPalette
    Friend WithEvents uiBusyLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents ActivatePaletteLayerTask As System.ComponentModel.BackgroundWorker
    Friend WithEvents BarManager As DevExpress.XtraBars.BarManager
    Friend WithEvents uiViewMenuToolBar As DevExpress.XtraBars.Bar
    Friend WithEvents ViewMenu As DevExpress.XtraBars.BarSubItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents uiTreeView As System.Windows.Forms.TreeView
    Friend WithEvents ViewMenuLogicTree As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents ViewMenuLogicPalette As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
End Class
