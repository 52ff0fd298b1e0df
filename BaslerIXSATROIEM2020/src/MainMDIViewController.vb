Imports Basler.IXSATRO
Imports Basler.IXSATRO.ScreenLibrary


''' <summary>
''' This class is the Main Form class that has controls for MDI parent
''' </summary>
''' <remarks>
''' </remarks>
Public Class MainMDIViewController
    Inherits MainLibrary.BaseMainMDIViewController

#Region "Constants"
    'Requirement: The view tree must load this address if only one view tree is to be loaded
    Public Const CONTROL_VIEW_TREE_ADDR As String = "00.12"
#End Region

    Public Overrides Sub AppSpecificLayout()
        ' The control tree is opened docked right before the settings dock is rearranged.
        OpenNewView(CONTROL_VIEW_TREE_ADDR, MainLibrary.TreeViewCollection.TreeViewLoadType.Base, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)

        Dim settingsDock As WeifenLuo.WinFormsUI.Docking.DockContent = CType(SettingInfo.View, WeifenLuo.WinFormsUI.Docking.DockContent)
        settingsDock.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockBottomAutoHide
        ' When shown, the bottom settings dock takes a third of the panel height.
        View.uiSettingsDockPanel.DockBottomPortion = 0.33
        ' Relative move: each call shifts the splitter a further 120.
        View.uiSplitter.SplitPosition += 120

    End Sub
End Class
