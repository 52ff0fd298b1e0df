Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
''' <summary>
''' Main window controller. It docks the setting tree and relabels tree nodes for the generator or
''' motor operating mode.
''' </summary>
Public Class MainMDIViewController
    Inherits BaseMainMDIViewController
    ''' <summary>
    ''' Constant used to call the main display window on load, full address = 00.09.00
    ''' </summary>
    Public Const CONTROL_VIEW_TREE_ADDR As String = "00.09.00"
    Private _app As IDECS_250
    Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal inBetaMode As Boolean, ByVal showBetaString As Boolean)
        MyBase.Initialize(app, inBetaMode, showBetaString)
        ' _app is assigned after MyBase.Initialize. Any InitTreeView call made during base
        ' initialization sees Nothing and leaves node names unchanged.
        _app = app
        LiveModeChange()
    End Sub
    Public Overrides Sub AppSpecificLayout()
        ' DockPanel Suite treats portions below 1 as fractions of the window. Here the metering
        ' panel takes 48% of the width and the settings panel 33% of the height.
        ' The control panel is a metering screen (Defined names the settings tree, see InitTreeView).
        OpenNewView(CONTROL_VIEW_TREE_ADDR, TreeViewCollection.TreeViewLoadType.Metering, WeifenLuo.WinFormsUI.Docking.DockState.DockRight)
        SettingInfo.View.DockState = WeifenLuo.WinFormsUI.Docking.DockState.DockBottomAutoHide
        View.uiMeteringDockPanel.DockRightPortion = 0.48
        View.uiSettingsDockPanel.DockBottomPortion = 0.33
        ' This moves the splitter relative to its current position, so every call shifts it
        ' another 122 pixels.
        View.uiSplitter.SplitPosition += 122
    End Sub
    ''' <summary>
    ''' Override this method if changes to the language strings are needed.
    ''' </summary>
    Protected Overrides Sub InitTreeView(ByVal treeView As TreeViewCollection, ByVal TreeViewType As TreeViewCollection.TreeViewLoadType)
        'Change the strings if necessary in whatever function is overriding the default behavior

        'First, determine the operating mode and convert to the proper format if necessary
        If _app IsNot Nothing Then
            Dim operatingMode As IDECS_250.OperatingGroupMode
            ' Defined loads take the mode from the application. All other load types read the mode
            ' from the device.
            If TreeViewType = TreeViewCollection.TreeViewLoadType.Defined Then
                'Use the Application settings
                operatingMode = _app.OperatingGroup
            Else
                'Use the setting in the device
                Dim operatingModeAddrs As New ArrayList
                operatingModeAddrs.Add(App.GetSettingKey("SystemConfig.OperatingMode"))
                Dim data() As SendDataEventArgs.DeviceData = App.ReadDataFromDevice(operatingModeAddrs, String.Empty)
                ' Index 0 matches the single key added above. A Nothing result falls back to
                ' generator wording.
                If data IsNot Nothing Then operatingMode = CInt(data(0).Value) Else operatingMode = IDECS_250.OperatingGroupMode.Generator
            End If
            'if operating mode is generator, change the words to be generator-specific, and vice versa
            For Each displayName As TreeViewCollection.TreeViewItem In treeView.Values
                ' Each branch swaps the same string pairs in the opposite direction, so running it
                ' again for the same mode changes nothing. A pair listed in only one branch would
                ' never switch back. The strings come through MLString, so matching uses the
                ' current language text.
                Select Case operatingMode
                    Case IDECS_250.OperatingGroupMode.Generator
                        displayName.ReplaceTreeNodeName(MLString.ml_string(8689, "Motor"), MLString.ml_string(5995, "Generator"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(8890, "Motor Primary"), MLString.ml_string(7410, "Generator Primary"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(8891, "Motor Per Unit"), MLString.ml_string(7409, "Generator Per Unit"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(8886, "Motor Undervoltage (27)"), MLString.ml_string(5016, "Generator Undervoltage (27)"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(8887, "Motor Overvoltage (59)"), MLString.ml_string(5015, "Generator Overvoltage (59)"))
                    Case IDECS_250.OperatingGroupMode.Motor
                        displayName.ReplaceTreeNodeName(MLString.ml_string(5995, "Generator"), MLString.ml_string(8689, "Motor"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(7410, "Generator Primary"), MLString.ml_string(8890, "Motor Primary"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(7409, "Generator Per Unit"), MLString.ml_string(8891, "Motor Per Unit"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(5016, "Generator Undervoltage (27)"), MLString.ml_string(8886, "Motor Undervoltage (27)"))
                        displayName.ReplaceTreeNodeName(MLString.ml_string(5015, "Generator Overvoltage (59)"), MLString.ml_string(8887, "Motor Overvoltage (59)"))
                End Select
            Next
        End If
        ' Base tree setup runs after the renaming, so it receives the mode-specific names.
        MyBase.InitTreeView(treeView, TreeViewType)
    End Sub
End Class
