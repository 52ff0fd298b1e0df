' Sets up the ScrollSettings checked tree once its controls exist, then re-fits the tree's width
' and height on each ControlsUpdated. Subclasses can change sub-node selection, resizing and extra
' tree setup through the overridable members.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class FrontPanelSettingsController
 Inherits BaseSettingsController

 Private _hmiTree As HMICheckedTreeView

 Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
  MyBase.Initialize(app, viewNameSuffix, viewText)
 End Sub

 Public Overridable Function AllowSubNodeSelect() As Boolean
  Return False
 End Function

 Protected Overridable Function GetTreeHeight() As Integer
  Dim numTopLevelNodes As Integer = _hmiTree.Nodes.Count
  Dim maxLevel2Nodes As Integer = 0

  For Each treeNode As TreeNode In _hmiTree.Nodes
   maxLevel2Nodes = Math.Max(maxLevel2Nodes, treeNode.Nodes.Count)
  Next

  ' The height allows one row for each top-level node plus the largest child count. For example, 3
  ' top nodes with at most 5 children and ItemHeight 20 give (3 + 5) * 20 = 160.
  Return (numTopLevelNodes + maxLevel2Nodes) * _hmiTree.ItemHeight
 End Function

 Protected Overridable Sub InitializeTreeView(tree As HMICheckedTreeView)
 End Sub

 Protected Overridable Function IsTreeResizable() As Boolean
  Return True
 End Function

 Private Sub FrontPanelSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
  Dim hmiTree As HMICheckedTreeView = CType(View.ControlTable("ScrollSettings"), HMICheckedTreeView)
  hmiTree.DatabaseTableName = "HMIScrollList"
  hmiTree.Width = 300

  ' The field must be set here because the ControlsUpdated handler and GetTreeHeight read it.
  _hmiTree = hmiTree
  _hmiTree.AutoResize = IsTreeResizable()
  _hmiTree.AllowSubNodeSelect = AllowSubNodeSelect
  ' InitializeTreeView runs after the table name, width and flags are set, so an override sees a
  ' configured tree.
  InitializeTreeView(hmiTree)

 End Sub

 Private Sub FrontPanelSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
  ' This depends on AutoGenControlsAdded having already run; otherwise _hmiTree is Nothing.
  _hmiTree.AdjustWidth()
  _hmiTree.Height = GetTreeHeight()

 End Sub
End Class
