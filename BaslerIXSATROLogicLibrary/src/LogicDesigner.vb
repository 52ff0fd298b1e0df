' Hosts the logic diagram editor as a docking user control. Initialize attaches a LogicSetup and a
' LogicLibraryProxy, builds one LogicLayerView per non-links layer plus the I/O tree and two
' palettes, then loads the first logic file and activates a view. Loading, clearing, and opening
' library or XML files all end in SetupDiagramInLogicDesigner, which resets undo history, sets the
' modified flag, runs a partial compile and refreshes the palettes, child views and status LEDs.
' Toolbar handlers act on the Go view of the active LogicLayerView, and compile, save and
' test-mode actions announce the resulting files through the ILogicEvents events. Most members
' read _logicSetup and _logicLibraryProxy, so Initialize has to run before them.
Imports Basler.IXSATRO.LogicLibrary.LogicFunctions
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary.NPNodes
Imports Basler.IXSATRO.LogicLibrary.GP
Imports BLC = Basler.IXSATRO.LogicLibrary.LogicComponents
Imports WeifenLuo.WinFormsUI.Docking
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Drawing.Printing
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
''' <summary>
''' Implements ILogicEvents through the file-change events declared further down, and AddTestLayers
''' hands this control to each LogicDataFileViewer typed as that interface.
''' </summary>
Public Class LogicDesigner
    Inherits System.Windows.Forms.UserControl
    Implements ILogicEvents

    ''' <summary>
    ''' Relays LogicSetup.UpdateCounterTimerData, and is also raised after a logic library file is
    ''' opened, carrying the bean counter's counter/timer data.
    ''' </summary>
    Public Event UpdateCounterTimerUserData(ByVal data As LogicCounterTimerData)
    ''' <summary>
    ''' The I/O tree and both palettes exist from construction and are docked in Load; the
    ''' constructor flag is the only difference between the component palette and the element
    ''' palette as built here.
    ''' </summary>
    Friend WithEvents uiLogicIO As New LogicTreeView
    Friend WithEvents uiLogicComponents As New LogicGoPalette(False)
    Friend WithEvents uiLogicElements As New LogicGoPalette(True)
    ''' <summary>
    ''' Optional floating child views. Each field is Nothing until its menu item is checked, and
    ''' ChildView_Closed disposes the view and sets the field back to Nothing, which is why the
    ''' refresh code tests each one for Nothing first.
    ''' </summary>
    Private WithEvents _beanCounterView As BeanCounterView
    Private WithEvents _hardwareOutputView As HardwareOutputViewer
    Private WithEvents _offPageTrackerView As OffPageTrackerView
    Private WithEvents _mpgCollectionView As MultiPortGateCollectionView
    ''' <summary>
    ''' Declared WithEvents so the _logicSetup_* handlers fire; assigned once in Initialize.
    ''' </summary>
    Private WithEvents _logicSetup As LogicSetup
    ''' <summary>
    ''' Filled from the setup's database path during Initialize.
    ''' </summary>
    Private _logicLibraryData As New LogicLibraryData
    Private _printToFit As Boolean
    Private _logicLibraryProxy As LogicLibraryProxy
    ''' <summary>
    ''' Set near the end of Initialize; until then uiDockPanel_ActiveDocumentChanged ignores
    ''' document switches, including those caused by showing each new layer view.
    ''' </summary>
    Private _isInitialized As Boolean
    ''' <summary>
    ''' The PLC code viewer created hidden by AddPLCCodeLayer and unhidden by the drag-and-drop
    ''' gesture on the top bar.
    ''' </summary>
    Private _plcCodeTestLayer As DockContent

    ''' <summary>
    ''' Image indices for the three status bar LEDs; UpdateStatusBarLEDs uses Yellow only for
    ''' unsaved changes and Red only for diagram or layer problems.
    ''' </summary>
    Private Enum LogicLEDs As Integer
        Green = 10

        Yellow = 11

        Red = 12

    End Enum

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public ReadOnly Property IsInitialized() As Boolean
        Get
            Return _isInitialized
        End Get
    End Property

    ''' <summary>
    ''' Returns False rather than failing when no setup or document is attached, so it can be
    ''' queried before Initialize.
    ''' </summary>
    Public ReadOnly Property IsLogicDiagramModified() As Boolean
        Get
            If _logicSetup Is Nothing OrElse _logicSetup.GraphDoc Is Nothing Then Return False
            Return _logicSetup.GraphDoc.IsModified
        End Get
    End Property

    ''' <summary>
    ''' Views are found by the Tag "LogicView{n}" set in InitLogicLayerViews, where n counts only
    ''' non-links layers in sorted order; with sorted layers A, A links, B, view number 1 is B. A
    ''' value of -1 keeps the current view, and a number with no matching tag leaves the active
    ''' document unchanged.
    ''' </summary>
    Public Sub ActivateViewNumber(ByVal newViewNumber As Integer)
        If newViewNumber = -1 Then Exit Sub
        Dim viewName As String = String.Format("LogicView{0}", newViewNumber)

        ' The variable is reused as the loop variable below; here it only short-cuts the case
        ' where the requested view is already active.
        Dim targetContent As DockContent = CType(uiDockPanel.ActiveDocument, DockContent)
        If targetContent IsNot Nothing AndAlso CStr(targetContent.Tag) = viewName Then Exit Sub

        Dim contents As DockContentCollection = uiDockPanel.Contents

        For Each targetContent In contents
            If CStr(targetContent.Tag) = viewName Then
                targetContent.Activate()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compares LogicPLCCodeCCValue stored with the first PLC code entry against the setup's
    ''' current value; stored 3 against current 4 returns True. With makeIsModifiedChange the
    ''' document is also flagged modified, so the mismatch shows as unsaved. Needs _logicSetup and
    ''' at least one PLCCode entry.
    ''' </summary>
    Public Function CheckLogicPLCCodeVersions(Optional ByVal makeIsModifiedChange As Boolean = False) As Boolean
        Dim versionsMismatched As Boolean = False

        Dim logicManagerPLCCodeCCValue As Integer
        logicManagerPLCCodeCCValue = _logicSetup.PLCCode(0).LogicPLCCodeCCValue

        If logicManagerPLCCodeCCValue <> _logicSetup.LogicPLCCodeCCValue Then
            versionsMismatched = True
            If makeIsModifiedChange Then SetDocumentModifiedTrue()
        End If
        Return versionsMismatched
    End Function

    ''' <summary>
    ''' Order matters: the tree and palettes get the setup before they are populated, the layer
    ''' views exist before LoadLogicData reactivates one, and _isInitialized is set only after the
    ''' load so activation handling starts with a loaded diagram.
    ''' </summary>
    Public Sub Initialize(ByVal logicSetup As LogicSetup, ByVal initialViewNumber As Integer, ByVal logicLibraryProxy As LogicLibraryProxy)
        _logicLibraryProxy = logicLibraryProxy

        _logicSetup = logicSetup
        'set references(s)
        uiLogicIO.SetLogicSetup(logicSetup)
        'Populate logic io tree view
        uiLogicIO.InitLogicTreeView()

        ' With no installed printers Print starts disabled; uiPrint_ItemClick checks again at
        ' click time.
        If PrinterSettings.InstalledPrinters.Count = 0 Then
            uiPrint.Enabled = False
        End If
        uiLogicComponents.SetLogicSetup(logicSetup)
        uiLogicElements.SetLogicSetup(logicSetup)
        InitLogicLayerViews()
        AddPLCCodeLayer()

        InitLogicComponents()

        ' Library data is read from the setup's database path before the first diagram load.
        _logicLibraryData.LoadLogicLibraryData(_logicSetup.DatabasePathandName)
        uiViewLogicLibraryFiles.Enabled = _logicSetup.ViewLogicLibraryEnabled

        LoadLogicData(False)
        ' A caller passing -1 still lands on the first view, because ActivateViewNumber itself
        ' ignores -1.
        If initialViewNumber = -1 Then initialViewNumber = 0
        _isInitialized = True
        ActivateViewNumber(initialViewNumber)
    End Sub

    ''' <summary>
    ''' Uses the first logic file name and the first PLC code entry of the setup; returns False only
    ''' when the proxy fails to load the file.
    ''' </summary>
    Public Function LoadLogicData(ByVal redrawPalette As Boolean) As Boolean
        Dim logicFileName As String = _logicSetup.XMLLogicFileNames(0)
        Dim filePLCCode As String = _logicSetup.PLCCode(0).PLCCode
        Dim filePLCCodeValid As Boolean = _logicSetup.PLCCode(0).PLCCodeValid
        Return LoadLogicData(logicFileName, filePLCCode, filePLCCodeValid, redrawPalette)
    End Function

    ''' <summary>
    ''' Even when the load fails, user descriptions are refreshed and the diagram is set up again,
    ''' so the designer state follows whatever GraphDoc now holds. Empty file names in the PLC
    ''' events tell listeners there is no valid code.
    ''' </summary>
    Private Function LoadLogicData(ByVal fileName As String, ByVal filePLCCode As String, ByVal FilePLCCodeValid As Boolean, ByVal redrawPalette As Boolean) As Boolean
        Dim retVal As Boolean = True
        Dim loadSucceeded As Boolean = _logicLibraryProxy.LoadFile(fileName, True, False)
        If loadSucceeded Then
            ' A TestView active document is skipped; any other active document is cast to
            ' LogicLayerView and reactivated against the newly loaded document.
            If uiDockPanel.ActiveDocument IsNot Nothing AndAlso CType(uiDockPanel.ActiveDocument, DockContent).Tag.ToString() <> "TestView" Then
                Dim view As LogicLayerView = CType(uiDockPanel.ActiveDocument, LogicLayerView)
                view.ViewActivated()
            End If

            If FilePLCCodeValid Then

                ' The compile runs with setup data built from the CC value stored with the file's
                ' PLC code; after the PLC events, setup data is rebuilt from the setup's current
                ' LogicPLCCodeCCValue.
                _logicSetup.LogicSetupData.SetupLogicSetupData(_logicSetup.PLCCode(0).LogicPLCCodeCCValue)

                _logicLibraryProxy.Compile(ILogicCompiler.CompilerModes.Normal)
                Dim plcCode As String = _logicLibraryProxy.GetFileContents("")
                If plcCode <> filePLCCode Then
                End If

                ' Listeners receive the freshly compiled file names before setup data is switched
                ' back.
                RaiseEvent PLCCodeFileChanged(_logicLibraryProxy.PLCCodeFileName)
                RaiseEvent PLCRawCodeFileChanged(_logicLibraryProxy.PLCRawCodeFileName)

                _logicSetup.LogicSetupData.SetupLogicSetupData(_logicSetup.LogicPLCCodeCCValue)
            Else
                RaiseEvent PLCCodeFileChanged("")
                RaiseEvent PLCRawCodeFileChanged("")
            End If
        Else
            RaiseEvent PLCCodeFileChanged("")
            RaiseEvent PLCRawCodeFileChanged("")
            retVal = False
        End If
        _logicLibraryProxy.UpdateUserDescriptions()
        SetupDiagramInLogicDesigner(redrawPalette)
        Return retVal
    End Function

    ''' <summary>
    ''' Pushes the current GraphDoc into every open child view, the I/O tree and both palettes, then
    ''' refreshes the LEDs. The component palette is always refreshed without a redraw; only the
    ''' element palette follows redrawPalette. GraphDoc must be set.
    ''' </summary>
    Public Sub UpdateLogicDesignerState(ByVal redrawPalette As Boolean)
        If _beanCounterView IsNot Nothing Then _beanCounterView.UpdateView(_logicSetup.GraphDoc.BeanCounter, _logicSetup.LogicLayerMarkers.ActiveLayerName)
        If _hardwareOutputView IsNot Nothing Then _hardwareOutputView.UpdateView(_logicSetup.GraphDoc.HardwareOutputs)
        If _offPageTrackerView IsNot Nothing Then _offPageTrackerView.UpdateView(_logicSetup.GraphDoc.OffPageTracker)
        If _mpgCollectionView IsNot Nothing Then _mpgCollectionView.UpdateView(_logicSetup.GraphDoc.BeanCounter.MPGInputConnections)
        uiLogicIO.UpdateLogicTree(redrawPalette)
        _logicSetup.OffPageItemChange()
        uiLogicComponents.UpdateLogicFunctionStatus(False)
        uiLogicElements.UpdateLogicFunctionStatus(redrawPalette)
        UpdateStatusBarLEDs()
    End Sub

    ''' <summary>
    ''' Does nothing when the active document is not a LogicLayerView, such as a test viewer, so
    ''' button states stay as they were.
    ''' </summary>
    Public Sub UpdateToolBarButtonsState()

        Dim view As Northwoods.Go.GoView = GetCurrentGoView()

        If view IsNot Nothing Then
            Me.EnableToolBarEditButtons(view)
            Me.UpdateToolBarUndoButtons(view)
        End If

    End Sub

    ''' <summary>
    ''' Returns False only when the user picks Cancel; Yes saves first and returns True, No returns
    ''' True without saving. With no setup, no document or no changes it returns True without
    ''' asking.
    ''' </summary>
    Public Function ValidateLogicDiagramSaveStatus() As Boolean
        If _logicSetup Is Nothing OrElse _logicSetup.GraphDoc Is Nothing Then Return True
        If _logicSetup.GraphDoc.IsModified Then
            Dim msgTxt As String = MLString.ml_string(230, "There are changes made to the logic diagram that have not been saved into the current settings data.  Would you like to save the changes now?")
            Dim result As DialogResult = MessageBox.Show(msgTxt, MLString.ml_string(231, "Logic Diagram Changed"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                SaveToSettingsFile()
                Return True
            ElseIf result = DialogResult.No Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' ILogicEvents events. File-name arguments are empty strings when there is no valid PLC code;
    ''' loads, compiles, saves and test-mode actions raise them with the proxy's current file names.
    ''' </summary>
    Public Event BPIDataChanged(ByVal BPIData As BPICollection) Implements ILogicEvents.BPIDataChanged
    Public Event CalcListFileChanged(ByVal calcListFileName As String) Implements ILogicEvents.CalcListFileChanged
    Public Event NetListCalcFileChanged(ByVal netListFileName As String) Implements ILogicEvents.NetListCalcFileChanged
    Public Event NetListPLFileChanged(ByVal netListFileName As String) Implements ILogicEvents.NetListPLFileChanged
    Public Event PLCCodeFileChanged(ByVal plcCodeFileName As String) Implements ILogicEvents.PLCCodeFileChanged
    Public Event PLCDebugFileChanged(ByVal plcDebugFileName As String) Implements ILogicEvents.PLCDebugFileChanged
    Public Event PLCTextFileChanged(ByVal plcTextFileName As String) Implements ILogicEvents.PLCTextFileChanged
    Public Event PLCRawCodeFileChanged(ByVal plcRawCodeFileName As String) Implements ILogicEvents.PLCRawCodeFileChanged

    ''' <summary>
    ''' These handlers relay LogicSetup notifications to the matching designer methods; the tab-name
    ''' handler passes checkForChange True so a rename marks the diagram modified.
    ''' </summary>
    Private Sub _logicSetup_ChangeDisplayedView(ByVal newViewNumber As Integer) Handles _logicSetup.ChangeDisplayedView
        ActivateViewNumber(newViewNumber)
    End Sub

    Private Sub _logicSetup_CheckEditButtonsState(ByVal view As Northwoods.Go.GoView) Handles _logicSetup.CheckEditButtonsState
        EnableToolBarEditButtons(view)
    End Sub

    Private Sub _logicSetup_CheckToolBarButtonsState(ByVal view As Northwoods.Go.GoView) Handles _logicSetup.CheckToolBarButtonsState
        EnableToolBarEditButtons(view)
        UpdateToolBarUndoButtons(view)
    End Sub

    Private Sub _logicSetup_UpdateCounterTimerData(ByVal data As LogicCounterTimerData) Handles _logicSetup.UpdateCounterTimerData
        RaiseEvent UpdateCounterTimerUserData(data)
    End Sub

    Private Sub _logicSetup_UpdateLogicGraphStatus() Handles _logicSetup.UpdateLogicGraphStatus
        UpdateLogicDesignerState(False)
    End Sub

    Private Sub _logicSetup_UpdateLogicTabNamesEvent() Handles _logicSetup.UpdateLogicTabNamesEvent
        UpdateLogicTabNames(True)
    End Sub

    ''' <summary>
    ''' Both helpers marshal onto the tree's UI thread with Invoke when called from another thread;
    ''' Invoke waits for completion, so the clear finishes before any node is added.
    ''' </summary>
    Private Delegate Sub ClearOffPageInputsTreeDelegate()
    Private Sub ClearOffPageInputsTree()
        If uiLogicIO.InvokeRequired Then
            uiLogicIO.Invoke(New ClearOffPageInputsTreeDelegate(AddressOf ClearOffPageInputsTree))
        Else
            uiLogicIO.OffPageInputsTreeNode.Nodes.Clear()
        End If
    End Sub

    Private Delegate Sub AddOffPageInputDelegate(ByVal node As TreeNode)
    Private Sub AddOffPageInput(ByVal node As TreeNode)
        If uiLogicIO.InvokeRequired Then
            uiLogicIO.Invoke(New AddOffPageInputDelegate(AddressOf AddOffPageInput), New Object() {node})
        Else
            uiLogicIO.OffPageInputsTreeNode.Nodes.Add(node)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the off-page input branch from the tracker's names; skipped when the branch doesn't
    ''' exist or the tree is being disposed. One enabled status, read from the OFFPAGE variable, is
    ''' applied to every node.
    ''' </summary>
    Private Sub _logicSetup_UpdateOPInputTreeNode() Handles _logicSetup.UpdateOPInputTreeNode
        If uiLogicIO.OffPageInputsTreeNode IsNot Nothing Then
            If uiLogicIO.IsDisposing Then Return
            'Logic Input
            Dim inputEnableStatus As LogicHelpers.LogicElementEnabledStatusEnum
            inputEnableStatus = _logicSetup.DeviceLogicVariableList("OFFPAGE").EnabledStatus
            Dim newOPInputTreeNode As TreeNode
            Dim newNodeData As LogicIOTreeNodeData
            ClearOffPageInputsTree()
            Dim opInputNames As ArrayList = _logicSetup.GraphDoc.OffPageTracker.OffPageNames

            For Each name As String In opInputNames
                newOPInputTreeNode = New TreeNode
                newNodeData = New LogicIOTreeNodeData(name, MLString.ml_string(232, "Off-Page Input"), "OffPageInput", False)
                newOPInputTreeNode.Text = name
                ' Names with an InputCount of zero are coloured red.
                If _logicSetup.GraphDoc.OffPageTracker.Item(name).InputCount = 0 Then
                    newOPInputTreeNode.ForeColor = Color.Red
                End If
                newNodeData.EnabledStatus = inputEnableStatus
                newOPInputTreeNode.Tag = newNodeData
                ' Each disabled reason has its own image index (2, 3 or 4); any other status,
                ' including enabled, uses image 1.
                If inputEnableStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceSettings Then
                    newOPInputTreeNode.ImageIndex = 2
                    newOPInputTreeNode.SelectedImageIndex = 2
                ElseIf inputEnableStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                    newOPInputTreeNode.ImageIndex = 3
                    newOPInputTreeNode.SelectedImageIndex = 3
                ElseIf inputEnableStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Then
                    newOPInputTreeNode.ImageIndex = 4
                    newOPInputTreeNode.SelectedImageIndex = 4
                Else
                    newOPInputTreeNode.ImageIndex = 1
                    newOPInputTreeNode.SelectedImageIndex = 1
                End If
                AddOffPageInput(newOPInputTreeNode)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Closing a child view, from its own window or by unchecking its menu item, lands here: the
    ''' view is disposed, its field is set to Nothing so refresh code skips it, and the menu item is
    ''' unchecked so the next check creates a new instance.
    ''' </summary>
    Private Sub ChildView_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles _beanCounterView.Closed, _hardwareOutputView.Closed, _offPageTrackerView.Closed, _mpgCollectionView.Closed
        If TypeOf sender Is BeanCounterView Then
            _beanCounterView.Dispose()
            _beanCounterView = Nothing
            Me.uiBeanCounterView.Checked = False
        ElseIf TypeOf sender Is HardwareOutputViewer Then
            _hardwareOutputView.Dispose()
            _hardwareOutputView = Nothing
            Me.uiHardwareOutputView.Checked = False
        ElseIf TypeOf sender Is OffPageTrackerView Then
            _offPageTrackerView.Dispose()
            _offPageTrackerView = Nothing
            Me.uiOffPageTrackerView.Checked = False
        ElseIf TypeOf sender Is MultiPortGateCollectionView Then
            _mpgCollectionView.Dispose()
            _mpgCollectionView = Nothing
            Me.uiMPGCollectionView.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Docks the I/O tree and both palettes on the left with localized captions, then activates the
    ''' first content in the panel.
    ''' </summary>
    Private Sub LogicDesigner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.uiDockPanel.DocumentStyle = DocumentStyle.DockingSdi
        uiLogicIO.Text = MLString.ml_string(233, "I/O")
        uiLogicIO.TabText = MLString.ml_string(233, "I/O")
        uiLogicIO.ToolTipText = MLString.ml_string(234, "Logic I/O Palette")
        uiLogicIO.Show(uiDockPanel, DockState.DockLeft)

        uiLogicComponents.Text = MLString.ml_string(235, "Components")
        uiLogicComponents.TabText = MLString.ml_string(235, "Components")
        uiLogicComponents.ToolTipText = MLString.ml_string(236, "Logic Components")
        uiLogicComponents.Show(uiDockPanel, DockState.DockLeft)

        uiLogicElements.Text = MLString.ml_string(237, "Elements")
        uiLogicElements.TabText = MLString.ml_string(237, "Elements")
        uiLogicElements.ToolTipText = MLString.ml_string(238, "Logic Function Elements")
        uiLogicElements.Show(uiDockPanel, DockState.DockLeft)

        uiDockPanel.Contents(0).DockHandler.Activate()
        ' Updating BPIs from device file data stays disabled until uiLoadDeviceFileData reads a
        ' device file without an exception.
        uiUpdateBPIDeviceFileData.Enabled = False

    End Sub

    ''' <summary>
    ''' Runs only after Initialize. Every layer view is deactivated first; then, if the new active
    ''' document is a LogicLayerView, it is activated, the element palette switches to its
    ''' ViewIDNumber, the bean counter view shows the now active layer, and the toolbar follows the
    ''' new Go view. A test viewer becoming active activates no layer.
    ''' </summary>
    Protected Sub uiDockPanel_ActiveDocumentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDockPanel.ActiveDocumentChanged
        If _isInitialized AndAlso Me.uiDockPanel.ActiveDocument IsNot Nothing Then
            Dim oldView As LogicLayerView
            Dim contents As DockContentCollection = Me.uiDockPanel.Contents
            Dim content As DockContent
            For Each content In contents
                If TypeOf content Is LogicLayerView Then
                    oldView = CType(content, LogicLayerView)
                    oldView.ViewDeActivated()
                End If
            Next
            Dim newView As LogicLayerView
            If TypeOf Me.uiDockPanel.ActiveDocument Is LogicLayerView Then
                newView = CType(Me.uiDockPanel.ActiveDocument, LogicLayerView)
                newView.ViewActivated()
                If _isInitialized Then
                    uiLogicElements.ActivatePaletteLayer(newView.ViewIDNumber)
                    If _beanCounterView IsNot Nothing Then _beanCounterView.UpdateView(_logicSetup.GraphDoc.BeanCounter, _logicSetup.LogicLayerMarkers.ActiveLayerName)
                    Me.EnableToolBarEditButtons(newView.uiLogicGraphView)
                    Me.UpdateToolBarUndoButtons(newView.uiLogicGraphView)
                End If

            End If


        End If
    End Sub

    ''' <summary>
    ''' Pressing a status bar item with Shift and Ctrl held and both left and right mouse buttons
    ''' down starts a drag of the string Test; dropping it on the top bar dock control turns on the
    ''' test tools.
    ''' </summary>
    Private Sub uiMainStatus_ItemPress(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiMainStatus.ItemPress

        barDockControlTop.AllowDrop = True
        If ((Control.ModifierKeys = (Keys.Shift Or Keys.Control)) AndAlso (Control.MouseButtons = (MouseButtons.Left Or MouseButtons.Right))) Then
            Me.DoDragDrop("Test", DragDropEffects.Copy)
        End If
    End Sub

    Private Sub barDockControlTop_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles barDockControlTop.DragDrop
        ' In WinForms KeyState, 4 is Shift and 8 is Ctrl, so 12 tests that both keys are held.
        If ((e.KeyState And 12) = 12) Then
            'We have the left and right mouse buttons pushed down, so activate the Test Mode toolbar
            uiTestModeToolBar.Visible = True
            ' Unhides the PLC code viewer made by AddPLCCodeLayer, re-raises the code file events
            ' with the proxy's current names, and switches test mode off on every refreshable
            ' object.
            _plcCodeTestLayer.IsHidden = False
            RaiseEvent PLCCodeFileChanged(_logicLibraryProxy.PLCCodeFileName)
            RaiseEvent PLCRawCodeFileChanged(_logicLibraryProxy.PLCRawCodeFileName)
            UpdateTestMode(False)

        End If
    End Sub

    Private Sub barDockControlTop_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles barDockControlTop.DragEnter
        ' 14 adds bit 2, the right mouse button, to the Shift and Ctrl bits; unless all three are
        ' set, Effect stays at its default and the drop is not accepted.
        If ((e.KeyState And 14) = 14) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub uiSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSave.ItemClick
        SaveToSettingsFile()
    End Sub

    ''' <summary>
    ''' Previews printing of the active layer view only; an active document whose Tag lacks
    ''' LogicView, such as a test viewer, is ignored.
    ''' </summary>
    Private Sub uiPrint_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiPrint.ItemClick

        If PrinterSettings.InstalledPrinters.Count = 0 Then
            MessageBox.Show(MLString.ml_string(247, "There is no default printer installed."), MLString.ml_string(248, "Printing Error"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf CType(uiDockPanel.ActiveDocument, DockContent).Tag.ToString().IndexOf("LogicView") = -1 Then
            Exit Sub
        Else
            ' The modified flag and undo recording are saved and recording is switched off for the
            ' preview; Finally restores both, so previewing leaves the save state and undo history
            ' as they were, even if the preview throws.
            Dim isModified As Boolean = _logicSetup.GraphDoc.IsModified
            Dim skipsUndoManager As Boolean = _logicSetup.GraphDoc.SkipsUndoManager
            _logicSetup.GraphDoc.SkipsUndoManager = True
            Try
                Using printPreview As New LogicPrintPreview()
                    printPreview.ShowPreview(GetCurrentGoView.Document, _logicSetup)
                End Using
            Catch ex As Exception
                MessageBox.Show(ex.Message, MLString.ml_string(248, "Printing Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                _logicSetup.GraphDoc.SkipsUndoManager = skipsUndoManager
                _logicSetup.GraphDoc.IsModified = isModified
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Cut, copy, paste, undo and redo act on the active layer view's Go view and do nothing while
    ''' another kind of document is active.
    ''' </summary>
    Private Sub uiEditCut_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiEditCut.ItemClick
        Dim view As Northwoods.Go.GoView = GetCurrentGoView()
        If view IsNot Nothing Then
            view.EditCut()
        End If
    End Sub

    Private Sub uiEditCopy_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiEditCopy.ItemClick
        Dim view As Northwoods.Go.GoView = GetCurrentGoView()
        If view IsNot Nothing Then
            view.EditCopy()
        End If
    End Sub

    Private Sub uiEditPaste_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiEditPaste.ItemClick
        Dim view As Northwoods.Go.GoView = GetCurrentGoView()
        If view IsNot Nothing Then
            view.EditPaste()
        End If
    End Sub

    Private Sub uiUndo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiUndo.ItemClick
        Dim view As Northwoods.Go.GoView = GetCurrentGoView()
        If view IsNot Nothing Then view.Undo()
    End Sub

    Private Sub uiRedo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiRedo.ItemClick
        Dim view As Northwoods.Go.GoView = GetCurrentGoView()
        If view IsNot Nothing Then
            view.Redo()
        End If
    End Sub

    ''' <summary>
    ''' Replaces GraphDoc with a blank document and resets user layer names; setup is called with
    ''' isModifiedState True, so the cleared diagram shows as unsaved.
    ''' </summary>
    Private Sub uiClear_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiClear.ItemClick
        Dim msgTxt As String = MLString.ml_string(407, "Are you sure you want to clear the current logic diagram?")
        Dim result As DialogResult = MessageBox.Show(msgTxt, MLString.ml_string(400, "Clear Logic Diagram"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            _logicSetup.GraphDoc = XMLLogicFileRoutines.CreateBlankDocument(_logicSetup)
            _logicSetup.LogicLayerMarkers.ClearUserLogicLayerNames()
            SetupDiagramInLogicDesigner(False, True)
        End If
    End Sub

    ''' <summary>
    ''' The chosen path goes into the MRU list before the open is attempted, so a file that then
    ''' fails to open is still recorded.
    ''' </summary>
    Private Sub uiOpenLogicLibraryFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOpenLogicLibraryFile.ItemClick
        Dim fileName As String = String.Empty
        Using openDialog As OpenFileDialog = New OpenFileDialog()
            openDialog.Filter = DataFile.LOGICLIBRARY_FILE_OPENFILTER
            openDialog.FilterIndex = 1
            openDialog.Title = String.Format(MLString.ml_string(239, "Open {0} Logic Library File..."), "IXSATROPlus")
            openDialog.CheckFileExists = True
            With openDialog
                .InitialDirectory = _logicSetup.GetLastMRUPath()
                Dim result As DialogResult = .ShowDialog
                If result = DialogResult.Cancel Then
                    Exit Sub
                Else
                    fileName = .FileName
                End If
            End With
        End Using
        _logicSetup.UpdateDeviceMRU(fileName)
        OpenLogicLibraryFile(fileName)
    End Sub

    ''' <summary>
    ''' SaveToLogicDataFile fills the settings data through the proxy and raises the PLC events
    ''' before the Save dialog opens, so that step has already run if the user then cancels.
    ''' </summary>
    Private Sub uiSaveLogicLibraryFile_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveLogicLibraryFile.ItemClick

        Dim logicSettingsFileData As New SettingsFileData
        logicSettingsFileData.SettingsFileInfo.DeviceName = _logicSetup.DeviceName

        SaveToLogicDataFile(logicSettingsFileData)

        'Retrieve the settings in each logic object
        Dim settingsArray As List(Of LogicLibraryUserSetting) = New List(Of LogicLibraryUserSetting)
        ' Each IGoObjectRefresh object appends its user-changeable settings, and
        ' UpdateLogicLibrarySettings then receives the whole list.
        For Each go As Northwoods.Go.GoObject In _logicSetup.GraphDoc
            If TypeOf go Is IGoObjectRefresh Then
                Dim goRefresh As IGoObjectRefresh = CType(go, IGoObjectRefresh)
                goRefresh.GetUserChangeableSettings(settingsArray, _logicSetup.LogicDescriptions)
            End If
        Next

        _logicSetup.LogicRoutines.UpdateLogicLibrarySettings(settingsArray)

        ' Only the first value per SettingName is stored: settings X=1 then X=2 give X=1.
        For Each setting As LogicLibraryUserSetting In settingsArray
            With logicSettingsFileData.Settings
                If Not .ContainsKey(setting.SettingName) Then
                    .Add(setting.SettingName, setting.SettingValue)
                End If
            End With
        Next

        Dim fileName As String
        Using saveDialog As New SaveFileDialog
            With saveDialog
                .Filter = DataFile.LOGICLIBRARY_FILE_SAVEFILTER
                .FilterIndex = 1
                .Title = String.Format(MLString.ml_string(242, "Save {0} Logic Library File As..."), "IXSATROPlus")
                .InitialDirectory = _logicSetup.GetLastMRUPath()
                Dim result As DialogResult = saveDialog.ShowDialog
                If result = DialogResult.Cancel Then
                    Exit Sub
                End If

                ' The comparison ignores case. Any other extension gets ".bslx" appended, so
                ' "logic.txt" becomes "logic.txt.bslx".
                If Not String.Equals(Path.GetExtension(saveDialog.FileName), ".bslx", StringComparison.OrdinalIgnoreCase) Then
                    fileName = String.Format("{0}.bslx", saveDialog.FileName)
                Else
                    fileName = saveDialog.FileName
                End If
            End With
        End Using

        ' The MRU list and the save file info both get the name after the .bslx rule above.
        _logicSetup.UpdateDeviceMRU(fileName)
        logicSettingsFileData.SettingsFileInfo.SetupSaveFile(fileName, False)

        Dim libraryFile As New DataFile
        ' Saved with the setup's LogicLibraryFileVersion; success and failure are each reported in
        ' a message box.
        Dim saveSuccessful As Boolean = libraryFile.SaveDataFile(logicSettingsFileData, _logicSetup.LogicLibraryFileVersion, DataFileInfo.DataFileDataType.LogicLibrary)

        If saveSuccessful Then
            Dim msg As String = String.Format(MLString.ml_string(601, "The Logic Library file '{0}' was saved successfully."), fileName)
            MessageBox.Show(msg, MLString.ml_string(244, "Logic Library File Saved"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim msg As String = MLString.ml_string(245, "There was an error saving the Logic Library file.  Please try again.")
            MessageBox.Show(msg, MLString.ml_string(246, "Logic Library File Save Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Opens the setup's own logic library file; an empty name does nothing.
    ''' </summary>
    Private Sub uiViewLogicLibraryFiles_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiViewLogicLibraryFiles.ItemClick
        Dim libraryFileName As String = _logicSetup.GetLogicLibraryFileName
        If libraryFileName <> String.Empty Then
            OpenLogicLibraryFile(libraryFileName)
        End If
    End Sub

    ''' <summary>
    ''' Error and mismatch paths return without changing the diagram. NoError and
    ''' DeviceFamilyMismatch failures show no message here. An OldIXSATRO status continues like a
    ''' current file.
    ''' </summary>
    Private Sub OpenLogicLibraryFile(ByVal fileName As String)
        Try
            Dim libraryFile As New DataFile

            If Not libraryFile.OpenDataFile(fileName, DataFileInfo.DataFileDataType.LogicLibrary, _logicSetup.DeviceName) Then
                If libraryFile.ErrorType <> DataFile.DataFileErrorType.NoError AndAlso libraryFile.ErrorType <> DataFile.DataFileErrorType.DeviceFamilyMismatch Then
                    MessageBox.Show(libraryFile.ErrorMessage, MLString.ml_string(240, "File Open Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            Else
                ' The version check gets the library file version, database path and routines from
                ' the setup; NewIXSATRO shows its own message and stops, and Error shows the
                ' file's ErrorMessage.
                Dim versionStatus As DataFile.DataFileStatus = libraryFile.CheckLogicLibraryFileVersion(_logicSetup.LogicLibraryFileVersion, _logicSetup.DatabasePathandName, _logicSetup.LogicRoutines)
                If versionStatus = DataFile.DataFileStatus.NewIXSATRO Then
                    DataFile.NewIXSATROMessage(libraryFile.SettingsFileData.SettingsFileInfo.SettingsFileName, "IXSATROPlus", _logicSetup.DeviceName)
                    Exit Sub
                ElseIf versionStatus = DataFile.DataFileStatus.Error Then
                    MessageBox.Show(libraryFile.ErrorMessage, MLString.ml_string(241, "Unable to open logic library file."), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                ElseIf versionStatus = DataFile.DataFileStatus.OldIXSATRO Then

                End If

                'Unzip the data and save it in a temporary file.
                fileName = System.IO.Path.GetTempFileName()
                ' The diagram is stored compressed in LogicPicFile of the first logic data entry;
                ' it is decompressed into a new temp file so the proxy can load it by path.
                Dim unzippedData As Byte() = ZipTools.DecompressByteArray(libraryFile.SettingsFileData.LogicData(0).LogicPicFile)
                ZipTools.WriteByteArrayToFile(fileName, unzippedData)

                'Open the file and set the device info using the values stored in the file.
                If _logicLibraryProxy.LoadFile(fileName, True, False) Then
                    ' Stored settings are applied only when the load succeeded; the counter/timer
                    ' event and the diagram setup below run either way, and the setup marks the
                    ' diagram modified.
                    _logicSetup.LogicRoutines.SaveLogicLibrarySettings(libraryFile.SettingsFileData.Settings)
                End If
                RaiseEvent UpdateCounterTimerUserData(_logicSetup.GraphDoc.BeanCounter.LogicCounterTimerData)

                _logicLibraryProxy.UpdateUserDescriptions()

                SetupDiagramInLogicDesigner(False, True)


            End If
        Catch ex As Exception
            ' Any exception from opening, checking, decompressing or loading is shown as a file
            ' open error instead of leaving the click handler.
            MessageBox.Show(ex.Message, MLString.ml_string(240, "File Open Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub uiProtectUnProtectLogic_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiProtectUnProtectLogic.ItemClick

        ' When the document is protected and its stored password equals the one
        ' GenerateDocumentPassword builds from an empty string and the document name, protection
        ' is dropped without a dialog; otherwise the dialog sets or removes a password depending
        ' on the current protection.
        If (_logicSetup.GraphDoc.LogicDocumentProtected AndAlso _logicSetup.GraphDoc.LogicDocumentPassword = LogicDocumentPassword.GenerateDocumentPassword("", _logicSetup.GraphDoc.Name)) Then
            'Remove the password without asking because this password is used to show the lock symbol only, not to protect the logic from outside users.
            _logicSetup.GraphDoc.LogicDocumentPassword = String.Empty
            _logicSetup.GraphDoc.LogicDocumentProtected = False
        Else
            Dim password As LogicDocumentPassword
            If _logicSetup.GraphDoc.LogicDocumentProtected Then
                password = New LogicDocumentPassword(LogicDocumentPassword.PasswordMode.RemovePassword, _logicSetup.GraphDoc)
            Else
                password = New LogicDocumentPassword(LogicDocumentPassword.PasswordMode.SetPassword, _logicSetup.GraphDoc)
            End If
            ' The dialog is modal, so it is disposed only after the user closes it.
            password.ShowDialog()
            password.Dispose()
            password = Nothing
        End If
        'Update the state of the toolbar button.
        UpdateToolBarButtonsState()

        'The toolbar menu may be updated
        SetupProtectUnprotectMenuState()

    End Sub

    ''' <summary>
    ''' Toggles the lock-marker flag, asks every ILogicLockObject to update its marker, and sets the
    ''' caption to offer the opposite action.
    ''' </summary>
    Private Sub uiShowHideLockStatus_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiShowHideLockStatus.ItemClick
        _logicSetup.GraphDoc.LogicDocumentShowLockStatus = Not _logicSetup.GraphDoc.LogicDocumentShowLockStatus
        For Each go As Northwoods.Go.GoObject In _logicSetup.GraphDoc
            If TypeOf go Is ILogicLockObject Then
                Dim goLock As ILogicLockObject = CType(go, ILogicLockObject)
                goLock.UpdateLockMarkerState()
            End If
        Next
        If _logicSetup.GraphDoc.LogicDocumentShowLockStatus Then
            uiShowHideLockStatus.Caption = MLString.ml_string(457, "Hide Lock Status")
        Else
            uiShowHideLockStatus.Caption = MLString.ml_string(449, "Show Lock Status")
        End If

    End Sub

    ''' <summary>
    ''' Exports the diagram through XMLLogicFileRoutines.Store, passing the current TestMode; on
    ''' error a message is shown and nothing else changes.
    ''' </summary>
    Private Sub uiSaveTestXML_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveTestXML.ItemClick
        ' export the Branchgraph to an xml format
        Using saveFileDialog1 As System.Windows.Forms.SaveFileDialog = New SaveFileDialog
            saveFileDialog1.Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"
            saveFileDialog1.FilterIndex = 1
            saveFileDialog1.Title = "Save BESTlogic to XML file."
            With saveFileDialog1
                If .ShowDialog = DialogResult.OK Then
                    Try
                        Dim m_fileRoutines As New XMLLogicFileRoutines(_logicSetup)
                        m_fileRoutines.Store(.FileName, _logicSetup.TestMode)
                    Catch ex As Exception
                        MessageBox.Show(Me, ex.Message, "Error saving graph as a file")
                        Exit Sub
                    End Try
                End If
            End With
        End Using

    End Sub

    Private Sub uiOpenTestXML_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOpenTestXML.ItemClick

        Using openDialog As OpenFileDialog = New OpenFileDialog()

            openDialog.Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*"
            openDialog.FilterIndex = 1
            openDialog.Title = "Open BESTlogic XML File."

            With openDialog

                Dim result As DialogResult = .ShowDialog

                If result = DialogResult.OK Then
                    ' Setup runs after the load whatever LoadFile returns, and marks the diagram
                    ' modified.
                    _logicLibraryProxy.LoadFile(.FileName, True, False)
                    SetupDiagramInLogicDesigner(False, True)
                End If

            End With
        End Using
    End Sub

    ''' <summary>
    ''' The toggle's Down state becomes TestMode. Entering test mode adds the data viewers and
    ''' raises the calc list and BPI events; leaving removes the viewers. Each refreshable object
    ''' then gets RefreshTestInfo(False) in test mode and RefreshTestInfo(True) otherwise, and the
    ''' views are invalidated to repaint.
    ''' </summary>
    Private Sub uiTestMode_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiTestMode.ItemClick
        _logicSetup.TestMode = uiTestMode.Down

        If _logicSetup.TestMode Then
            AddTestLayers()

            RaiseEvent CalcListFileChanged(_logicLibraryProxy.CalcListFileName)
            RaiseEvent BPIDataChanged(_logicSetup.DigitalPointsData)
        Else
            RemoveTestLayers()
        End If
        For Each go As Northwoods.Go.GoObject In _logicSetup.GraphDoc
            If TypeOf go Is IGoObjectRefresh Then
                Dim goRefresh As IGoObjectRefresh = CType(go, IGoObjectRefresh)
                If _logicSetup.TestMode Then
                    goRefresh.RefreshTestInfo(False)
                Else
                    goRefresh.RefreshTestInfo(True)
                End If
            End If
        Next
        _logicSetup.GraphDoc.InvalidateViews()

    End Sub

    ''' <summary>
    ''' Checking creates, shows and fills a new view; unchecking closes it, and ChildView_Closed
    ''' then disposes it and clears the field. The three handlers below follow the same pattern.
    ''' </summary>
    Private Sub uiBeanCounterView_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiBeanCounterView.ItemClick
        If uiBeanCounterView.Checked Then
            _beanCounterView = New BeanCounterView
            _beanCounterView.Show()
            _beanCounterView.UpdateView(_logicSetup.GraphDoc.BeanCounter, _logicSetup.LogicLayerMarkers.ActiveLayerName)
        Else
            _beanCounterView.Close()
        End If
    End Sub

    Private Sub uiHardwareOutputView_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiHardwareOutputView.ItemClick
        If uiHardwareOutputView.Checked Then
            _hardwareOutputView = New HardwareOutputViewer
            _hardwareOutputView.Show()
            _hardwareOutputView.UpdateView(_logicSetup.GraphDoc.HardwareOutputs)
        Else
            _hardwareOutputView.Close()
        End If
    End Sub

    Private Sub uiMPGCollectionView_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiMPGCollectionView.ItemClick
        If uiMPGCollectionView.Checked Then
            _mpgCollectionView = New MultiPortGateCollectionView
            _mpgCollectionView.Show()
            _mpgCollectionView.UpdateView(_logicSetup.GraphDoc.BeanCounter.MPGInputConnections)
        Else
            _mpgCollectionView.Close()
        End If
    End Sub

    Private Sub uiOffPageTrackerView_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOffPageTrackerView.ItemClick
        If uiOffPageTrackerView.Checked Then
            _offPageTrackerView = New OffPageTrackerView
            _offPageTrackerView.Show()
            _offPageTrackerView.UpdateView(_logicSetup.GraphDoc.OffPageTracker)
        Else
            _offPageTrackerView.Close()
        End If
    End Sub

    ''' <summary>
    ''' The BPI item compiles in Normal mode and the Part ID item in Debug mode; CompileLogic then
    ''' announces the output files.
    ''' </summary>
    Private Sub uiCompileLogicBPI_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCompileLogicBPI.ItemClick
        CompileLogic(ILogicCompiler.CompilerModes.Normal)
    End Sub

    Private Sub uiCompileLogicPartID_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCompileLogicPartID.ItemClick
        CompileLogic(ILogicCompiler.CompilerModes.Debug)
    End Sub

    ''' <summary>
    ''' Rebuilds BPI data from the device file and the database; only a read without an exception
    ''' enables the update-from-device-file button. On any exception the data is cleared and
    ''' reloaded from the database alone, and BPIDataChanged is raised in both cases.
    ''' </summary>
    Private Sub uiLoadDeviceFileData_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiLoadDeviceFileData.ItemClick
        _logicSetup.DigitalPointsData.Clear()
        Try
            _logicSetup.DigitalPointsData.ReadDataFromDeviceFile(_logicSetup.DeviceName, _logicSetup.DeviceType)
            _logicSetup.DigitalPointsData.ReadDataFromDatabase(_logicSetup.DatabasePathandName)
            _logicSetup.DigitalPointsData.CleanUpBPIData()
            uiUpdateBPIDeviceFileData.Enabled = True
        Catch ex As Exception
            _logicSetup.DigitalPointsData.Clear()
            _logicSetup.DigitalPointsData.ReadDataFromDatabase(_logicSetup.DatabasePathandName)
        End Try

        RaiseEvent BPIDataChanged(_logicSetup.DigitalPointsData)

    End Sub

    ''' <summary>
    ''' Both BPI update items run UpdateBPIs, choosing database indices (True) or device file
    ''' indices (False), and do nothing without BPI data.
    ''' </summary>
    Private Sub uiUpdateBPIDatabaseData_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiUpdateBPIDatabaseData.ItemClick
        If _logicSetup.DigitalPointsData IsNot Nothing Then
            UpdateBPIs(True)
        End If
    End Sub

    Private Sub uiUpdateBPIXMLData_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiUpdateBPIDeviceFileData.ItemClick
        If _logicSetup.DigitalPointsData IsNot Nothing Then
            UpdateBPIs(False)
        End If
    End Sub

    ''' <summary>
    ''' Writes GraphDoc to test.graph in the current working directory with BinaryFormatter, then
    ''' reads it back as a GoDocument; exceptions from either step are not caught in this handler.
    ''' </summary>
    Private Sub uiTestSerialize_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiTestSerialize.ItemClick
        Using fs As FileStream = File.Open("test.graph", FileMode.Create)

            ' Construct a BinaryFormatter and use it to serialize the data to the stream.
            Dim formatter As New BinaryFormatter
            formatter.Serialize(fs, _logicSetup.GraphDoc)
        End Using

        Using fs As FileStream = File.Open("test.graph", FileMode.Open)
            Dim formatter As New BinaryFormatter
            Dim doc As Northwoods.Go.GoDocument = CType(formatter.Deserialize(fs), Northwoods.Go.GoDocument)
        End Using


    End Sub

    ''' <summary>
    ''' The PLC code viewer is docked as a document and hidden at once; it stays hidden until the
    ''' drag-and-drop gesture shows it.
    ''' </summary>
    Private Sub AddPLCCodeLayer()
        Dim plcCodeLayerForm As New LogicDataFileViewer(LogicDataFileViewer.FormMode.PLCCode, Me)

        Me.uiDockPanel.SuspendLayout()

        plcCodeLayerForm.Show(uiDockPanel, DockState.Document)
        plcCodeLayerForm.IsHidden = True

        _plcCodeTestLayer = plcCodeLayerForm
        Me.uiDockPanel.ResumeLayout()
    End Sub

    Private Sub AddTestLayers()
        Dim savedDockContent As IDockContent = uiDockPanel.ActiveDocument
        Dim I As Integer = 0
        Dim tempLogicDataFileViewer As LogicDataFileViewer = Nothing
        Dim stopLoop As Boolean
        Dim parent As ILogicEvents = Me
        Me.uiDockPanel.SuspendLayout()
        Do
            Select Case I
                Case 0
                    tempLogicDataFileViewer = New LogicDataFileViewer(LogicDataFileViewer.FormMode.BPIData, parent)

                Case 1
                    tempLogicDataFileViewer = New LogicDataFileViewer(LogicDataFileViewer.FormMode.DeviceFileData, parent)

                Case 2
                    tempLogicDataFileViewer = New LogicDataFileViewer(LogicDataFileViewer.FormMode.PLCDecoded, parent)
                    RaiseEvent BPIDataChanged(_logicSetup.DigitalPointsData)
                    RaiseEvent PLCCodeFileChanged(_logicLibraryProxy.PLCCodeFileName)

                Case 3
                    tempLogicDataFileViewer = New LogicDataFileViewer(LogicDataFileViewer.FormMode.PLCRaw, parent)
                    RaiseEvent PLCRawCodeFileChanged(_logicLibraryProxy.PLCRawCodeFileName)

                Case Else
                    stopLoop = True
            End Select
            If Not stopLoop Then

                tempLogicDataFileViewer.Show(uiDockPanel, DockState.Document)
            End If
            I += 1
        Loop While stopLoop = False
        ' Reactivates the document that was active before the viewers were shown, so the user
        ' stays on the same view; an active document is needed on entry.
        savedDockContent.DockHandler.Activate()
        Me.uiDockPanel.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Compiles in the given mode, then announces the calc list, PLC code and raw PLC code file
    ''' names.
    ''' </summary>
    Private Sub CompileLogic(ByVal compileMode As ILogicCompiler.CompilerModes)
        _logicLibraryProxy.Compile(compileMode)
        RaiseEvent CalcListFileChanged(_logicLibraryProxy.CalcListFileName)
        RaiseEvent PLCCodeFileChanged(_logicLibraryProxy.PLCCodeFileName)
        RaiseEvent PLCRawCodeFileChanged(_logicLibraryProxy.PLCRawCodeFileName)
    End Sub

    ''' <summary>
    ''' Save follows the modified flag. Cut, copy and paste are updated only when the view has a
    ''' selection object, and exceptions from the Can* checks are logged rather than rethrown. Past
    ''' the null check, the LEDs are always refreshed.
    ''' </summary>
    Private Sub EnableToolBarEditButtons(ByVal view As Northwoods.Go.GoView)

        If view Is Nothing OrElse view.Document Is Nothing Then
            Exit Sub
        End If

        uiSave.Enabled = _logicSetup.GraphDoc.IsModified

        If view.Selection IsNot Nothing Then
            Try
                ' Enable or disable the Cut, Copy and Paste buttons.
                uiEditCut.Enabled = view.CanEditCut()
                uiEditCopy.Enabled = view.CanEditCopy()

                ' If there aren't any parts on the Clipboard, don't let the user Paste.
                uiEditPaste.Enabled = view.CanEditPaste()
            Catch ex As Exception
                EventUtils.AddExceptionToEventLog(ex, True)
            End Try
        End If
        UpdateStatusBarLEDs()
    End Sub

    ''' <summary>
    ''' Detaches and reattaches the same undo manager instance before flagging the document
    ''' modified; used for PLC code mismatches and tab renames.
    ''' </summary>
    Private Sub SetDocumentModifiedTrue()
        Dim undoManage As Northwoods.Go.GoUndoManager = _logicSetup.GraphDoc.UndoManager
        _logicSetup.GraphDoc.UndoManager = Nothing
        _logicSetup.GraphDoc.UndoManager = undoManage
        _logicSetup.GraphDoc.IsModified = True
    End Sub

    ''' <summary>
    ''' Exits without touching the buttons when there is no document or selection, so they keep
    ''' their prior state. Hints name the next action, for example Undo followed by the manager's
    ''' UndoPresentationName.
    ''' </summary>
    Private Sub UpdateToolBarUndoButtons(ByVal view As Northwoods.Go.GoView)

        If view Is Nothing OrElse view.Document Is Nothing OrElse view.Selection Is Nothing Then
            Exit Sub
        End If

        ' Update the UI based on whether there are or aren't any Undos/Redos.
        Dim doc As Northwoods.Go.GoDocument = view.Document
        uiUndo.Enabled = view.CanUndo()
        If uiUndo.Enabled Then
            uiUndo.Hint = String.Format(MLString.ml_string(249, "Undo {0}"), doc.UndoManager.UndoPresentationName)
        Else
            uiUndo.Hint = MLString.ml_string(114, "Undo")
        End If
        uiRedo.Enabled = view.CanRedo()
        If uiRedo.Enabled Then
            uiRedo.Hint = String.Format(MLString.ml_string(251, "Redo {0}"), doc.UndoManager.RedoPresentationName)
        Else
            uiRedo.Hint = MLString.ml_string(115, "Redo")
        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing for any active document that isn't a LogicLayerView, which turns the edit
    ''' handlers into no-ops on test viewers.
    ''' </summary>
    Private Function GetCurrentGoView() As Northwoods.Go.GoView

        Dim activeContent As IDockContent = uiDockPanel.ActiveDocument

        If TypeOf activeContent Is LogicLayerView Then
            Return CType(activeContent, LogicLayerView).uiLogicGraphView
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Components are created by name in ComponentOrder sequence, so the palette shows them in that
    ''' order, and Disabled ones are skipped. Activator.CreateInstance with a Nothing assembly name
    ''' looks the type up in the executing assembly; an instance that isn't a GoObject makes the
    ''' cast throw.
    ''' </summary>
    Private Sub InitLogicComponents()
        Dim namespaceName As String = "Basler.IXSATRO.LogicLibrary.LogicComponents."

        For I As Integer = 0 To _logicSetup.LogicComponents.ComponentOrder.Count - 1
            Dim key As String = _logicSetup.LogicComponents.ComponentOrder(I)
            Dim logicComponent As BLC.ComponentCollection.ComponentItem = _logicSetup.LogicComponents(key)
            If logicComponent.EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled Then
                ' Only the class name varies: a ClassName of X becomes
                ' Basler.IXSATRO.LogicLibrary.LogicComponents.X.
                Dim className As String = String.Format("{0}{1}", namespaceName, logicComponent.ClassName)

                Dim newObjRef As System.Runtime.Remoting.ObjectHandle = System.Activator.CreateInstance(Nothing, className)
                Dim obj As Object = newObjRef.Unwrap
                Dim goObj As Northwoods.Go.GoObject = CType(obj, Northwoods.Go.GoObject)
                uiLogicComponents.uiGoPalette.Document.Add(goObj)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Creates one LogicLayerView per node layer in LogicLayersSorted order; links layers get no
    ''' view. layerIndex grows only for views that are created, matching the LogicView{n} tags that
    ''' ActivateViewNumber searches.
    ''' </summary>
    Private Sub InitLogicLayerViews()
        Dim plcOPLayerForm As LogicLayerView = Nothing
        Dim rtcOPLayerForm As LogicLayerView = Nothing
        Dim lcrOPLayerForm As LogicLayerView = Nothing
        Dim iec61850OPLayerForm As LogicLayerView = Nothing
        Dim tempLayerView As LogicLayerView
        Dim layerIndex As Integer = 0

        Dim tempLayerInfo As BaslerMarkers.LayerMarker
        Dim layers As List(Of BaslerMarkers.LayerMarker) = _logicSetup.LogicLayerMarkers.LogicLayersSorted

        For Each tempLayerInfo In layers
            If tempLayerInfo.IsLinksLayer Then Continue For
            tempLayerView = New LogicLayerView(_logicSetup)
            With tempLayerView
                .Initialize()
                .Text = tempLayerInfo.DisplayName
                .TabText = tempLayerInfo.DisplayName
                .Tag = String.Format("LogicView{0}", layerIndex)
                .Name = tempLayerInfo.Name
                .HasUserChangeableName = tempLayerInfo.HasUserChangeableName
                .ToolTipText = tempLayerInfo.Description
                ' The node layer identifier comes from LayerNumber and its links layer from
                ' LayerNumber + 1, so layer 6 pairs with layer 7.
                .NodeLayerIdentifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(tempLayerInfo.LayerNumber)
                .LinksLayerIdentifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier(tempLayerInfo.LayerNumber + 1)
                .ViewIDNumber = tempLayerInfo.ViewIDNumber
                .ViewDisplayOrderID = tempLayerInfo.ViewDisplayOrderID

                .Show(uiDockPanel, DockState.Document)
            End With

            ' The four output layers matched by name are made read-only in their views: no copy,
            ' delete, drag-out, drop, insert or link. Their views go to SetLogicViewProperties,
            ' and a layer that isn't present passes Nothing.
            If tempLayerInfo.Name = "Physical Outputs" Then
                plcOPLayerForm = tempLayerView
                With tempLayerView.uiLogicGraphView
                    .AllowCopy = False
                    .AllowDelete = False
                    .AllowDragOut = False
                    .AllowDrop = False
                    .AllowInsert = False
                    .AllowLink = False
                End With
            End If

            If tempLayerInfo.Name = "Remote Outputs" Then
                rtcOPLayerForm = tempLayerView
                With tempLayerView.uiLogicGraphView
                    .AllowCopy = False
                    .AllowDelete = False
                    .AllowDragOut = False
                    .AllowDrop = False
                    .AllowInsert = False
                    .AllowLink = False
                End With
            End If

            If tempLayerInfo.Name = "LCR Outputs" Then
                lcrOPLayerForm = tempLayerView
                With tempLayerView.uiLogicGraphView
                    .AllowCopy = False
                    .AllowDelete = False
                    .AllowDragOut = False
                    .AllowDrop = False
                    .AllowInsert = False
                    .AllowLink = False
                End With
            End If

            If tempLayerInfo.Name = "61850 Outputs" Then
                iec61850OPLayerForm = tempLayerView
                With tempLayerView.uiLogicGraphView
                    .AllowCopy = False
                    .AllowDelete = False
                    .AllowDragOut = False
                    .AllowDrop = False
                    .AllowInsert = False
                    .AllowLink = False
                End With
            End If

            layerIndex += 1
        Next

        _logicSetup.SetLogicViewProperties(plcOPLayerForm, rtcOPLayerForm, lcrOPLayerForm, iec61850OPLayerForm)

    End Sub

    ''' <summary>
    ''' Shared by every load path. A PLC code version mismatch forces the modified flag on, and a
    ''' new BaslerGoUndoManager replaces the old one, so undo can't reach edits made before the
    ''' load. Tab names are refreshed without marking changes, and the active layer view is
    ''' reactivated with the toolbar following it. The partial compile then runs before the state
    ''' refresh reads the bean counter and tracker.
    ''' </summary>
    Private Sub SetupDiagramInLogicDesigner(ByVal redrawPalette As Boolean, Optional ByVal isModifiedState As Boolean = False)

        If CheckLogicPLCCodeVersions() Then
            isModifiedState = True
        End If

        _logicSetup.GraphDoc.UndoManager = New BaslerGoUndoManager
        _logicSetup.GraphDoc.IsModified = isModifiedState

        UpdateLogicTabNames(False)
        If Me.uiDockPanel.ActiveDocument IsNot Nothing AndAlso TypeOf Me.uiDockPanel.ActiveDocument Is LogicLayerView Then
            Dim view As LogicLayerView = CType(Me.uiDockPanel.ActiveDocument, LogicLayerView)
            view.ViewActivated()
            EnableToolBarEditButtons(view.uiLogicGraphView)
            Me.UpdateToolBarUndoButtons(view.uiLogicGraphView)
        End If
        _logicLibraryProxy.DoPartialCompile()
        UpdateLogicDesignerState(redrawPalette)
        SetupProtectUnprotectMenuState()

    End Sub

    ''' <summary>
    ''' Collects the viewers first and closes them afterwards, because closing can change the
    ''' collection being iterated; a TestView whose Text is PLC Code is kept.
    ''' </summary>
    Private Sub RemoveTestLayers()
        Dim removeList As New ArrayList
        Dim contents As DockContentCollection = Me.uiDockPanel.Contents
        Dim content As DockContent
        For Each content In contents
            If content.Tag IsNot Nothing Then
                If content.Tag.ToString() = "TestView" AndAlso content.Text <> "PLC Code" Then
                    removeList.Add(content)
                End If
            End If
        Next
        For i As Integer = 0 To removeList.Count - 1
            content = CType(removeList.Item(i), DockContent)
            content.Close()
            content.Dispose()
            content = Nothing
        Next

    End Sub

    ''' <summary>
    ''' Saves into the given settings data object; SaveToSettingsFile passes Nothing instead and
    ''' also refreshes the toolbar state.
    ''' </summary>
    Private Sub SaveToLogicDataFile(ByVal logicFileData As SettingsFileData)

        _logicLibraryProxy.SaveFile(logicFileData, True)

        RaiseEvent PLCCodeFileChanged(_logicLibraryProxy.PLCCodeFileName)
        RaiseEvent PLCRawCodeFileChanged(_logicLibraryProxy.PLCRawCodeFileName)

    End Sub

    Private Sub SaveToSettingsFile()

        _logicLibraryProxy.SaveFile(Nothing, True)
        RaiseEvent PLCCodeFileChanged(_logicLibraryProxy.PLCCodeFileName)
        RaiseEvent PLCRawCodeFileChanged(_logicLibraryProxy.PLCRawCodeFileName)

        UpdateToolBarButtonsState()

    End Sub

    ''' <summary>
    ''' Shows and prints only the node layer whose display name matches layerName, plus the links
    ''' layer that follows each node layer. registerLayers carries the last node layer's decision:
    ''' with layers A, A links, B, B links and layerName B, A and A links are hidden, B and B links
    ''' are shown, and B becomes the default and active layer. Layers not in the document are
    ''' untouched, and the same view is returned.
    ''' </summary>
    Private Function SetLayerPrintable(ByVal view As Northwoods.Go.GoView, ByVal layerName As String) As Northwoods.Go.GoView

        Dim registerLayers As Boolean = False
        Dim layerInfo As BaslerMarkers.LayerMarker
        Dim layer As Northwoods.Go.GoLayer
        For Each layer In view.Layers
            If layer.IsInDocument Then
                layerInfo = _logicSetup.LogicLayerMarkers(CStr(layer.Identifier))
                If Not layerInfo.IsLinksLayer Then
                    If layerInfo.DisplayName <> layerName Then
                        layer.AllowPrint = False
                        registerLayers = False
                        layer.AllowView = False
                    Else
                        layer.AllowPrint = True
                        registerLayers = True
                        layer.AllowView = True
                        view.Document.DefaultLayer = view.Layers.Find(layer.Identifier)
                        _logicSetup.LogicLayerMarkers.ActiveLayer = CStr(layer.Identifier)
                    End If
                Else
                    layer.AllowPrint = registerLayers
                    layer.AllowView = registerLayers
                End If
            End If
        Next
        Return view

    End Function

    ''' <summary>
    ''' The caption offers the opposite of the current protection state.
    ''' </summary>
    Private Sub SetupProtectUnprotectMenuState()

        If (_logicSetup.GraphDoc.LogicDocumentProtected) Then
            uiProtectUnProtectLogic.Caption = MLString.ml_string(459, "Unprotect Logic Document")
        Else
            uiProtectUnProtectLogic.Caption = MLString.ml_string(460, "Protect Logic Document")
        End If

    End Sub

    ''' <summary>
    ''' Only objects that report HasBPIFromDevice are updated. For in/out objects the point name is
    ''' looked up: a missing name goes to bpiNotFoundArray, an index of 99999 goes to
    ''' binaryPointIndexNotValidArray and leaves the object's index unchanged, and any other index
    ''' is assigned.
    ''' </summary>
    Private Sub UpdateBPIs(ByVal useDatabaseBPI As Boolean)
        Dim bpiNotFoundArray As New ArrayList
        Dim binaryPointIndexNotValidArray As New ArrayList
        Dim binaryPointIndex As Integer

        For Each go As Northwoods.Go.GoObject In _logicSetup.GraphDoc
            If Not (TypeOf go Is ILogicObjectInfo AndAlso CType(go, ILogicObjectInfo).HasBPIFromDevice) Then
                Continue For
            End If
            If TypeOf go Is LogicInOutsBase Then
                'This object in the logic graph uses a digital point.
                Dim logicInputOutput As LogicInOutsBase = CType(go, LogicInOutsBase)
                If _logicSetup.DigitalPointsData.ContainsPointName(logicInputOutput.PointName) Then
                    Dim pointItem As BPICollection.BPIDataItem = _logicSetup.DigitalPointsData.GetByPointName(logicInputOutput.PointName)
                    If useDatabaseBPI Then
                        binaryPointIndex = pointItem.DataBaseData.BinaryPointIndex
                    Else
                        binaryPointIndex = pointItem.DeviceFileData.BinaryPointIndex
                    End If
                    pointItem = Nothing

                    If binaryPointIndex = 99999 Then
                        binaryPointIndexNotValidArray.Add(logicInputOutput.PointName)
                    Else
                        logicInputOutput.BinaryPointIndex = binaryPointIndex
                    End If
                Else
                    bpiNotFoundArray.Add(logicInputOutput.PointName)
                End If
            End If
            If TypeOf go Is LogicFunctionBlock Then
                Dim functionBlock As LogicFunctionBlock = CType(go, LogicFunctionBlock)
                ' Function blocks update their own points and append any problems to the same two
                ' lists.
                functionBlock.UpdateLogicBlockBPIs(_logicSetup.DigitalPointsData, useDatabaseBPI, bpiNotFoundArray, binaryPointIndexNotValidArray)
            End If
            ' In test mode each visited object refreshes its test info right after its update.
            If _logicSetup.TestMode AndAlso TypeOf go Is IGoObjectRefresh Then
                Dim goRefresh As IGoObjectRefresh = CType(go, IGoObjectRefresh)
                goRefresh.RefreshTestInfo(False)
            End If
        Next
        ' With no problems, one success message is shown; otherwise one error message lists the
        ' missing names, then, after a blank line, the names with invalid indices, one per line.
        If bpiNotFoundArray.Count = 0 AndAlso binaryPointIndexNotValidArray.Count = 0 Then
            Dim msgText As String = "BPI's were updated successfully."
            MessageBox.Show(msgText, "BPI Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim msgText As String = String.Empty
            If bpiNotFoundArray.Count <> 0 Then
                msgText = "The following point names were not found in the BPI Collection :"
                msgText &= vbCrLf
                For I As Integer = 0 To bpiNotFoundArray.Count - 1
                    msgText &= bpiNotFoundArray(I).ToString() & vbCrLf
                Next
            End If
            If binaryPointIndexNotValidArray.Count <> 0 Then
                If msgText <> String.Empty Then
                    msgText &= vbCrLf
                End If
                msgText &= "The following point names did not have valid BPI data in the BPI Collection :"
                msgText &= vbCrLf
                For I As Integer = 0 To binaryPointIndexNotValidArray.Count - 1
                    msgText &= binaryPointIndexNotValidArray(I).ToString() & vbCrLf
                Next
            End If
            MessageBox.Show(msgText, "BPI Update Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Only views with user-changeable names are touched; the tab shows the layer's user name
    ''' unless the layer uses its default display name. With checkForChange, any tab text that
    ''' differed, such as a rename from Layer 1 to Trip Logic, marks the document modified and
    ''' refreshes Save and the LEDs.
    ''' </summary>
    Private Sub UpdateLogicTabNames(ByVal checkForChange As Boolean)
        Dim tabNameChange As Boolean = False
        Dim layerView As LogicLayerView
        For Each document As IDockContent In Me.uiDockPanel.Documents
            layerView = TryCast(document, LogicLayerView)
            If layerView IsNot Nothing Then
                If layerView.HasUserChangeableName Then
                    Dim layerInfo As BaslerMarkers.LayerMarker = _logicSetup.LogicLayerMarkers.Item(layerView.NodeLayerIdentifier)
                    If layerInfo.HasUserChangeableName AndAlso Not layerInfo.UseDefaultDisplayName Then
                        If layerView.TabText <> layerInfo.UserDisplayName Then
                            tabNameChange = True
                        End If
                        layerView.TabText = layerInfo.UserDisplayName
                    Else
                        If layerView.TabText <> layerInfo.DisplayName Then
                            tabNameChange = True
                        End If
                        layerView.TabText = layerInfo.DisplayName
                    End If
                End If
            End If
        Next
        If checkForChange Then
            If tabNameChange Then
                SetDocumentModifiedTrue()
                uiSave.Enabled = _logicSetup.GraphDoc.IsModified
                UpdateStatusBarLEDs()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The save LED is Yellow when the document is modified and Green otherwise. The diagram LED is
    ''' Red when the totals show unlinked ports, invalid objects, unlinked off-page outputs or a
    ''' partial compile error. The layer LED checks the same counts for the active layer's display
    ''' name and is Green when no layer is active.
    ''' </summary>
    Private Sub UpdateStatusBarLEDs()
        If _logicSetup.GraphDoc.IsModified Then
            uiLogicSaveStatus.ImageIndex = LogicLEDs.Yellow
        Else
            uiLogicSaveStatus.ImageIndex = LogicLEDs.Green
        End If

        If _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedInputPorts <> 0 OrElse _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedOutputPorts <> 0 OrElse _logicSetup.GraphDoc.BeanCounter.Totals.InvalidLogicObjects <> 0 OrElse _logicSetup.GraphDoc.OffPageTracker.UnLinkedOffPageOutputs("**EMPTY**") <> 0 OrElse _logicSetup.GraphDoc.BeanCounter.PartialCompileError Then
            uiLogicDiagramStatus.ImageIndex = LogicLEDs.Red
        Else
            uiLogicDiagramStatus.ImageIndex = LogicLEDs.Green
        End If

        If _logicSetup.GraphDoc.LogicLayerMarkers.ActiveLayer <> "" Then
            Dim currentLayerDisplayName As String = _logicSetup.GraphDoc.LogicLayerMarkers.ActiveLayerName

            ' Or evaluates all three bean counter checks before OrElse is reached; the result is
            ' the same as with OrElse throughout.
            If Not _logicSetup.GraphDoc.BeanCounter.Item(currentLayerDisplayName).UnLinkedInputPorts = 0 Or Not _logicSetup.GraphDoc.BeanCounter.Item(currentLayerDisplayName).UnLinkedOutputPorts = 0 Or Not _logicSetup.GraphDoc.BeanCounter.Item(currentLayerDisplayName).InvalidLogicObjects = 0 OrElse _logicSetup.GraphDoc.OffPageTracker.UnLinkedOffPageOutputs(currentLayerDisplayName) <> 0 Then

                uiLogicLayerStatus.ImageIndex = LogicLEDs.Red
            Else
                uiLogicLayerStatus.ImageIndex = LogicLEDs.Green
            End If
        Else
            uiLogicLayerStatus.ImageIndex = LogicLEDs.Green
        End If

    End Sub

    ''' <summary>
    ''' Sets TestMode and refreshes every refreshable object; RefreshTestInfo receives the opposite
    ''' of TestMode, so UpdateTestMode(False) calls RefreshTestInfo(True). The views are then
    ''' invalidated to repaint.
    ''' </summary>
    Private Sub UpdateTestMode(ByVal state As Boolean)

        _logicSetup.TestMode = state
        For Each go As Northwoods.Go.GoObject In _logicSetup.GraphDoc
            If TypeOf go Is IGoObjectRefresh Then
                Dim goRefresh As IGoObjectRefresh = CType(go, IGoObjectRefresh)
                If _logicSetup.TestMode Then
                    goRefresh.RefreshTestInfo(False)
                Else
                    goRefresh.RefreshTestInfo(True)
                End If
            End If
        Next
        _logicSetup.GraphDoc.InvalidateViews()

    End Sub

End Class
