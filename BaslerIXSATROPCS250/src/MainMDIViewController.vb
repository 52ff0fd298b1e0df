' Lays out the main MDI window and picks the settings collection whose application option seeds
' each tree view: Logic for the function block logic tree, Active for all others.
Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary

Public Class MainMDIViewController
    Inherits BaseMainMDIViewController

    Public Overrides Sub AppSpecificLayout()
        OpenNewView("0.08", TreeViewCollection.TreeViewLoadType.FunctionBlockLogic, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)
        SettingInfo.View.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockBottomAutoHide
        View.uiSettingsDockPanel.DockBottomPortion = 0.33
        ' Adds 210 to the current position, so each call moves the splitter further.
        View.uiSplitter.SplitPosition += 210
    End Sub

    Protected Overrides Sub InitTreeView(treeView As TreeViewCollection, TreeViewType As TreeViewCollection.TreeViewLoadType)
        Dim appOption As String
        If TreeViewType = TreeViewCollection.TreeViewLoadType.FunctionBlockLogic Then
            appOption = App.ApplicationOption(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Logic)
        Else
            appOption = App.ApplicationOption(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)
        End If
        MyBase.InitTreeView(treeView, TreeViewType, appOption)
    End Sub
End Class
