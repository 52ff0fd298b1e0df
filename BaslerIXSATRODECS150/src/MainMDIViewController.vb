' Sets up the DECS-150 main window: it applies the live-mode state after base initialization, then
' docks the control tree view on the right, auto-hides settings at the bottom and adjusts panel
' sizes.
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.MainLibrary

Public Class MainMDIViewController
  Inherits BaseMainMDIViewController

  Public Const CONTROL_VIEW_TREE_ADDR As String = "00.09.00"


  Public Sub New()

  End Sub


  Public Overrides Sub Initialize(ByVal app As IApplication, ByVal inBetaMode As Boolean, ByVal showBetaString As Boolean)
    MyBase.Initialize(app, inBetaMode, showBetaString)

    LiveModeChange()

  End Sub

  Public Overrides Sub AppSpecificLayout()
    'Open the views for DECS-150

    OpenNewView(CONTROL_VIEW_TREE_ADDR, TreeViewCollection.TreeViewLoadType.Edit, DockState.DockRight)

    'reorganizing main view 
    Me.SettingInfo.View.DockState = DockState.DockBottomAutoHide

    ' Metering takes 48% of the width and settings 33% of the height.
    Me.View.uiMeteringDockPanel.DockRightPortion = 0.48
    Me.View.uiSettingsDockPanel.DockBottomPortion = 0.33

    Me.View.uiSplitter.SplitPosition += 122
  End Sub

End Class
