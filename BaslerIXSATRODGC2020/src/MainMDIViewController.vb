' Sets up the main window layout: it opens the tree view at a fixed address docked right and sets
' the settings panel to auto-hide at the bottom. Each tree is loaded with an application option
' chosen by tree type.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MainMDIViewController
    Inherits BaseMainMDIViewController
    Public Const CONTROL_VIEW_TREE_ADDR As String = "00.17"

#Region "Overrides"

    Public Overrides Sub AppSpecificLayout()
        OpenNewView(CONTROL_VIEW_TREE_ADDR, TreeViewCollection.TreeViewLoadType.UserTree, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)

        'Dock Settings in IDE
        SettingInfo.View.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockBottomAutoHide
        View.uiSettingsDockPanel.DockBottomPortion = 0.33

        'Adjust tree and settings to get room for the label.
        View.uiSplitter.SplitPosition += 120
    End Sub

    ''' <summary>
    ''' A user tree takes its option from the committed settings, and every other tree type uses the
    ''' working settings.
    ''' </summary>
    Protected Overloads Overrides Sub InitTreeView(ByVal treeView As TreeViewCollection, ByVal TreeViewType As TreeViewCollection.TreeViewLoadType)
        Dim treeOptionID As String
        If TreeViewType = TreeViewCollection.TreeViewLoadType.UserTree Then
            treeOptionID = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Committed)
        Else
            treeOptionID = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Working)
        End If

        MyBase.InitTreeView(treeView, TreeViewType, treeOptionID)
    End Sub

#End Region

End Class
