<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BodePlotView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BodePlotView))
        Me.uiPanelTop = New Basler.IXSATRO.CustomControls.BaslerPanel()
        Me.uiBtnPrint = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uibtnClose = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uibtnSave = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uibtnOpen = New Basler.IXSATRO.CustomControls.BaslerButton()
        Me.uiPanelSplit = New System.Windows.Forms.Panel()
        Me.uiMainSplit = New System.Windows.Forms.SplitContainer()
        Me.uiMagnitudeGraph = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.uiPhaseGraph = New Basler.IXSATRO.CustomControls.BaslerZedGraphControl()
        Me.uiTmrRefreshData = New System.Windows.Forms.Timer(Me.components)
        Me.uiPanelTop.SuspendLayout()
        Me.uiPanelSplit.SuspendLayout()
        CType(Me.uiMainSplit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.uiMainSplit.Panel1.SuspendLayout()
        Me.uiMainSplit.Panel2.SuspendLayout()
        Me.uiMainSplit.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiPanelTop
        '
        Me.uiPanelTop.BackColor = System.Drawing.SystemColors.ButtonShadow
        Me.uiPanelTop.ContainerIgnoreInvisibleControlSize = Basler.IXSATRO.CustomControls.ContainerIgnoreInvisibleControlSizeType.AdjustForHiddenControls
        Me.uiPanelTop.ContainerLayoutType = Basler.IXSATRO.CustomControls.ContainerLayoutType.Vertical
        Me.uiPanelTop.ContainerNumberofColumns = 4
        Me.uiPanelTop.Controls.Add(Me.uiBtnPrint)
        Me.uiPanelTop.Controls.Add(Me.uibtnClose)
        Me.uiPanelTop.Controls.Add(Me.uibtnSave)
        Me.uiPanelTop.Controls.Add(Me.uibtnOpen)
        resources.ApplyResources(Me.uiPanelTop, "uiPanelTop")
        Me.uiPanelTop.Name = "uiPanelTop"
        '
        'uiBtnPrint
        '
        resources.ApplyResources(Me.uiBtnPrint, "uiBtnPrint")
        Me.uiBtnPrint.Initialized = False
        Me.uiBtnPrint.Name = "uiBtnPrint"
        Me.uiBtnPrint.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uiBtnPrint.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uiBtnPrint.PromptOnClick = False
        Me.uiBtnPrint.ShowFailureMessage = False
        Me.uiBtnPrint.UseVisualStyleBackColor = True
        '
        'uibtnClose
        '
        Me.uibtnClose.ColumnNumber = 4
        resources.ApplyResources(Me.uibtnClose, "uibtnClose")
        Me.uibtnClose.Initialized = False
        Me.uibtnClose.Name = "uibtnClose"
        Me.uibtnClose.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uibtnClose.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uibtnClose.PromptOnClick = False
        Me.uibtnClose.ShowFailureMessage = False
        Me.uibtnClose.UseVisualStyleBackColor = True
        '
        'uibtnSave
        '
        Me.uibtnSave.ColumnNumber = 3
        resources.ApplyResources(Me.uibtnSave, "uibtnSave")
        Me.uibtnSave.Initialized = False
        Me.uibtnSave.Name = "uibtnSave"
        Me.uibtnSave.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uibtnSave.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uibtnSave.PromptOnClick = False
        Me.uibtnSave.ShowFailureMessage = False
        Me.uibtnSave.UseVisualStyleBackColor = True
        '
        'uibtnOpen
        '
        Me.uibtnOpen.ColumnNumber = 2
        resources.ApplyResources(Me.uibtnOpen, "uibtnOpen")
        Me.uibtnOpen.Initialized = False
        Me.uibtnOpen.Name = "uibtnOpen"
        Me.uibtnOpen.PromptAcceptResult = System.Windows.Forms.DialogResult.Yes
        Me.uibtnOpen.PromptButtons = System.Windows.Forms.MessageBoxButtons.YesNo
        Me.uibtnOpen.PromptOnClick = False
        Me.uibtnOpen.ShowFailureMessage = False
        Me.uibtnOpen.UseVisualStyleBackColor = True
        '
        'uiPanelSplit
        '
        Me.uiPanelSplit.Controls.Add(Me.uiMainSplit)
        resources.ApplyResources(Me.uiPanelSplit, "uiPanelSplit")
        Me.uiPanelSplit.Name = "uiPanelSplit"
        '
        'uiMainSplit
        '
        resources.ApplyResources(Me.uiMainSplit, "uiMainSplit")
        Me.uiMainSplit.Name = "uiMainSplit"
        '
        'uiMainSplit.Panel1
        '
        Me.uiMainSplit.Panel1.Controls.Add(Me.uiMagnitudeGraph)
        '
        'uiMainSplit.Panel2
        '
        Me.uiMainSplit.Panel2.Controls.Add(Me.uiPhaseGraph)
        '
        'uiMagnitudeGraph
        '
        resources.ApplyResources(Me.uiMagnitudeGraph, "uiMagnitudeGraph")
        Me.uiMagnitudeGraph.IsEnableHPan = False
        Me.uiMagnitudeGraph.IsEnableHZoom = False
        Me.uiMagnitudeGraph.IsEnableVPan = False
        Me.uiMagnitudeGraph.IsEnableVZoom = False
        Me.uiMagnitudeGraph.IsShowContextMenu = False
        Me.uiMagnitudeGraph.Name = "uiMagnitudeGraph"
        Me.uiMagnitudeGraph.ScrollGrace = 0.0R
        Me.uiMagnitudeGraph.ScrollMaxX = 0.0R
        Me.uiMagnitudeGraph.ScrollMaxY = 0.0R
        Me.uiMagnitudeGraph.ScrollMaxY2 = 0.0R
        Me.uiMagnitudeGraph.ScrollMinX = 0.0R
        Me.uiMagnitudeGraph.ScrollMinY = 0.0R
        Me.uiMagnitudeGraph.ScrollMinY2 = 0.0R
        '
        'uiPhaseGraph
        '
        resources.ApplyResources(Me.uiPhaseGraph, "uiPhaseGraph")
        Me.uiPhaseGraph.IsEnableHPan = False
        Me.uiPhaseGraph.IsEnableHZoom = False
        Me.uiPhaseGraph.IsEnableVPan = False
        Me.uiPhaseGraph.IsEnableVZoom = False
        Me.uiPhaseGraph.IsShowContextMenu = False
        Me.uiPhaseGraph.Name = "uiPhaseGraph"
        Me.uiPhaseGraph.ScrollGrace = 0.0R
        Me.uiPhaseGraph.ScrollMaxX = 0.0R
        Me.uiPhaseGraph.ScrollMaxY = 0.0R
        Me.uiPhaseGraph.ScrollMaxY2 = 0.0R
        Me.uiPhaseGraph.ScrollMinX = 0.0R
        Me.uiPhaseGraph.ScrollMinY = 0.0R
        Me.uiPhaseGraph.ScrollMinY2 = 0.0R
        '
        'uiTmrRefreshData
        '
        Me.uiTmrRefreshData.Interval = 250
        '
        'BodePlotView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.uiPanelSplit)
        Me.Controls.Add(Me.uiPanelTop)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.Name = "BodePlotView"
        Me.uiPanelTop.ResumeLayout(False)
        Me.uiPanelSplit.ResumeLayout(False)
        Me.uiMainSplit.Panel1.ResumeLayout(False)
        Me.uiMainSplit.Panel2.ResumeLayout(False)
        CType(Me.uiMainSplit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.uiMainSplit.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolBarImageList As System.Windows.Forms.ImageList
    Friend WithEvents uiPanelSplit As System.Windows.Forms.Panel
    Friend WithEvents uiMainSplit As System.Windows.Forms.SplitContainer
    Friend WithEvents uiMagnitudeGraph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl
    Friend WithEvents uiPhaseGraph As Basler.IXSATRO.CustomControls.BaslerZedGraphControl
    Friend WithEvents uiTmrRefreshData As System.Windows.Forms.Timer
    Friend WithEvents uiPanelTop As Basler.IXSATRO.CustomControls.BaslerPanel
    Friend WithEvents uibtnOpen As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uiBtnPrint As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uibtnClose As Basler.IXSATRO.CustomControls.BaslerButton
    Friend WithEvents uibtnSave As Basler.IXSATRO.CustomControls.BaslerButton
End Class
