Imports Basler.IXSATRO.MainLibrary

Public Class MainMDIViewController
    Inherits BaseMainMDIViewController
    ''' <summary>
    ''' This is the metering tree address of the control view that is opened at startup.
    ''' </summary>
    Public Const CONTROL_VIEW_TREE_ADDR As String = "8"

#Region "Overrides"

    Public Overrides Sub AppSpecificLayout()
        ' The control view is docked on the right of the main window.
        OpenNewView(CONTROL_VIEW_TREE_ADDR, TreeViewCollection.TreeViewLoadType.Metering, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)

        'Dock Settings in IDE
        SettingInfo.View.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockBottomAutoHide
        ' When shown, the auto-hidden settings pane takes a third of the window height.
        View.uiSettingsDockPanel.DockBottomPortion = 0.33

        'Adjust tree and settings to get room for the label.
        View.uiSplitter.SplitPosition += 120
    End Sub

#End Region

End Class
