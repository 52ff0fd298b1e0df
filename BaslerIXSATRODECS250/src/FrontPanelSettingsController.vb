' Adapts the front panel settings tree to the operating group. It stores the tree the base passes
' to InitializeTreeView, and after each control update it swaps the generator and motor primary
' labels in the node text. It also allows sub-nodes to be selected.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class FrontPanelSettingsController
  Inherits ScreenLibrary.FrontPanelSettingsController

  Private _app As IDECS_250
  Private _tree As HMICheckedTreeView

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    _app = CType(app, IDECS_250)

    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Protected Overrides Sub InitializeTreeView(tree As HMICheckedTreeView)
    _tree = tree
  End Sub

  Private Sub FrontPanelSettingsController_ControlsUpdated() Handles Me.ControlsUpdated
    ' The swap works in both directions, so switching from Generator to Motor and back restores
    ' the original text; InitializeTreeView must have run first, or _tree is Nothing.
    For Each node As TreeNode In _tree.Nodes
      Select Case _app.OperatingGroup
        Case IDECS_250.OperatingGroupMode.Generator
          node.Text = node.Text.Replace(ml_string(8702, "MV Primary"), ml_string(7484, "GV Primary"))
          node.Text = node.Text.Replace(ml_string(8703, "MC Primary"), ml_string(7482, "GC Primary"))
        Case IDECS_250.OperatingGroupMode.Motor
          node.Text = node.Text.Replace(ml_string(7484, "GV Primary"), ml_string(8702, "MV Primary"))
          node.Text = node.Text.Replace(ml_string(7482, "GC Primary"), ml_string(8703, "MC Primary"))
      End Select
    Next
  End Sub

  Public Overrides Function AllowSubNodeSelect() As Boolean
    Return True
  End Function

End Class
