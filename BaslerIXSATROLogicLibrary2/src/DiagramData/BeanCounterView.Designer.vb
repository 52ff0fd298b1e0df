Namespace DiagramData
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BeanCounterView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BeanCounterView))
        Me.uiNodeListView = New System.Windows.Forms.ListView()
        Me.uiLayerTotals = New System.Windows.Forms.GroupBox()
        Me.uiLayerInvalidLogicObjects = New System.Windows.Forms.GroupBox()
        Me.uiInvalidObjectLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiInvalidObjectLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLayerOutputPorts = New System.Windows.Forms.GroupBox()
        Me.uiUnLinkOutputLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUnLinkOutputLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLayerInputPorts = New System.Windows.Forms.GroupBox()
        Me.uiUnLinkInputLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUnLinkInputLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLayerCount = New System.Windows.Forms.GroupBox()
        Me.BaslerLine1 = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiCommentsLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLinksLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNodesLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLinksLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiCommentsLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNodesLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiDiagramTotals = New System.Windows.Forms.GroupBox()
        Me.uiInvalidLogicObjects = New System.Windows.Forms.GroupBox()
        Me.uiInvalidObjectTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiInvalidObjectTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiOutputPorts = New System.Windows.Forms.GroupBox()
        Me.uiUnLinkOutputTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUnLinkOutputTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiInputPorts = New System.Windows.Forms.GroupBox()
        Me.uiUnLinkInputTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiUnLinkInputTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiObjectCount = New System.Windows.Forms.GroupBox()
        Me.BaslerLine = New Basler.IXSATRO.CustomControls.BaslerLine()
        Me.uiTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiCommentsTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLinksTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNodesTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLinksTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiCommentsTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiNodesTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.uiColorTimer = New System.Windows.Forms.Timer(Me.components)
        Me.uiInvalidInternalNodes = New System.Windows.Forms.GroupBox()
        Me.uiInvalidInternalNodesTotal = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiInvalidInternalNodesTotalLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLayerInvalidInternalNodes = New System.Windows.Forms.GroupBox()
        Me.uiInvalidInternalNodesLayer = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiInvalidInternalNodesLayerLabel = New Basler.IXSATRO.CustomControls.BaslerLabel()
        Me.uiLayerTotals.SuspendLayout()
        Me.uiLayerInvalidLogicObjects.SuspendLayout()
        Me.uiLayerOutputPorts.SuspendLayout()
        Me.uiLayerInputPorts.SuspendLayout()
        Me.uiLayerCount.SuspendLayout()
        Me.uiDiagramTotals.SuspendLayout()
        Me.uiInvalidLogicObjects.SuspendLayout()
        Me.uiOutputPorts.SuspendLayout()
        Me.uiInputPorts.SuspendLayout()
        Me.uiObjectCount.SuspendLayout()
        Me.uiInvalidInternalNodes.SuspendLayout()
        Me.uiLayerInvalidInternalNodes.SuspendLayout()
        Me.SuspendLayout()
        '
        'uiNodeListView
        '
        resources.ApplyResources(Me.uiNodeListView, "uiNodeListView")
        Me.uiNodeListView.Name = "uiNodeListView"
        Me.uiNodeListView.TabStop = False
        Me.uiNodeListView.UseCompatibleStateImageBehavior = False
        '
        'uiLayerTotals
        '
        Me.uiLayerTotals.Controls.Add(Me.uiLayerInvalidInternalNodes)
        Me.uiLayerTotals.Controls.Add(Me.uiLayerInvalidLogicObjects)
        Me.uiLayerTotals.Controls.Add(Me.uiLayerOutputPorts)
        Me.uiLayerTotals.Controls.Add(Me.uiLayerInputPorts)
        Me.uiLayerTotals.Controls.Add(Me.uiLayerCount)
        resources.ApplyResources(Me.uiLayerTotals, "uiLayerTotals")
        Me.uiLayerTotals.Name = "uiLayerTotals"
        Me.uiLayerTotals.TabStop = False
        '
        'uiLayerInvalidLogicObjects
        '
        Me.uiLayerInvalidLogicObjects.Controls.Add(Me.uiInvalidObjectLayer)
        Me.uiLayerInvalidLogicObjects.Controls.Add(Me.uiInvalidObjectLayerLabel)
        resources.ApplyResources(Me.uiLayerInvalidLogicObjects, "uiLayerInvalidLogicObjects")
        Me.uiLayerInvalidLogicObjects.Name = "uiLayerInvalidLogicObjects"
        Me.uiLayerInvalidLogicObjects.TabStop = False
        Me.uiLayerInvalidLogicObjects.Tag = ""
        '
        'uiInvalidObjectLayer
        '
        resources.ApplyResources(Me.uiInvalidObjectLayer, "uiInvalidObjectLayer")
        Me.uiInvalidObjectLayer.Name = "uiInvalidObjectLayer"
        '
        'uiInvalidObjectLayerLabel
        '
        resources.ApplyResources(Me.uiInvalidObjectLayerLabel, "uiInvalidObjectLayerLabel")
        Me.uiInvalidObjectLayerLabel.Name = "uiInvalidObjectLayerLabel"
        '
        'uiLayerOutputPorts
        '
        Me.uiLayerOutputPorts.Controls.Add(Me.uiUnLinkOutputLayer)
        Me.uiLayerOutputPorts.Controls.Add(Me.uiUnLinkOutputLayerLabel)
        resources.ApplyResources(Me.uiLayerOutputPorts, "uiLayerOutputPorts")
        Me.uiLayerOutputPorts.Name = "uiLayerOutputPorts"
        Me.uiLayerOutputPorts.TabStop = False
        '
        'uiUnLinkOutputLayer
        '
        resources.ApplyResources(Me.uiUnLinkOutputLayer, "uiUnLinkOutputLayer")
        Me.uiUnLinkOutputLayer.Name = "uiUnLinkOutputLayer"
        '
        'uiUnLinkOutputLayerLabel
        '
        resources.ApplyResources(Me.uiUnLinkOutputLayerLabel, "uiUnLinkOutputLayerLabel")
        Me.uiUnLinkOutputLayerLabel.Name = "uiUnLinkOutputLayerLabel"
        '
        'uiLayerInputPorts
        '
        Me.uiLayerInputPorts.Controls.Add(Me.uiUnLinkInputLayer)
        Me.uiLayerInputPorts.Controls.Add(Me.uiUnLinkInputLayerLabel)
        resources.ApplyResources(Me.uiLayerInputPorts, "uiLayerInputPorts")
        Me.uiLayerInputPorts.Name = "uiLayerInputPorts"
        Me.uiLayerInputPorts.TabStop = False
        '
        'uiUnLinkInputLayer
        '
        resources.ApplyResources(Me.uiUnLinkInputLayer, "uiUnLinkInputLayer")
        Me.uiUnLinkInputLayer.Name = "uiUnLinkInputLayer"
        '
        'uiUnLinkInputLayerLabel
        '
        resources.ApplyResources(Me.uiUnLinkInputLayerLabel, "uiUnLinkInputLayerLabel")
        Me.uiUnLinkInputLayerLabel.Name = "uiUnLinkInputLayerLabel"
        '
        'uiLayerCount
        '
        Me.uiLayerCount.Controls.Add(Me.BaslerLine1)
        Me.uiLayerCount.Controls.Add(Me.uiLayer)
        Me.uiLayerCount.Controls.Add(Me.uiCommentsLayer)
        Me.uiLayerCount.Controls.Add(Me.uiLinksLayer)
        Me.uiLayerCount.Controls.Add(Me.uiNodesLayer)
        Me.uiLayerCount.Controls.Add(Me.uiLinksLayerLabel)
        Me.uiLayerCount.Controls.Add(Me.uiLayerLabel)
        Me.uiLayerCount.Controls.Add(Me.uiCommentsLayerLabel)
        Me.uiLayerCount.Controls.Add(Me.uiNodesLayerLabel)
        resources.ApplyResources(Me.uiLayerCount, "uiLayerCount")
        Me.uiLayerCount.Name = "uiLayerCount"
        Me.uiLayerCount.TabStop = False
        '
        'BaslerLine1
        '
        Me.BaslerLine1.IsHorizontal = True
        Me.BaslerLine1.Length = 148
        resources.ApplyResources(Me.BaslerLine1, "BaslerLine1")
        Me.BaslerLine1.Name = "BaslerLine1"
        Me.BaslerLine1.PenWidth = 1.0!
        Me.BaslerLine1.TabStop = False
        '
        'uiLayer
        '
        resources.ApplyResources(Me.uiLayer, "uiLayer")
        Me.uiLayer.Name = "uiLayer"
        '
        'uiCommentsLayer
        '
        resources.ApplyResources(Me.uiCommentsLayer, "uiCommentsLayer")
        Me.uiCommentsLayer.Name = "uiCommentsLayer"
        '
        'uiLinksLayer
        '
        resources.ApplyResources(Me.uiLinksLayer, "uiLinksLayer")
        Me.uiLinksLayer.Name = "uiLinksLayer"
        '
        'uiNodesLayer
        '
        resources.ApplyResources(Me.uiNodesLayer, "uiNodesLayer")
        Me.uiNodesLayer.Name = "uiNodesLayer"
        '
        'uiLinksLayerLabel
        '
        resources.ApplyResources(Me.uiLinksLayerLabel, "uiLinksLayerLabel")
        Me.uiLinksLayerLabel.Name = "uiLinksLayerLabel"
        '
        'uiLayerLabel
        '
        resources.ApplyResources(Me.uiLayerLabel, "uiLayerLabel")
        Me.uiLayerLabel.Name = "uiLayerLabel"
        '
        'uiCommentsLayerLabel
        '
        resources.ApplyResources(Me.uiCommentsLayerLabel, "uiCommentsLayerLabel")
        Me.uiCommentsLayerLabel.Name = "uiCommentsLayerLabel"
        '
        'uiNodesLayerLabel
        '
        resources.ApplyResources(Me.uiNodesLayerLabel, "uiNodesLayerLabel")
        Me.uiNodesLayerLabel.Name = "uiNodesLayerLabel"
        '
        'uiDiagramTotals
        '
        Me.uiDiagramTotals.Controls.Add(Me.uiInvalidInternalNodes)
        Me.uiDiagramTotals.Controls.Add(Me.uiInvalidLogicObjects)
        Me.uiDiagramTotals.Controls.Add(Me.uiOutputPorts)
        Me.uiDiagramTotals.Controls.Add(Me.uiInputPorts)
        Me.uiDiagramTotals.Controls.Add(Me.uiObjectCount)
        resources.ApplyResources(Me.uiDiagramTotals, "uiDiagramTotals")
        Me.uiDiagramTotals.Name = "uiDiagramTotals"
        Me.uiDiagramTotals.TabStop = False
        '
        'uiInvalidLogicObjects
        '
        Me.uiInvalidLogicObjects.Controls.Add(Me.uiInvalidObjectTotal)
        Me.uiInvalidLogicObjects.Controls.Add(Me.uiInvalidObjectTotalLabel)
        resources.ApplyResources(Me.uiInvalidLogicObjects, "uiInvalidLogicObjects")
        Me.uiInvalidLogicObjects.Name = "uiInvalidLogicObjects"
        Me.uiInvalidLogicObjects.TabStop = False
        '
        'uiInvalidObjectTotal
        '
        resources.ApplyResources(Me.uiInvalidObjectTotal, "uiInvalidObjectTotal")
        Me.uiInvalidObjectTotal.Name = "uiInvalidObjectTotal"
        '
        'uiInvalidObjectTotalLabel
        '
        resources.ApplyResources(Me.uiInvalidObjectTotalLabel, "uiInvalidObjectTotalLabel")
        Me.uiInvalidObjectTotalLabel.Name = "uiInvalidObjectTotalLabel"
        '
        'uiOutputPorts
        '
        Me.uiOutputPorts.Controls.Add(Me.uiUnLinkOutputTotal)
        Me.uiOutputPorts.Controls.Add(Me.uiUnLinkOutputTotalLabel)
        resources.ApplyResources(Me.uiOutputPorts, "uiOutputPorts")
        Me.uiOutputPorts.Name = "uiOutputPorts"
        Me.uiOutputPorts.TabStop = False
        '
        'uiUnLinkOutputTotal
        '
        resources.ApplyResources(Me.uiUnLinkOutputTotal, "uiUnLinkOutputTotal")
        Me.uiUnLinkOutputTotal.Name = "uiUnLinkOutputTotal"
        '
        'uiUnLinkOutputTotalLabel
        '
        resources.ApplyResources(Me.uiUnLinkOutputTotalLabel, "uiUnLinkOutputTotalLabel")
        Me.uiUnLinkOutputTotalLabel.Name = "uiUnLinkOutputTotalLabel"
        '
        'uiInputPorts
        '
        Me.uiInputPorts.Controls.Add(Me.uiUnLinkInputTotal)
        Me.uiInputPorts.Controls.Add(Me.uiUnLinkInputTotalLabel)
        resources.ApplyResources(Me.uiInputPorts, "uiInputPorts")
        Me.uiInputPorts.Name = "uiInputPorts"
        Me.uiInputPorts.TabStop = False
        '
        'uiUnLinkInputTotal
        '
        resources.ApplyResources(Me.uiUnLinkInputTotal, "uiUnLinkInputTotal")
        Me.uiUnLinkInputTotal.Name = "uiUnLinkInputTotal"
        '
        'uiUnLinkInputTotalLabel
        '
        resources.ApplyResources(Me.uiUnLinkInputTotalLabel, "uiUnLinkInputTotalLabel")
        Me.uiUnLinkInputTotalLabel.Name = "uiUnLinkInputTotalLabel"
        '
        'uiObjectCount
        '
        Me.uiObjectCount.Controls.Add(Me.BaslerLine)
        Me.uiObjectCount.Controls.Add(Me.uiTotal)
        Me.uiObjectCount.Controls.Add(Me.uiCommentsTotal)
        Me.uiObjectCount.Controls.Add(Me.uiLinksTotal)
        Me.uiObjectCount.Controls.Add(Me.uiNodesTotal)
        Me.uiObjectCount.Controls.Add(Me.uiLinksTotalLabel)
        Me.uiObjectCount.Controls.Add(Me.uiTotalLabel)
        Me.uiObjectCount.Controls.Add(Me.uiCommentsTotalLabel)
        Me.uiObjectCount.Controls.Add(Me.uiNodesTotalLabel)
        resources.ApplyResources(Me.uiObjectCount, "uiObjectCount")
        Me.uiObjectCount.Name = "uiObjectCount"
        Me.uiObjectCount.TabStop = False
        '
        'BaslerLine
        '
        Me.BaslerLine.IsHorizontal = True
        Me.BaslerLine.Length = 148
        resources.ApplyResources(Me.BaslerLine, "BaslerLine")
        Me.BaslerLine.Name = "BaslerLine"
        Me.BaslerLine.PenWidth = 1.0!
        Me.BaslerLine.TabStop = False
        '
        'uiTotal
        '
        resources.ApplyResources(Me.uiTotal, "uiTotal")
        Me.uiTotal.Name = "uiTotal"
        '
        'uiCommentsTotal
        '
        resources.ApplyResources(Me.uiCommentsTotal, "uiCommentsTotal")
        Me.uiCommentsTotal.Name = "uiCommentsTotal"
        '
        'uiLinksTotal
        '
        resources.ApplyResources(Me.uiLinksTotal, "uiLinksTotal")
        Me.uiLinksTotal.Name = "uiLinksTotal"
        '
        'uiNodesTotal
        '
        resources.ApplyResources(Me.uiNodesTotal, "uiNodesTotal")
        Me.uiNodesTotal.Name = "uiNodesTotal"
        '
        'uiLinksTotalLabel
        '
        resources.ApplyResources(Me.uiLinksTotalLabel, "uiLinksTotalLabel")
        Me.uiLinksTotalLabel.Name = "uiLinksTotalLabel"
        '
        'uiTotalLabel
        '
        resources.ApplyResources(Me.uiTotalLabel, "uiTotalLabel")
        Me.uiTotalLabel.Name = "uiTotalLabel"
        '
        'uiCommentsTotalLabel
        '
        resources.ApplyResources(Me.uiCommentsTotalLabel, "uiCommentsTotalLabel")
        Me.uiCommentsTotalLabel.Name = "uiCommentsTotalLabel"
        '
        'uiNodesTotalLabel
        '
        resources.ApplyResources(Me.uiNodesTotalLabel, "uiNodesTotalLabel")
        Me.uiNodesTotalLabel.Name = "uiNodesTotalLabel"
        '
        'uiColorTimer
        '
        Me.uiColorTimer.Interval = 1000
        '
        'uiInvalidInternalNodes
        '
        Me.uiInvalidInternalNodes.Controls.Add(Me.uiInvalidInternalNodesTotal)
        Me.uiInvalidInternalNodes.Controls.Add(Me.uiInvalidInternalNodesTotalLabel)
        resources.ApplyResources(Me.uiInvalidInternalNodes, "uiInvalidInternalNodes")
        Me.uiInvalidInternalNodes.Name = "uiInvalidInternalNodes"
        Me.uiInvalidInternalNodes.TabStop = False
        '
        'uiInvalidInternalNodesTotal
        '
        resources.ApplyResources(Me.uiInvalidInternalNodesTotal, "uiInvalidInternalNodesTotal")
        Me.uiInvalidInternalNodesTotal.Name = "uiInvalidInternalNodesTotal"
        '
        'uiInvalidInternalNodesTotalLabel
        '
        resources.ApplyResources(Me.uiInvalidInternalNodesTotalLabel, "uiInvalidInternalNodesTotalLabel")
        Me.uiInvalidInternalNodesTotalLabel.Name = "uiInvalidInternalNodesTotalLabel"
        '
        'uiLayerInvalidInternalNodes
        '
        Me.uiLayerInvalidInternalNodes.Controls.Add(Me.uiInvalidInternalNodesLayer)
        Me.uiLayerInvalidInternalNodes.Controls.Add(Me.uiInvalidInternalNodesLayerLabel)
        resources.ApplyResources(Me.uiLayerInvalidInternalNodes, "uiLayerInvalidInternalNodes")
        Me.uiLayerInvalidInternalNodes.Name = "uiLayerInvalidInternalNodes"
        Me.uiLayerInvalidInternalNodes.TabStop = False
        Me.uiLayerInvalidInternalNodes.Tag = ""
        '
        'uiInvalidInternalNodesLayer
        '
        resources.ApplyResources(Me.uiInvalidInternalNodesLayer, "uiInvalidInternalNodesLayer")
        Me.uiInvalidInternalNodesLayer.Name = "uiInvalidInternalNodesLayer"
        '
        'uiInvalidInternalNodesLayerLabel
        '
        resources.ApplyResources(Me.uiInvalidInternalNodesLayerLabel, "uiInvalidInternalNodesLayerLabel")
        Me.uiInvalidInternalNodesLayerLabel.Name = "uiInvalidInternalNodesLayerLabel"
        '
        'BeanCounterView
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.uiNodeListView)
        Me.Controls.Add(Me.uiLayerTotals)
        Me.Controls.Add(Me.uiDiagramTotals)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BeanCounterView"
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.uiLayerTotals.ResumeLayout(False)
        Me.uiLayerInvalidLogicObjects.ResumeLayout(False)
        Me.uiLayerInvalidLogicObjects.PerformLayout()
        Me.uiLayerOutputPorts.ResumeLayout(False)
        Me.uiLayerOutputPorts.PerformLayout()
        Me.uiLayerInputPorts.ResumeLayout(False)
        Me.uiLayerInputPorts.PerformLayout()
        Me.uiLayerCount.ResumeLayout(False)
        Me.uiLayerCount.PerformLayout()
        Me.uiDiagramTotals.ResumeLayout(False)
        Me.uiInvalidLogicObjects.ResumeLayout(False)
        Me.uiInvalidLogicObjects.PerformLayout()
        Me.uiOutputPorts.ResumeLayout(False)
        Me.uiOutputPorts.PerformLayout()
        Me.uiInputPorts.ResumeLayout(False)
        Me.uiInputPorts.PerformLayout()
        Me.uiObjectCount.ResumeLayout(False)
        Me.uiObjectCount.PerformLayout()
        Me.uiInvalidInternalNodes.ResumeLayout(False)
        Me.uiInvalidInternalNodes.PerformLayout()
        Me.uiLayerInvalidInternalNodes.ResumeLayout(False)
        Me.uiLayerInvalidInternalNodes.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents uiNodeListView As System.Windows.Forms.ListView
    Friend WithEvents uiLayerTotals As GroupBox
    Friend WithEvents uiLayerInvalidLogicObjects As GroupBox
    Friend WithEvents uiInvalidObjectLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInvalidObjectLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLayerOutputPorts As GroupBox
    Friend WithEvents uiUnLinkOutputLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUnLinkOutputLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLayerInputPorts As GroupBox
    Friend WithEvents uiUnLinkInputLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUnLinkInputLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLayerCount As GroupBox
    Friend WithEvents BaslerLine1 As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents uiLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCommentsLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLinksLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNodesLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLinksLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCommentsLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNodesLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiDiagramTotals As GroupBox
    Friend WithEvents uiInvalidLogicObjects As GroupBox
    Friend WithEvents uiInvalidObjectTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInvalidObjectTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiOutputPorts As GroupBox
    Friend WithEvents uiUnLinkOutputTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUnLinkOutputTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInputPorts As GroupBox
    Friend WithEvents uiUnLinkInputTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiUnLinkInputTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiObjectCount As GroupBox
    Friend WithEvents BaslerLine As Basler.IXSATRO.CustomControls.BaslerLine
    Friend WithEvents uiTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCommentsTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLinksTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNodesTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiLinksTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiCommentsTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiNodesTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents uiColorTimer As Windows.Forms.Timer
    Friend WithEvents uiLayerInvalidInternalNodes As GroupBox
    Friend WithEvents uiInvalidInternalNodesLayer As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInvalidInternalNodesLayerLabel As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInvalidInternalNodes As GroupBox
    Friend WithEvents uiInvalidInternalNodesTotal As Basler.IXSATRO.CustomControls.BaslerLabel
    Friend WithEvents uiInvalidInternalNodesTotalLabel As Basler.IXSATRO.CustomControls.BaslerLabel
End Class
End Namespace
