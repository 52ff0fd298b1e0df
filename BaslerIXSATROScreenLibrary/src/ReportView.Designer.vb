<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportView
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportView))
        Me.uiSoeList = New Basler.IXSATRO.CustomControls.BaslerListView(Me.components)
        Me.uiOptionsMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.uiCopyAll = New DevExpress.XtraBars.BarButtonItem()
        Me.uiCopySelection = New DevExpress.XtraBars.BarButtonItem()
        Me.uiPrint = New DevExpress.XtraBars.BarButtonItem()
        Me.uiSaveToFile = New DevExpress.XtraBars.BarButtonItem()
        Me.MenuManager = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.uiClearAll = New DevExpress.XtraBars.BarButtonItem()
        Me.uiClearSelected = New DevExpress.XtraBars.BarButtonItem()
        Me.uiClearMenu = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uiOptions = New Basler.IXSATRO.CustomControls.BaslerDropDownButton()
        Me.uiRefresh = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClear = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiClearOptions = New Basler.IXSATRO.CustomControls.BaslerDropDownButton()
        Me.uiToggleSorting = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiSortingState = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.Panel1 = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiNoDataLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        CType(Me.uiOptionsMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MenuManager, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uiClearMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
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
        'uiSoeList
        '
        Me.uiSoeList.AllowColumnReorder = True
        Me.uiSoeList.AutoArrange = False
        resources.ApplyResources(Me.uiSoeList, "uiSoeList")
        Me.uiSoeList.FullRowSelect = True
        Me.uiSoeList.GridLines = True
        Me.uiSoeList.HideSelection = False
        Me.uiSoeList.Name = "uiSoeList"
        Me.uiSoeList.UseCompatibleStateImageBehavior = False
        Me.uiSoeList.View = System.Windows.Forms.View.Details
        '
        'uiOptionsMenu
        '
        Me.uiOptionsMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiCopyAll), New DevExpress.XtraBars.LinkPersistInfo(Me.uiCopySelection), New DevExpress.XtraBars.LinkPersistInfo(Me.uiPrint), New DevExpress.XtraBars.LinkPersistInfo(Me.uiSaveToFile)})
        Me.uiOptionsMenu.Manager = Me.MenuManager
        Me.uiOptionsMenu.Name = "uiOptionsMenu"
        '
        'uiCopyAll
        '
        resources.ApplyResources(Me.uiCopyAll, "uiCopyAll")
        Me.uiCopyAll.Id = 0
        Me.uiCopyAll.Name = "uiCopyAll"
        '
        'uiCopySelection
        '
        resources.ApplyResources(Me.uiCopySelection, "uiCopySelection")
        Me.uiCopySelection.Id = 1
        Me.uiCopySelection.Name = "uiCopySelection"
        '
        'uiPrint
        '
        resources.ApplyResources(Me.uiPrint, "uiPrint")
        Me.uiPrint.Id = 2
        Me.uiPrint.Name = "uiPrint"
        '
        'uiSaveToFile
        '
        resources.ApplyResources(Me.uiSaveToFile, "uiSaveToFile")
        Me.uiSaveToFile.Id = 3
        Me.uiSaveToFile.Name = "uiSaveToFile"
        '
        'MenuManager
        '
        Me.MenuManager.DockControls.Add(Me.barDockControlTop)
        Me.MenuManager.DockControls.Add(Me.barDockControlBottom)
        Me.MenuManager.DockControls.Add(Me.barDockControlLeft)
        Me.MenuManager.DockControls.Add(Me.barDockControlRight)
        Me.MenuManager.Form = Me
        Me.MenuManager.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.uiCopyAll, Me.uiCopySelection, Me.uiPrint, Me.uiSaveToFile, Me.uiClearAll, Me.uiClearSelected})
        Me.MenuManager.MaxItemId = 6
        Me.MenuManager.ShowFullMenus = True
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
        'uiClearAll
        '
        resources.ApplyResources(Me.uiClearAll, "uiClearAll")
        Me.uiClearAll.Id = 4
        Me.uiClearAll.Name = "uiClearAll"
        '
        'uiClearSelected
        '
        resources.ApplyResources(Me.uiClearSelected, "uiClearSelected")
        Me.uiClearSelected.Id = 5
        Me.uiClearSelected.Name = "uiClearSelected"
        '
        'uiClearMenu
        '
        Me.uiClearMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.uiClearAll), New DevExpress.XtraBars.LinkPersistInfo(Me.uiClearSelected)})
        Me.uiClearMenu.Manager = Me.MenuManager
        Me.uiClearMenu.Name = "uiClearMenu"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.uiOptions)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiRefresh)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiClear)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiClearOptions)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiToggleSorting)
        Me.FlowLayoutPanel1.Controls.Add(Me.uiSortingState)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'uiOptions
        '
        Me.uiOptions.Appearance.Font = CType(resources.GetObject("uiOptions.Appearance.Font"), System.Drawing.Font)
        Me.uiOptions.Appearance.Options.UseFont = True
        Me.uiOptions.DropDownControl = Me.uiOptionsMenu
        resources.ApplyResources(Me.uiOptions, "uiOptions")
        Me.uiOptions.LookAndFeel.SkinName = "Seven Classic"
        Me.uiOptions.LookAndFeel.UseDefaultLookAndFeel = False
        Me.uiOptions.Name = "uiOptions"
        '
        'uiRefresh
        '
        Me.uiRefresh.ColumnNumber = 2
        resources.ApplyResources(Me.uiRefresh, "uiRefresh")
        Me.uiRefresh.Initialized = False
        Me.uiRefresh.Name = "uiRefresh"
        Me.uiRefresh.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiRefresh.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiRefresh.PromptOnClick = False
        Me.uiRefresh.ShowFailureMessage = False
        '
        'uiClear
        '
        Me.uiClear.ColumnNumber = 3
        resources.ApplyResources(Me.uiClear, "uiClear")
        Me.uiClear.Initialized = False
        Me.uiClear.Name = "uiClear"
        Me.uiClear.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiClear.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiClear.PromptOnClick = False
        Me.uiClear.ShowFailureMessage = False
        '
        'uiClearOptions
        '
        Me.uiClearOptions.Appearance.Font = CType(resources.GetObject("uiClearOptions.Appearance.Font"), System.Drawing.Font)
        Me.uiClearOptions.Appearance.Options.UseFont = True
        Me.uiClearOptions.DropDownControl = Me.uiClearMenu
        resources.ApplyResources(Me.uiClearOptions, "uiClearOptions")
        Me.uiClearOptions.LookAndFeel.SkinName = "Seven Classic"
        Me.uiClearOptions.LookAndFeel.UseDefaultLookAndFeel = False
        Me.uiClearOptions.Name = "uiClearOptions"
        '
        'uiToggleSorting
        '
        Me.uiToggleSorting.ColumnNumber = 4
        resources.ApplyResources(Me.uiToggleSorting, "uiToggleSorting")
        Me.uiToggleSorting.Initialized = False
        Me.uiToggleSorting.Name = "uiToggleSorting"
        Me.uiToggleSorting.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiToggleSorting.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiToggleSorting.PromptOnClick = False
        Me.uiToggleSorting.ShowFailureMessage = False
        '
        'uiSortingState
        '
        Me.uiSortingState.ColumnNumber = 5
        Me.uiSortingState.FlatAppearance.BorderSize = 0
        Me.uiSortingState.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.uiSortingState.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.uiSortingState, "uiSortingState")
        Me.uiSortingState.Initialized = False
        Me.uiSortingState.Name = "uiSortingState"
        Me.uiSortingState.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiSortingState.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiSortingState.PromptOnClick = False
        Me.uiSortingState.ShowFailureMessage = False
        '
        'Panel1
        '
        Me.Panel1.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.IgnoreBothVisibleAndInvisible
        Me.Panel1.ContainerNumberofColumns = 5
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'uiNoDataLabel
        '
        resources.ApplyResources(Me.uiNoDataLabel, "uiNoDataLabel")
        Me.uiNoDataLabel.BackColor = System.Drawing.Color.White
        Me.uiNoDataLabel.EnableAutoFont = False
        Me.uiNoDataLabel.Name = "uiNoDataLabel"
        '
        'ReportView
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.uiNoDataLabel)
        Me.Controls.Add(Me.uiSoeList)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "ReportView"
        CType(Me.uiOptionsMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MenuManager, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uiClearMenu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uiOptionsMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents uiCopyAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiCopySelection As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiPrint As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiSaveToFile As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents MenuManager As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents uiClearAll As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiClearSelected As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents uiClearMenu As DevExpress.XtraBars.PopupMenu
    Friend WithEvents Panel1 As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents uiRefresh As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiClear As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiToggleSorting As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiSortingState As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiOptions As Basler.IXSATRO.CustomControls.BaslerDropDownButton
    Friend WithEvents uiClearOptions As Basler.IXSATRO.CustomControls.BaslerDropDownButton
    Public WithEvents uiSoeList As CustomControls.BaslerListView
    Friend WithEvents uiNoDataLabel As CustomControls.BaslerLabel
End Class
