' Customises the main window. At layout time it docks the control view and settings panel, and it
' decides which tree items are enabled for a device's CC data.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainLibrary.TreeViewCollection

Public Class MainMDIViewController
    Inherits BaseMainMDIViewController

    Public Const CONTROL_VIEW_TREE_ADDR As String = "00.23.00"

    Public Overrides Sub AppSpecificLayout()
        ' The settings panel auto-hides at the bottom, and a DockBottomPortion below 1 is read as
        ' a fraction, so the panel takes a third of the dock height.
        OpenNewView(CONTROL_VIEW_TREE_ADDR, TreeViewLoadType.LiveMode, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)
        SettingInfo.View.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockBottomAutoHide
        View.uiSettingsDockPanel.DockBottomPortion = 0.33
        View.uiSplitter.SplitPosition += 120
    End Sub

    Protected Overrides Function TreeItemEnabled(treeItem As TreeViewCollection.TreeViewItem, ccData As DeviceCCData, applicationStyle As String, ByVal treeViewType As Basler.IXSATRO.MainLibrary.TreeViewCollection.TreeViewLoadType) As Boolean
        ' Settings come from the firmware file unless this is a live-mode tree and the app is
        ' connected, in which case the device settings are used.
        Dim settingCollection As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.FirmwareFile
        If treeViewType = TreeViewLoadType.LiveMode AndAlso App.IsConnected Then
            settingCollection = SettingsCollection.SettingCollectionTypeEnum.Device
        End If



        Return App.CustomAppRules.CCIsIncludedInCCField(treeItem.CCField, ccData) AndAlso CType(App, IDGC2020HD).Rules.BreakerConfigurationAppOptionCheck(treeItem.ApplicationField, settingCollection)


    End Function


End Class
