' Coordinates the logic designer window with its diagram controller. It builds the controller
' after the view is first activated, loads and saves diagrams from the device rules, logic library
' files and test XML files, and keeps toolbars, menus, tree nodes and status LEDs in step with the
' graph document. Activation runs through a timer that waits for the view's window, so the diagram
' controller is Nothing until that timer's first elapsed pass. Each of the three loading paths
' ends in SetupDiagramInLogicDesigner, which resets the undo manager and modified flag, compiles
' and refreshes the views. Simulation and test modes switch editing controls and docked views,
' with a second timer stepping the simulator, and a find dialog steps through matches across every
' layer.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Linq
Imports System.Threading
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicInOuts
Imports Basler.IXSATRO.LogicLibrary2.LogicFunctions
Imports Basler.ConfigSettings
Imports Basler.Utilities

Imports Northwoods.Go
Imports WeifenLuo.WinFormsUI.Docking

''' <summary>
' '''Acts as a go-between for the Logic Designer view and model.
' '''Acts as the Logic Designer view model but does not handle events
' '''</summary>
Public Class LogicDesignerController
    Implements ILogicEvents

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicDesignerController")
    Private ReadOnly _databaseFileHandler As MainDatabaseFileHandler
    Private ReadOnly _databaseStrings As IDatabaseStrings
    Private WithEvents _logicSimulatorTimer As Timers.Timer
    Private WithEvents _viewActivatedTimer As Timers.Timer

    Private ReadOnly _view As LogicDesigner
    ''' <summary>
    ''' Set only while a simulation run has the legend option on; EnableSimulationMode closes,
    ''' disposes and clears it when simulation ends.
    ''' </summary>
    Private _legendView As LogicSimulationLegend
    ' '''Creates an empty diagram that can be used for checking if adding
    ' '''a child graph document will causing a graph error in the current document
    Private ReadOnly _blankGraphDoc As New GoDocument
    Private ReadOnly _deviceLogicRules As IDeviceLogicRules
    ''' <summary>
    ''' Nothing until the activation timer's first elapsed pass creates it; many members below use
    ''' it without a Nothing check and so rely on that set-up having run.
    ''' </summary>
    Private _diagramController As LogicDiagramController
    ''' <summary>
    ''' Created on the first switch into simulation mode and reused for every later run.
    ''' </summary>
    Private _logicSimulator As LogicSimulator
    ''' <summary>
    ''' Created by the first SetupOutputLayers call; later calls hand the four layer views to the
    ''' same instance.
    ''' </summary>
    Private _outputLayers As OutputLayers
    ''' <summary>
    ''' Kept only in this class; EnableTestMode sets the diagram controller's own TestMode flag, not
    ''' this one.
    ''' </summary>
    Private _TestMode As Boolean

    Friend ReadOnly Property BlankLogicDocument() As GoDocument
        Get
            Return _blankGraphDoc
        End Get
    End Property

    ''' <summary>
    ' '''Returns the logic deviceData; Nothing until the set-up after the view's activation has made the diagram
    ' '''</summary> 
    Public ReadOnly Property DeviceData() As LogicDeviceData
        Get
            Return If(_diagramController Is Nothing, Nothing, _diagramController.DeviceData)
        End Get
    End Property

    Friend ReadOnly Property DeviceLogicRules() As IDeviceLogicRules
        Get
            Return _deviceLogicRules
        End Get
    End Property

    Friend ReadOnly Property DiagramController() As LogicDiagramController
        Get
            Return _diagramController
        End Get
    End Property

    ''' <summary>
    ''' False before the first activation has created the diagram controller and loaded its document.
    ''' </summary>
    Public ReadOnly Property IsLogicDiagramModified As Boolean
        Get
            Return (_diagramController IsNot Nothing) AndAlso _diagramController.GraphDoc IsNot Nothing AndAlso _diagramController.GraphDoc.IsModified
        End Get
    End Property

    Friend ReadOnly Property LogicSimulator As LogicSimulator
        Get
            Return _logicSimulator
        End Get
    End Property

    Friend ReadOnly Property OutputLayers() As OutputLayers
        Get
            Return _outputLayers
        End Get
    End Property

    Public Property TestMode As Boolean
        Get
            Return _TestMode
        End Get
        Set(value As Boolean)
            _TestMode = value
        End Set
    End Property

    ''' <param name="view">: the LogicDesigner view</param> 
    ''' <param name="databaseFileHandler">: access to the settings file database</param> 
    Public Sub New(view As LogicDesigner, databaseFileHandler As MainDatabaseFileHandler, databaseStrings As IDatabaseStrings, deviceLogicRules As IDeviceLogicRules)
        ' Only stores its dependencies; the diagram controller is built later, on activation, not
        ' here.
        _view = view
        _databaseFileHandler = databaseFileHandler
        _databaseStrings = databaseStrings
        _deviceLogicRules = deviceLogicRules
        ' SynchronizingObject makes Elapsed run on the view's UI thread once the view has its window,
        ' so the handlers may touch controls directly. Both timers start disabled; the first delays setup after activation
        ' by 500 ms, the second drives simulation every 250 ms until the user's delay replaces it.
        _viewActivatedTimer = New Timers.Timer(500) With {.Enabled = False, .SynchronizingObject = view}
        _logicSimulatorTimer = New Timers.Timer(250) With {.Enabled = False, .SynchronizingObject = view}
    End Sub

    ''' <summary>
    ' '''Delayed call to initialize the logic designer code
    ' '''</summary>
    Public Sub ViewActivated()
        ' On the first activation the busy panel is shown and the dock panel hidden while set-up
        ' waits for the timer; later activations skip this and only restart the timer.
        If (_diagramController Is Nothing) Then
            SetBusyPanelStatus(True, ml_string(366, "Initializing..."))
            _view.uiDockPanel.Visible = False
        End If

        ' The work runs in the Elapsed handler after the interval: 500 ms the first time, and 100
        ' ms once set-up has lowered it.
        _viewActivatedTimer.Start()
    End Sub

    Private Sub _viewActivatedTimer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles _viewActivatedTimer.Elapsed
        ' Stopped at once so each activation gives a single pass, since a timer left running keeps
        ' firing every interval.
        _viewActivatedTimer.Stop()
        ' Before the view has its window the timer runs Elapsed on a pool thread, where the set-up fails and
        ' the timer drops the exception (the designer stayed on "Initializing..."): it waits for the window.
        If Not _view.IsHandleCreated OrElse _view.InvokeRequired Then
            _viewActivatedTimer.Start()
            Return
        End If
        Using log.DebugCall
            ' First pass: the interval is lowered to 100 ms for every later activation, then the
            ' controller and view are built.
            If (_diagramController Is Nothing) Then
                _viewActivatedTimer.Interval = 100
                'Create and intialize the LogicDesignerView
                _view.SuspendLayout()
                ' Along with the view itself, the dock panel and IO tree have layout suspended
                ' while the controller is made and Initialize fills the view, then resumed
                ' innermost first with a layout pass.
                _view.uiDockPanel.SuspendLayout()
                _view.uiLogicIO.SuspendLayout()
                ' Created before Initialize(Me) runs, so the DiagramController and DeviceData
                ' properties are already set while the view initializes.
                _diagramController = New LogicDiagramController(_databaseStrings, _databaseFileHandler, _deviceLogicRules)
                _view.Initialize(Me)
                _view.uiLogicIO.ResumeLayout(True)
                _view.uiDockPanel.ResumeLayout(True)
                _view.ResumeLayout(True)
            Else
                ' Each later activation re-syncs with the device rules: the PLC code version and
                ' option are compared again (True marks the diagram modified on a mismatch), then
                ' device logic, counter and timer data and user descriptions are refreshed before
                ' the views are redrawn.
                CheckLogicPLCCodeVersions(True)
                _deviceLogicRules.UpdateDeviceLogic(DiagramController.DeviceData)
                _diagramController.GraphDoc.BeanCounter.LogicCounterTimerTracker.UpdateCountersTimerData(_diagramController.DeviceData.LogicConstraints)
                _diagramController.UpdateUserDescriptions()

                ' Only a logic layer tab gets its own ViewActivated call; test views and other
                ' documents are left as they are.
                If (_view.uiDockPanel.ActiveDocument IsNot Nothing) AndAlso (TypeOf (_view.uiDockPanel.ActiveDocument) Is LogicLayerView) Then
                    DirectCast(_view.uiDockPanel.ActiveDocument, LogicLayerView).ViewActivated()
                End If
                ' Redraws with a palette redraw, then sets edit and undo buttons for the view now
                ' current.
                UpdateLogicDesignerState(True)
                UpdateToolBarButtonsState(_view.GetCurrentGoView())
            End If
        End Using
    End Sub

    ''' <summary>
    ' '''Event fired to whom ever has subscribed to it to broacast the BPI data has changed
    ' '''</summary>
    Friend Event BPIDataChanged As ILogicEvents.BPIDataChangedEventHandler Implements ILogicEvents.BPIDataChanged

    ''' <summary>
    ' '''Event fired to whom ever has subscribed to the event to notify that the PLC Code Data has been updated
    ' '''</summary>
    Friend Event PLCCodeDataChanged As ILogicEvents.PLCCodeDataChangedEventHandler Implements ILogicEvents.PLCCodeDataChanged


    ''' <summary>
    ''' Raised from UpdateLogicDesignerState, both save paths and SetupDiagramInLogicDesigner,
    ''' carrying the compiler data and the PLC decoder.
    ''' </summary>
    Friend Event UpdatePLCCodeDataView As ILogicEvents.UpdatePLCCodeDataViewEventHandler Implements ILogicEvents.UpdatePLCCodeDataView

    Private Sub _logicSimulatorTimer_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles _logicSimulatorTimer.Elapsed
        ' Runs on the UI thread through the timer's synchronizing object; each tick advances the
        ' simulator one pass, and a tick that finds simulation mode off turns the timer off
        ' instead. The timer is only enabled by EnableSimulationMode, after the controller exists.
        If (_diagramController.SimulationMode) Then
            _logicSimulator.ProcessInternalNodes()
        Else
            _logicSimulatorTimer.Enabled = False
        End If
    End Sub

    Public Sub DisableSimulationMode()
        If (_diagramController IsNot Nothing) AndAlso _diagramController.SimulationMode Then
            ' Turns simulation off by clicking the view's simulation-mode button, so the same path
            ' as a user click runs; with no diagram, or simulation already off, nothing happens.
            _view.uiLogicSimulationMode.PerformClick()
        End If
    End Sub

    ''' <summary>
    ' '''Loads the data into the logic designer
    ' '''</summary>
    Public Function LoadLogicData(ByVal redrawPalette As Boolean) As Boolean
        ' Before the set-up there is no diagram to load into: the set-up loads the rules' logic data itself.
        If _diagramController Is Nothing Then Return False
        ' The busy panel covers the load, which reads the rules' logic picture file and PLC code
        ' through the private overload, and is hidden again whatever the load status.
        SetBusyPanelStatus(True, ml_string(367, "Loading Diagram..."))
        With _deviceLogicRules
            Dim loadStatus = LoadLogicData(.XMLPicFile_FileName, .PLCCode, redrawPalette)
            SetBusyPanelStatus(False, "")
            Return loadStatus
        End With
    End Function

    Public Sub SaveLogicDiagram()
        ' Same save call as SaveToSettingsFile, but without raising the PLC code events or
        ' refreshing the toolbar.
        _diagramController.SaveLogicDiagram(Nothing, True)
    End Sub

    Public Sub UpdateLogicDesignerState(ByVal redrawPalette As Boolean)
        ' Each docked helper view is refreshed only when it is open; the bean counter view also
        ' gets the active layer name.
        If (_view.BeanCounterView IsNot Nothing) Then _view.BeanCounterView.UpdateView(_diagramController.GraphDoc.BeanCounter, _diagramController.LogicLayers.ActiveLayerName)
        If _view.HardwareOutputsView IsNot Nothing Then _view.HardwareOutputsView.UpdateView(_diagramController.GraphDoc.HardwareOutputs)
        If (_view.OffPageTrackerView IsNot Nothing) Then _view.OffPageTrackerView.UpdateView(_diagramController.GraphDoc.OffPageTracker)
        If _view.MultiPortGatesView IsNot Nothing Then _view.MultiPortGatesView.UpdateView(_diagramController.GraphDoc.BeanCounter.MultiPortGates)
        If (_view.LogicConstraintsView IsNot Nothing) Then _view.LogicConstraintsView.UpdateView(_diagramController)

        ' Subscribers then receive the compiler data, and the IO tree, off-page node, both
        ' palettes and LEDs are refreshed; only the elements palette follows redrawPalette, the
        ' components palette is always updated with False.
        RaiseEvent UpdatePLCCodeDataView(_diagramController.CompilerData, _diagramController.PLCDecoder)
        _view.uiLogicIO.UpdateLogicTree(redrawPalette)
        UpdateOPInputTreeNode()
        _view.uiLogicComponents.UpdateLogicFunctionStatus(False)
        _view.uiLogicElements.UpdateLogicFunctionStatus(redrawPalette)
        UpdateStatusBarLEDs()
    End Sub

    Public Sub UpdateUserDescriptions()
        _diagramController.UpdateUserDescriptions()
    End Sub

    Public Function ValidateLogicDiagramSaveStatus() As Boolean
        ' No diagram, or nothing modified, counts as fine to continue; False comes back only when
        ' the user cancels the prompt, so a caller can stop what it was doing.
        If _diagramController Is Nothing OrElse _diagramController.GraphDoc Is Nothing Then Return True

        If _diagramController.GraphDoc.IsModified Then
            ' '''There is changes that are not saved, so ask if they
            ' '''want to save to the settings file
            Dim answer As DialogResult = MessageBox.Show(ml_string(368, "There are changes made to the logic diagram that have not been saved into the current settings data.  Would you like to save the changes now?"), ml_string(369, "Logic Diagram Changed"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Yes saves into the settings before returning True; No returns True and keeps the
            ' unsaved changes out of the settings.
            If (answer = DialogResult.Yes) Then
                ' '''Save into settings file/database
                SaveToSettingsFile()
                Return True
            ElseIf (answer = DialogResult.No) Then
                ' '''Do nothing
                Return True
            Else
                ' '''Cancel 
                Return False
            End If
        End If
        Return True

    End Function

    Public Sub ViewClosing()
        ' Closing waits for the palette's background layer task: cancellation is requested once,
        ' and messages are pumped so the worker's completion can be delivered on this thread
        ' before IsBusy is checked again.
        While _view.uiLogicElements.ActivatePaletteLayerTask.IsBusy
            If Not _view.uiLogicElements.ActivatePaletteLayerTask.CancellationPending Then _view.uiLogicElements.ActivatePaletteLayerTask.CancelAsync()
            Application.DoEvents()
        End While

        ' The find dialog is closed as well; its Closed handler clears the reference.
        If _findDialog IsNot Nothing Then _findDialog.Close()
    End Sub

    ''' <summary>
    ' '''Activate the view that matches the viewNumber to be active
    ' '''</summary>
    Friend Sub ActivateViewNumber(newViewNumber As Integer)
        ' -1 means no view change; otherwise tabs are matched by a Tag of the form LogicView{n},
        ' e.g. 3 gives "LogicView3".
        If (newViewNumber <> -1) Then
            Dim newTabName As String = String.Format("LogicView{0}", newViewNumber)
            Dim dockPanelDocument As DockContent = DirectCast(_view.uiDockPanel.ActiveDocument, DockContent)
            ' Nothing happens when the active tab already carries that tag; otherwise the first
            ' content with that tag is activated, and none is when no tab matches.
            If ((dockPanelDocument Is Nothing) OrElse (DirectCast(dockPanelDocument.Tag, String) <> newTabName)) Then
                'The active tab does not match the newTabName, so look at all the tab names to find a match
                Dim docContent As DockContentCollection = _view.uiDockPanel.Contents
                For Each content As DockContent In docContent
                    If (DirectCast(content.Tag, String) = newTabName) Then
                        content.Activate()
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    Friend Sub EnableSimulationMode(ByVal enable As Boolean)
        ' The mode flag is set first, and palette items can't be selected while simulating.
        _diagramController.SimulationMode = enable
        _view.uiLogicComponents.uiGoPalette.AllowSelect = Not enable
        _view.uiLogicElements.uiGoPalette.AllowSelect = Not enable

        ' Undo recording is switched off before any simulation change on entry and only turned
        ' back on after the final redraw on exit, so the state changes made while switching, as
        ' well as during the run, stay out of the undo history.
        If enable Then
            _diagramController.GraphDoc.SkipsUndoManager = enable
        End If

        ' Library, protection, options, print and clear commands are unavailable for the length of
        ' the run.
        _view.LogicLibraryMenu.Enabled = Not enable
        _view.ProtectionMenu.Enabled = Not enable
        _view.uiLogicOptions.Enabled = Not enable
        _view.uiPrint.Enabled = Not enable
        _view.uiClear.Enabled = Not enable
        UpdateToolBarButtonsState(_view.GetCurrentGoView())

        ' Every open logic layer tab is told the new mode; other docked documents are filtered out
        ' by the TypeOf test.
        Dim analogLayers = From x In _view.uiDockPanel.Documents Where TypeOf x Is LogicLayerView
        For Each layerView As LogicLayerView In analogLayers
            layerView.SimulationMode = enable
        Next

        If enable Then
            If _logicSimulator Is Nothing Then
                _logicSimulator = New LogicSimulator
            End If

            ' '''Copy the LogicOptions into a UserSettings with unlimited range.
            _diagramController.SetupSimulationUserSettings()
            ' Simulation starts on the current graph document only after its user settings are
            ' prepared, and the timer starts stepping it after that.
            _logicSimulator.StartSimulation(_diagramController.GraphDoc)

            ' The user's simulation delay replaces the constructor's 250 ms interval for this run;
            ' each enable reads it again.
            _logicSimulatorTimer.Interval = UserSettings.Get.LogicLibrary.LogicSimulation.SimulationDelay
            _logicSimulatorTimer.Enabled = True
            ' A new legend window is made for each run when the option is on.
            If (UserSettings.Get.LogicLibrary.LogicSimulation.ShowLegend) Then
                _legendView = New LogicSimulationLegend
                _legendView.Show()
            End If
        Else
            ' The timer is stopped first so no new pass starts; the loop pumps messages until a
            ' pass already under way reports it has finished, so StopSimulation runs only once the
            ' simulator reports no pass in progress.
            _logicSimulatorTimer.Enabled = False
            While (_logicSimulator.ProcessingInternalNodes)
                Application.DoEvents()
            End While
            _logicSimulator.StopSimulation()
            If (_legendView IsNot Nothing) Then
                _legendView.Close()
                _legendView.Dispose()
                _legendView = Nothing
            End If
        End If

        ' One redraw of every view after the mode change, before undo recording resumes.
        _diagramController.GraphDoc.InvalidateViews()

        If Not enable Then
            _diagramController.GraphDoc.SkipsUndoManager = enable
        End If
    End Sub

    Friend Sub EnableTestMode(state As Boolean)
        ' Entering test mode adds the BPI and device-file viewers and sends the current digital
        ' points data to listeners; leaving removes those viewers.
        _diagramController.TestMode = state
        If (_diagramController.TestMode) Then
            AddTestLayers()
            RaiseEvent BPIDataChanged(_diagramController.DigitalPointsData)
        Else
            RemoveTestLayers()
        End If
        ' Every refreshable object in the graph document then updates its test information, with
        ' True passed when test mode has just been turned off and False when turned on.
        Dim iGoObjectRefresh As IEnumerable(Of GoObject) = From x In _diagramController.GraphDoc Where TypeOf (x) Is IGoObjectRefresh
        For Each goRefresh As IGoObjectRefresh In iGoObjectRefresh
            goRefresh.RefreshTestInfo(Not _diagramController.TestMode)
        Next
        _diagramController.GraphDoc.InvalidateViews()
    End Sub

    ''' <summary>
    ''' Save is enabled only while the document is modified, and the simulation button only while it
    ''' is unmodified and passes IsValidDiagram(False), so simulation is offered only for a saved,
    ''' valid diagram.
    ''' </summary>
    Friend Sub EnableToolBarEditButtons(view As BaslerGoView)
        If (view IsNot Nothing) Then
            If (view.Document IsNot Nothing) Then
                _view.uiSave.Enabled = _diagramController.GraphDoc.IsModified
                _view.uiLogicSimulationMode.Enabled = (Not _diagramController.GraphDoc.IsModified) AndAlso _diagramController.GraphDoc.IsValidDiagram(False)
                ' Cut, copy and paste follow the view's own checks outside simulation and are all
                ' off during it; an exception from those checks is logged, not shown, and any
                ' button not yet set keeps its old state.
                If (view.Selection IsNot Nothing) Then
                    Try
                        If (_diagramController.SimulationMode) Then
                            _view.uiEditCut.Enabled = False
                            _view.uiEditCopy.Enabled = False
                            _view.uiEditPaste.Enabled = False
                        Else
                            _view.uiEditCut.Enabled = view.CanEditCut()
                            _view.uiEditCopy.Enabled = view.CanEditCopy()
                            _view.uiEditPaste.Enabled = view.CanEditPaste()
                        End If
                    Catch ex As Exception
                        log.[Error](ex)
                    End Try
                End If
                ' LEDs are refreshed whenever the view has a document, with or without a
                ' selection.
                UpdateStatusBarLEDs()
            End If
        End If
    End Sub

    Friend Sub LoadDeviceFileData()
        ' The points data is rebuilt from scratch: device file entries, then the BPIs stored in
        ' device data, then a clean-up; the update button is enabled only when all three succeed.
        _diagramController.DigitalPointsData.Clear()
        Try
            _diagramController.DigitalPointsData.ReadDataFromDeviceFile(_diagramController.DeviceRules.DeviceName)
            _diagramController.DigitalPointsData.ReloadBPIDataFromDatabase(_diagramController.DeviceData.DeviceBPIData)
            _diagramController.DigitalPointsData.CleanUpBPIData()
            _view.uiUpdateBPIDeviceFileData.Enabled = True
        Catch ex As Exception
            _diagramController.DigitalPointsData.Clear()
            _diagramController.DigitalPointsData.ReloadBPIDataFromDatabase(_diagramController.DeviceData.DeviceBPIData)
        End Try
        RaiseEvent BPIDataChanged(_diagramController.DigitalPointsData)
    End Sub

    Friend Sub OpenLogicLibraryFile()
        Dim fileName As String = String.Empty
        ' '''Get the database file name that will be used
        Const FILE_TYPE As String = "IXSATROPlus"
        Using openFileDialog1 As New OpenFileDialog() With _
        {
            .Filter = DataFile.LOGICLIBRARY_FILE_OPENFILTER,
            .FilterIndex = 1,
            .Title = String.Format(ml_string(370, "Open {0} Logic Library File..."), FILE_TYPE),
            .CheckFileExists = True
        }
            ' The dialog opens in the last folder used for this device's logic library files; a
            ' cancel returns before that folder is updated.
            openFileDialog1.InitialDirectory = DeviceMRUList.GetMRUPath(_deviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.LogicLibraryFiles)
            If openFileDialog1.ShowDialog = DialogResult.Cancel Then Return
            fileName = openFileDialog1.FileName
        End Using

        ' Only the directory part of the chosen path is remembered, then the file is opened
        ' through the overload below.
        DeviceMRUList.UpdateMRUPath(_deviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.LogicLibraryFiles, Path.GetDirectoryName(fileName))
        OpenLogicLibraryFile(fileName)

    End Sub

    Friend Sub OpenLogicLibraryFile(ByVal fileName As String)
        Try
            Dim dataFile As New DataFile

            ' '''Check if we have file access
            If (Not dataFile.OpenDataFile(fileName, DataFileInfo.DataFileDataType.Logic, _deviceLogicRules.DeviceName, "", Nothing)) Then
                ' A failed open shows the file's error message unless its error type is NoError or
                ' NoFileToOpen, and every failed open returns without touching the diagram.
                If dataFile.ErrorType <> DataFile.DataFileErrorType.NoError AndAlso dataFile.ErrorType <> DataFile.DataFileErrorType.NoFileToOpen Then
                    MessageBox.Show(dataFile.ErrorMessage, ml_string(371, "File Open Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            End If

            ' The file's logic library version is checked against the version the device rules
            ' expect: TooOld shows the newer-program message and stops, UpdateFailed shows the
            ' file's error and stops, and any other status goes on to the load.
            Dim versionStatus As DataFile.DataFileStatus = dataFile.CheckLogicLibraryFileVersion(_deviceLogicRules.LogicLibraryFileVersion, _deviceLogicRules)
            If versionStatus = DataFile.DataFileStatus.TooOld Then
                log.Info(String.Format("Unable to open BESTLogicPlus logic library file (Newer {0} needed)", "IXSATROPlus"))
                DataFile.NewIXSATROMessage(dataFile.SettingsFileData.SettingsFileInfo.SettingsFileName, "IXSATROPlus", _deviceLogicRules.DeviceName)
                Exit Sub
            ElseIf versionStatus = DataFile.DataFileStatus.UpdateFailed Then
                log.Info("Unable to open BESTLogicPlus logic library file (Error Updating)")
                MessageBox.Show(dataFile.ErrorMessage, ml_string(372, "Unable to open logic library file."), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' '''Create tempFile name
            fileName = Path.GetTempFileName()
            ' The first logic entry's compressed picture file is unpacked into a new temporary
            ' file, whose path replaces the library path for the load.
            Dim result As Byte() = ZipTools.DecompressByteArray(dataFile.SettingsFileData.LogicData(0).LogicPicFile)
            ZipTools.WriteByteArrayToFile(fileName, result)
            Dim errorMessage As String = String.Empty
            ' Only a successful load clears the PLC code given to listeners and copies the
            ' library's settings and the device logic into the rules; after a failed load the
            ' earlier rules data stays.
            If (_diagramController.LoadDiagram(fileName, errorMessage, True) = LogicDiagramController.XMLPicFileLoadStatus.Success) Then
                RaiseEvent PLCCodeDataChanged(String.Empty)
                _deviceLogicRules.SaveLogicLibrarySettings(dataFile.SettingsFileData.Settings)
                _deviceLogicRules.UpdateDeviceLogic(DiagramController.DeviceData)
            End If
            ' Whether or not the load worked, descriptions are refreshed and the diagram is set up
            ' with the modified flag True, so Save stays enabled and the save LED shows unsaved
            ' changes.
            UpdateUserDescriptions()
            SetupDiagramInLogicDesigner(False, True)

        Catch ex As Exception
            ' Any exception on the way is logged and reported in a message box.
            log.Error("Error Opening Logic Library File")
            log.[Error](ex)
            MessageBox.Show(ex.Message, ml_string(371, "File Open Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Sub OpenTestXMLFile()
        Using openFileDialog1 As New OpenFileDialog() With _
        {
            .Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*",
            .FilterIndex = 1,
            .InitialDirectory = DeviceMRUList.GetMRUPath(DeviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.MiscellaneousFiles),
            .Title = "Open BESTlogic XML File."
        }
            If openFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The chosen XML file is loaded from a temporary copy, not in place; a read-only
                ' attribute on the copy is cleared because File.Delete won't remove a read-only
                ' file.
                Dim fileName As String = Path.GetTempFileName()
                Dim sourceFilePath As String = openFileDialog1.FileName
                System.IO.File.Copy(sourceFilePath, fileName, True)
                If (System.IO.File.GetAttributes(fileName) And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly Then
                    System.IO.File.SetAttributes(fileName, System.IO.FileAttributes.Normal)
                End If

                Dim errorMessage As String = String.Empty
                ' On success listeners get an empty PLC code; the temporary copy is deleted and
                ' the diagram set up as modified either way.
                If (_diagramController.LoadDiagram(fileName, errorMessage, True) = LogicDiagramController.XMLPicFileLoadStatus.Success) Then
                    RaiseEvent PLCCodeDataChanged(String.Empty)
                End If

                System.IO.File.Delete(fileName)
                DeviceMRUList.UpdateMRUPath(_deviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.LogicLibraryFiles, Path.GetDirectoryName(openFileDialog1.FileName))
                UpdateUserDescriptions()
                SetupDiagramInLogicDesigner(False, True)
            End If
        End Using
    End Sub

    Friend Sub SaveTestXMLFile()

        Using saveFileDialog1 As New SaveFileDialog() With _
        {
            .Filter = "XML files (*.xml)|*.xml|All files (*.*)|*.*",
            .FilterIndex = 1,
            .InitialDirectory = DeviceMRUList.GetMRUPath(DeviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.MiscellaneousFiles),
            .Title = "Save BESTlogic to XML file."
        }
            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' The folder is remembered before the write, so it is kept even if storing fails.
                DeviceMRUList.UpdateMRUPath(_deviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.LogicLibraryFiles, Path.GetDirectoryName(saveFileDialog1.FileName))
                Try
                    Dim xmlStorage As XMLLogicFileRoutines = New XMLLogicFileRoutines(_diagramController)
                    ' The current diagram is written with the literal "NA" and the controller's
                    ' test mode flag; any exception is shown over the designer instead of leaving
                    ' the method.
                    xmlStorage.Store(saveFileDialog1.FileName, "NA", _diagramController.TestMode)
                Catch ex As Exception
                    MessageBox.Show(_view, ex.Message, "Error saving graph as a file")
                End Try
            End If
        End Using

    End Sub

    Friend Sub SaveToLogicLibraryFile()
        ' A fresh settings record for this device receives the saved diagram before the user picks
        ' a file, so a cancelled dialog still leaves the diagram saved into the record and the PLC
        ' code events raised.
        Dim settingFileData As New SettingsFileData()
        settingFileData.SettingsFileInfo.DeviceName = _diagramController.DeviceRules.DeviceName
        _diagramController.SaveLogicDiagram(settingFileData, True)

        RaiseEvent PLCCodeDataChanged(_diagramController.CompilerData.PLCCode)
        RaiseEvent UpdatePLCCodeDataView(_diagramController.CompilerData, _diagramController.PLCDecoder)

        ' User-changeable settings are gathered from every refreshable object, which receives the
        ' device data's logic user settings, then passed to the rules and copied into the record's
        ' Settings.
        Dim userSettingList As New List(Of LogicLibraryUserSetting)
        For Each gobj In _diagramController.GraphDoc
            Dim iggoObjectRefresh = TryCast(gobj, IGoObjectRefresh)
            If (iggoObjectRefresh) IsNot Nothing Then iggoObjectRefresh.GetUserChangeableSettings(userSettingList, _diagramController.DeviceData.LogicUserSettings)
        Next

        _diagramController.DeviceRules.UpdateLogicLibrarySettings(userSettingList)
        ' A name already in Settings keeps its existing value; of two objects reporting the same
        ' name, the first one's value wins.
        For Each userSetting As LogicLibraryUserSetting In userSettingList
            With settingFileData.Settings
                If Not .ContainsKey(userSetting.SettingName) Then
                    .Add(userSetting.SettingName, userSetting.SettingValue)
                End If
            End With
        Next

        ' Displays a SaveFileDialog so the user can save a Logic Library .bslx file
        Dim fileName As String
        Const FILE_TYPE As String = "IXSATROPlus"
        Using saveFileDialog1 As New SaveFileDialog() With _
        {
            .Filter = DataFile.LOGICLIBRARY_FILE_SAVEFILTER,
            .FilterIndex = 1,
            .Title = String.Format(ml_string(374, "Save {0} Logic Library File As..."), FILE_TYPE),
            .InitialDirectory = DeviceMRUList.GetMRUPath(_deviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.LogicLibraryFiles)
        }
            ' '''Get the database file name that will be used
            If saveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

            ' Path.GetExtension includes the dot and the case is ignored: "logic" becomes
            ' "logic.bslx", "a.txt" becomes "a.txt.bslx", and "x.BSLX" stays "x.BSLX".
            If Not String.Equals(Path.GetExtension(saveFileDialog1.FileName), ".bslx", StringComparison.OrdinalIgnoreCase) Then
                fileName = $"{saveFileDialog1.FileName}.bslx"
            Else
                fileName = saveFileDialog1.FileName
            End If

        End Using

        ' After the dialog closes, the folder of the final name, with .bslx added if needed, is
        ' remembered and the record is given that file name before it is written.
        DeviceMRUList.UpdateMRUPath(_deviceLogicRules.DeviceName, DeviceMRUList.KeyTypes.LogicLibraryFiles, Path.GetDirectoryName(fileName))

        ' '''Create the settings file info
        settingFileData.SettingsFileInfo.SetupSaveFile(fileName, False)

        ' '''The XML file is saved in an SQLite database under the Settings table
        ' '''Save to the database
        If (New DataFile().SaveDataFile(settingFileData, _deviceLogicRules.LogicLibraryFileVersion, DataFileInfo.DataFileDataType.Logic, False)) Then
            ' Success or failure of the write is reported to the user in a message box.
            MessageBox.Show(String.Format(ml_string(375, "The Logic Library file '{0}' was saved successfully."), fileName), ml_string(376, "Logic Library File Saved"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(ml_string(377, "There was an error saving the Logic Library file.  Please try again."), ml_string(378, "Logic Library File Save Error"), MessageBoxButtons.OK, MessageBoxIcon.[Error])
        End If
    End Sub

    Friend Sub SaveToSettingsFile()
        ' Saves the diagram into the current settings, tells listeners the new PLC code and
        ' compiler data, then refreshes the edit, undo and constraint controls for the current
        ' view.
        _diagramController.SaveLogicDiagram(Nothing, True)
        RaiseEvent PLCCodeDataChanged(_diagramController.CompilerData.PLCCode)
        RaiseEvent UpdatePLCCodeDataView(_diagramController.CompilerData, _diagramController.PLCDecoder)

        UpdateToolBarButtonsState(_view.GetCurrentGoView())
    End Sub

    Friend Sub SetupDiagramInLogicDesigner(ByVal redrawPalette As Boolean, Optional ByVal isModifiedState As Boolean = False)
        ' A PLC code version or option that differs from the rules forces the modified flag on
        ' whatever the caller passed, e.g. a caller passing False still ends with IsModified True
        ' after a mismatch.
        If (CheckLogicPLCCodeVersions()) Then
            isModifiedState = True
        End If
        ' A new undo manager is attached before the flag is set, so undo doesn't step back across
        ' the load.
        _diagramController.GraphDoc.UndoManager = New BaslerGoUndoManager
        _diagramController.GraphDoc.IsModified = isModifiedState
        ' Tabs are renamed with checkForChange False so a name change here doesn't mark the
        ' document modified, and a partial compile follows so the compiler data raised below
        ' reflects the loaded diagram.
        UpdateLogicTabNames(False)
        _diagramController.DoPartialCompile()

        ' Only when a logic layer tab is active is it re-activated and are its edit and undo
        ' buttons set.
        If (_view.uiDockPanel.ActiveDocument IsNot Nothing) AndAlso (TypeOf (_view.uiDockPanel.ActiveDocument) Is LogicLayerView) Then
            Dim layerView = DirectCast(_view.uiDockPanel.ActiveDocument, LogicLayerView)

            layerView.ViewActivated()
            EnableToolBarEditButtons(layerView.uiBaslerGoView)
            UpdateToolBarUndoButtons(layerView.uiBaslerGoView)
        End If

        RaiseEvent UpdatePLCCodeDataView(_diagramController.CompilerData, _diagramController.PLCDecoder)
        UpdateLogicDesignerState(redrawPalette)
        ' Last, the protect menu caption is matched to the document's protection state.
        SetupProtectUnprotectMenuState()

    End Sub

    Friend Sub SetupOutputLayers(ByVal physicalOutputLayer As LogicLayerView, ByVal remoteOutputView As LogicLayerView, ByVal lcrOutputView As LogicLayerView, ByVal outputView61850 As LogicLayerView)
        If (_outputLayers Is Nothing) Then
            _outputLayers = New OutputLayers(physicalOutputLayer, remoteOutputView, lcrOutputView, outputView61850)
        Else
            _outputLayers.SetOutputLayers(physicalOutputLayer, remoteOutputView, lcrOutputView, outputView61850)
        End If
    End Sub

    Friend Sub SetupProtectUnprotectMenuState()
        ' The menu item toggles, so its caption names the action that would apply: Unprotect while
        ' the document is protected, Protect otherwise.
        If (_diagramController.GraphDoc.LogicDocumentProtected) Then
            _view.uiProtectUnProtectLogic.Caption = ml_string(379, "Unprotect Logic Document")
        Else
            _view.uiProtectUnProtectLogic.Caption = ml_string(73, "Protect Logic Document")
        End If

    End Sub

    Friend Sub ShowHideLockStatusSymbol(showSymbol As Boolean)
        ' The flag is stored on the document first, then every lock-capable object updates its
        ' marker from it, and the menu caption names the opposite action.
        _diagramController.GraphDoc.LogicDocumentShowLockStatus = showSymbol
        For Each goLockDocument As GoObject In _diagramController.GraphDoc
            If (TypeOf (goLockDocument) Is ILogicLockObject) Then DirectCast(goLockDocument, ILogicLockObject).UpdateLockMarkerState()
        Next

        If _diagramController.GraphDoc.LogicDocumentShowLockStatus Then
            _view.uiShowHideLockStatus.Caption = ml_string(380, "Hide Lock Status")
        Else
            _view.uiShowHideLockStatus.Caption = ml_string(74, "Show Lock Status")
        End If
    End Sub

    ''' <summary>
    ''' Same as ActivateViewNumber; -1 leaves the active tab as it is.
    ''' </summary>
    Friend Sub TriggerViewChange(ByVal newViewNumber As Integer)
        ' '''Activate the view that matches the viewNumber
        ActivateViewNumber(newViewNumber)
    End Sub

    Friend Sub UpdateBPIs(ByVal useDatabaseBPI As Boolean)
        ' Point names are collected in two lists: names missing from the points data, and names
        ' whose chosen index is 99999, which is not written to the item.
        Dim pointNamesNoFound As New ArrayList
        Dim pointNamesNoBPI As New ArrayList
        For Each node As GoObject In _diagramController.GraphDoc
            ' Only objects reporting a BPI from the device are touched; in/out items and function
            ' blocks are handled in separate tests, so an object matching both types goes through
            ' both.
            If (TypeOf (node) Is ILogicObjectInfo) AndAlso DirectCast(node, ILogicObjectInfo).HasBPIFromDevice Then
                If (TypeOf (node) Is LogicInOutsBase) Then
                    Dim logicItem As LogicInOutsBase = DirectCast(node, LogicInOutsBase)
                    If _diagramController.DigitalPointsData.ContainsPointName(logicItem.PointName) Then
                        Dim bpiData As BPICollection.BPIDataItem = _diagramController.DigitalPointsData.GetByPointName(logicItem.PointName)
                        Dim bpi As Integer
                        ' useDatabaseBPI picks the index stored in the database data rather than
                        ' the one read from the device file.
                        If useDatabaseBPI Then
                            bpi = bpiData.DataBaseData.BinaryPointIndex
                        Else
                            bpi = bpiData.DeviceFileData.BinaryPointIndex
                        End If
                        bpiData = Nothing
                        ' Any index other than 99999 replaces the item's index; 99999 leaves the
                        ' item unchanged and lists its point name.
                        If bpi <> 99999 Then
                            logicItem.BinaryPointIndex = bpi
                        Else
                            pointNamesNoBPI.Add(logicItem.PointName)
                        End If
                    Else
                        pointNamesNoFound.Add(logicItem.PointName)
                    End If
                End If
                If (TypeOf (node) Is LogicFunctionBlock) Then
                    Dim logicFunction As LogicFunctionBlock = DirectCast(node, LogicFunctionBlock)
                    ' Function blocks update their own points and add their problems to the same
                    ' two lists.
                    logicFunction.UpdateLogicBlockBPIs(_diagramController.DigitalPointsData, useDatabaseBPI, pointNamesNoFound, pointNamesNoBPI)
                End If
                ' In test mode each updated object redraws its test information at once.
                If _diagramController.TestMode AndAlso TypeOf node Is IGoObjectRefresh Then
                    DirectCast(node, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If
        Next node

        ' One summary at the end: an information box when both lists are empty, otherwise an error
        ' box listing each name on its own line, e.g. missing A and B and no index for C gives the
        ' not-found heading, A, B, a blank line, the no-BPI heading and C.
        If pointNamesNoFound.Count = 0 AndAlso pointNamesNoBPI.Count = 0 Then
            MessageBox.Show("BPI's were updated successfully.", "BPI Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim dsply As String = String.Empty
            ' Count is used as a Boolean here, so any non-zero count includes the section.
            If pointNamesNoFound.Count Then
                dsply = "The following point names were not found in the BPI Collection :"
                dsply &= vbCrLf
                For cnt As Integer = 0 To pointNamesNoFound.Count - 1
                    dsply &= pointNamesNoFound(cnt).ToString & vbCrLf
                Next
            End If

            If pointNamesNoBPI.Count Then
                If dsply <> String.Empty Then
                    dsply &= vbCrLf
                End If
                dsply &= "The following point names did not have valid BPI data in the BPI Collection :"
                dsply &= vbCrLf
                For cnt As Integer = 0 To pointNamesNoBPI.Count - 1
                    dsply &= pointNamesNoBPI(cnt).ToString & vbCrLf
                Next
            End If

            MessageBox.Show(dsply, "BPI Update Errors", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Friend Sub UpdateEditButtonsState(view As BaslerGoView)
        EnableToolBarEditButtons(view)
    End Sub

    ''' <summary>
    ' '''Handle the name updates for each of the tabs depending on the layer type
    ' '''</summary>
    ''' <param name="checkForChange">Determines that if there is a name change that it will trigger a document modified state</param>
    ''' <remarks></remarks>
    Friend Sub UpdateLogicTabNames(checkForChange As Boolean)
        Dim tabNameChanged As Boolean = False
        For Each goDockContent As IDockContent In _view.uiDockPanel.Documents
            Dim iLogicView As LogicLayerView = TryCast(goDockContent, LogicLayerView)
            ' Only tabs whose view allows a user name are renamed; the layer marker is looked up
            ' by the view's layer identifier.
            If (iLogicView IsNot Nothing) AndAlso iLogicView.HasUserChangeableName Then
                Dim layerData As LayerMarker = _diagramController.LogicLayers(iLogicView.NodeLayerIdentifier)

                ' The user's name is used only when the layer allows one and isn't set to use its
                ' default display name; otherwise the layer's DisplayName is used, and any tab
                ' whose text differs from the chosen name sets tabNameChanged.
                If (layerData.HasUserChangeableName) AndAlso (Not layerData.UseDefaultDisplayName) Then
                    'If the name changed then set the flag to show the view has been updated
                    If (iLogicView.TabText <> layerData.UserDisplayName) Then
                        tabNameChanged = True
                    End If
                    iLogicView.TabText = layerData.UserDisplayName
                Else
                    'If the name changed then set the flag to show the view has been updated
                    If (iLogicView.TabText <> layerData.DisplayName) Then
                        tabNameChanged = True
                    End If
                    iLogicView.TabText = layerData.DisplayName
                End If
            End If
        Next

        ' With True, a changed name marks the document modified and refreshes Save and the LEDs;
        ' SetupDiagramInLogicDesigner passes False so loading a diagram doesn't.
        If (checkForChange) Then
            'If at least one tab name changed then set the document to be modified
            If (tabNameChanged) Then
                SetDocumentModifiedTrue()
                _view.uiSave.Enabled = _diagramController.GraphDoc.IsModified
                UpdateStatusBarLEDs()
            End If
        End If
    End Sub


    Friend Sub UpdateOPInputTreeNode()
        ' Nothing is rebuilt when the tree has no off-page node or is being disposed.
        If (_view.uiLogicIO.OffPageInputsTreeNode Is Nothing) OrElse _view.uiLogicIO.IsDisposing Then Return

        'Get the enable status of the OffPage variable
        Dim status As LogicHelpers.EnabledStatusEnum = _diagramController.DeviceData.DeviceLogicVariables("OFFPAGE").EnabledStatus

        'Clear the TreeNode
        ClearOffPageInputsTree()
        ' The node is rebuilt from the off-page tracker: one child per off-page name, drawn red
        ' when that name has no input, and all sharing the OFFPAGE variable's enabled status and
        ' icon.
        Dim nodeList As ArrayList = _diagramController.GraphDoc.OffPageTracker.OffPageNames
        For Each opName As String In nodeList
            Dim newNode As New TreeNode()
            Dim nodeData As New LogicIOTreeNodeData(opName, "Off-Page Input", "OffPageInput", False)
            newNode.Text = opName
            If _diagramController.GraphDoc.OffPageTracker(opName).InputCount = 0 Then newNode.ForeColor = Color.Red
            nodeData.EnabledStatus = status
            newNode.Tag = nodeData
            ' The icon index follows the status: 2, 3 and 4 for the three disabled reasons, and 1
            ' otherwise.
            If (status = LogicHelpers.EnabledStatusEnum.DisabledByDeviceSettings) Then
                newNode.ImageIndex = 2
                newNode.SelectedImageIndex = 2

            ElseIf (status = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber) Then
                newNode.ImageIndex = 3
                newNode.SelectedImageIndex = 3
            ElseIf (status = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue) Then
                newNode.ImageIndex = 4
                newNode.SelectedImageIndex = 4
            Else
                newNode.ImageIndex = 1
                newNode.SelectedImageIndex = 1
            End If

            ' Added through the helper that marshals to the tree's thread when needed.
            AddOffPageInput(newNode)
        Next opName
    End Sub

    Friend Sub UpdateToolBarButtonsState(view As BaslerGoView)
        ' A missing view skips the edit and undo buttons, but the constraints view is refreshed
        ' regardless.
        If (view IsNot Nothing) Then
            EnableToolBarEditButtons(view)
            UpdateToolBarUndoButtons(view)
        End If
        If (_view.LogicConstraintsView IsNot Nothing) Then _view.LogicConstraintsView.UpdateView(_diagramController)
    End Sub

    Friend Sub UpdateToolBarUndoButtons(view As BaslerGoView)
        If (view IsNot Nothing) Then
            If (view.Document IsNot Nothing) Then
                ' Undo and redo are refreshed only when the view has a selection object; during
                ' simulation both are off, otherwise they follow the view and each hint names the
                ' edit through the undo manager's presentation name.
                If (view.Selection IsNot Nothing) Then
                    If (_diagramController.SimulationMode) Then
                        _view.uiUndo.Enabled = False
                        _view.uiRedo.Enabled = False
                    Else
                        Dim document As GoDocument = view.Document
                        _view.uiUndo.Enabled = view.CanUndo
                        If (_view.uiUndo.Enabled) Then
                            _view.uiUndo.Hint = String.Format(ml_string(381, "Undo {0}"), document.UndoManager.UndoPresentationName)
                        Else
                            _view.uiUndo.Hint = ml_string(89, "Undo")
                        End If

                        _view.uiRedo.Enabled = view.CanRedo
                        If (_view.uiRedo.Enabled) Then
                            _view.uiRedo.Hint = String.Format(ml_string(382, "Redo {0}"), document.UndoManager.RedoPresentationName)
                        Else
                            _view.uiRedo.Hint = ml_string(90, "Redo")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The delegates let the tree helpers re-invoke themselves on the control's thread; Invoke
    ''' waits for the call to finish, so the clear completes before the first add.
    ''' </summary>
    Private Delegate Sub AddOffPageInputDelegate(node As TreeNode)
    Private Sub AddOffPageInput(ByVal node As TreeNode)
        If _view.uiLogicIO.InvokeRequired Then
            _view.uiLogicIO.Invoke(New AddOffPageInputDelegate(AddressOf AddOffPageInput), node)
        Else
            _view.uiLogicIO.OffPageInputsTreeNode.Nodes.Add(node)
        End If
    End Sub

    Private Function CheckLogicPLCCodeVersions(Optional makeIsModifiedChange As Boolean = False) As Boolean
        Dim retStatus As Boolean = False
        ' The PLC code's stored CC value and application option are compared with the rules'
        ' current ones, and any difference returns True, e.g. stored 3 against current 4; Or
        ' evaluates both comparisons. With makeIsModifiedChange True a difference also marks the
        ' document modified.
        Dim version As Integer = _deviceLogicRules.PLCCode.LogicPLCCodeCCValue
        Dim optionVal As String = _deviceLogicRules.PLCCode.LogicPLCCodeApplicationOption

        If (version <> _deviceLogicRules.LogicCCValue) Or (optionVal <> _deviceLogicRules.LogicApplicationOption) Then
            retStatus = True
            If (makeIsModifiedChange) Then
                SetDocumentModifiedTrue()
            End If
        End If

        Return retStatus
    End Function

    Private Delegate Sub ClearOffPageInputsTreeDelegate()
    Private Sub ClearOffPageInputsTree()
        If _view.uiLogicIO.InvokeRequired Then
            _view.uiLogicIO.Invoke(New ClearOffPageInputsTreeDelegate(AddressOf ClearOffPageInputsTree))
        Else
            _view.uiLogicIO.OffPageInputsTreeNode.Nodes.Clear()
        End If
    End Sub

    Private Function LoadLogicData(ByVal fileName As String, ByVal plcCode As LogicPLCCodeDataItem, ByVal redrawPalette As Boolean) As Boolean
        Dim successStatus As Boolean = True
        ' "NA" marks an untouched message: the PLC code is verified only when the load replaced it
        ' and the stored code is marked valid, and a failed verification flags the logic invalid.
        Dim errorMessage As String = ("NA")
        Dim invalidLogic As Boolean = False
        If (_diagramController.LoadDiagram(fileName, errorMessage, True) = LogicDiagramController.XMLPicFileLoadStatus.Success) Then

            RaiseEvent PLCCodeDataChanged(plcCode.PLCCode)
            ' The document's PLC code validity comes from the stored code, not from a new compile.
            _diagramController.GraphDoc.ValidPLCCodeGenerated = plcCode.PLCCodeValid

            If (errorMessage <> "NA") AndAlso plcCode.PLCCodeValid AndAlso Not PLCCodeVerifier.VerifyPLCCode(plcCode.PLCCode, errorMessage) Then
                MessageBox.Show(ml_string(536, "Logic is in a corrupted state.  Please create new logic."))
                ' invalidLogic later becomes the modified state, so logic found corrupted is set
                ' up as modified.
                invalidLogic = True
            End If
        Else
            ' A failed load sends a placeholder text as the PLC code and returns False, but the
            ' set-up below still runs on the diagram the controller holds.
            RaiseEvent PLCCodeDataChanged("No PLC Code: Error loading diagram.")
            successStatus = False
        End If

        ' An active document whose tag isn't "TestView" is treated as a logic layer view and
        ' re-activated.
        If _view.uiDockPanel.ActiveDocument IsNot Nothing AndAlso
            (CType(_view.uiDockPanel.ActiveDocument, DockContent).Tag.ToString <> "TestView") Then
            CType(_view.uiDockPanel.ActiveDocument, LogicLayerView).ViewActivated()
        End If
        UpdateUserDescriptions()
        SetupDiagramInLogicDesigner(redrawPalette, invalidLogic)
        Return successStatus
    End Function

    ''' <summary>
    ' '''Set the Busy Panel status and message 
    ' '''</summary>
    Private Sub SetBusyPanelStatus(ByVal visible As Boolean, ByVal message As String)
        ' The panel is sized to the label plus 58, e.g. a 120-pixel label gives 178, and is
        ' refreshed before being shown so the message appears at once; hiding also drops the
        ' animated image.
        If (visible) Then
            _view.uiBusyLabel.Text = message
            _view.uiBusyPanel.Width = _view.uiBusyLabel.Width + 58
            _view.uiBusyImage.Image = ResourceUtilities.GetEmbeddedImage("animatedBiColorCircle.gif")
            _view.uiBusyPanel.Refresh()
            _view.uiBusyPanel.Visible = True
        Else
            _view.uiBusyImage.Image = Nothing
            _view.uiBusyPanel.Visible = False
        End If
    End Sub

    Private Sub SetDocumentModifiedTrue()
        ' The document's existing undo manager is detached and reattached, not replaced, before
        ' the modified flag is set, so the same instance stays in use for later undo and redo.
        Dim undoMgr As GoUndoManager = _diagramController.GraphDoc.UndoManager
        _diagramController.GraphDoc.UndoManager = Nothing
        _diagramController.GraphDoc.UndoManager = undoMgr
        _diagramController.GraphDoc.IsModified = True
    End Sub

    ''' <summary>
    ''' Image list indexes for the three status bar LEDs.
    ''' </summary>
    Private Enum LogicLEDs
        Green = 10      '''Green LED
        Yellow = 11     '''Yellow LED
        Red = 12        '''Red LED
    End Enum

    ''' <summary>
    ''' Save LED: yellow when modified, green when not. Layer LED checks only the active layer, and
    ''' stays green when no layer is active.
    ''' </summary>
    Private Sub UpdateStatusBarLEDs()
        Dim docModified As Boolean = _diagramController.GraphDoc.IsModified
        If (docModified) Then
            _view.uiLogicSaveStatus.ImageIndex = LogicLEDs.Yellow
        Else
            _view.uiLogicSaveStatus.ImageIndex = LogicLEDs.Green
        End If

        ' Diagram LED: red when the logic isn't valid, and also red when it is valid and
        ' unmodified but no valid PLC code was generated; green when valid and either modified or
        ' with valid code. E.g. a valid, saved diagram whose code failed gives red.
        If (_diagramController.GraphDoc.IsLogicLayerValid("")) Then
            'Logic level is valid at this point - now check if it must be saved to the database
            If (Not docModified) AndAlso (Not _diagramController.GraphDoc.ValidPLCCodeGenerated) Then
                _view.uiLogicDiagramStatus.ImageIndex = LogicLEDs.Red
            Else
                _view.uiLogicDiagramStatus.ImageIndex = LogicLEDs.Green
            End If
        Else
            _view.uiLogicDiagramStatus.ImageIndex = LogicLEDs.Red
        End If

        'Check the layer status.  
        If _diagramController.GraphDoc.LogicLayers.ActiveLayer <> "" Then
            Dim layerName = _diagramController.GraphDoc.LogicLayers.ActiveLayerName
            If (_diagramController.GraphDoc.IsLogicLayerValid(layerName)) Then
                _view.uiLogicLayerStatus.ImageIndex = LogicLEDs.Green
            Else
                _view.uiLogicLayerStatus.ImageIndex = LogicLEDs.Red
            End If
        Else
            ' '''If there is no tab that is active, default to a valid but will not be able to verify otherwise
            _view.uiLogicLayerStatus.ImageIndex = LogicLEDs.Green
        End If
    End Sub

    Private Sub AddTestLayers()
        ' Shows the BPI data viewer then the device-file viewer as document tabs (i = 0 and 1,
        ' with i = 2 ending the loop) while layout is suspended, then re-activates the tab that
        ' was active before so the new tabs don't stay in front.
        Dim testView As LogicDataFileViewer = Nothing
        Dim activeView As IDockContent = _view.uiDockPanel.ActiveDocument
        Dim setDone As Boolean
        Dim i As Integer = 0
        _view.uiDockPanel.SuspendLayout()
        While (setDone = False)
            Select Case i
                Case 0
                    testView = New LogicDataFileViewer(LogicDataFileViewer.FormMode.BPIData, Me, Nothing)
                Case 1
                    testView = New LogicDataFileViewer(LogicDataFileViewer.FormMode.DeviceFileData, Me, Nothing)
                Case Else
                    setDone = True
            End Select
            If setDone = False Then
                testView.Show(_view.uiDockPanel, DockState.Document)
            End If
            i += 1
        End While
        activeView.DockHandler.Activate()
        _view.uiDockPanel.ResumeLayout()
    End Sub

    Private Sub RemoveTestLayers()

        'Build the list of layers to be removed
        Dim contentList As New ArrayList()
        ' Matching views are collected first and closed afterwards, since closing a content while
        ' enumerating Contents would change the collection; test views named PLC Code or Decoded
        ' PLC stay open.
        Dim docContent As DockContentCollection = _view.uiDockPanel.Contents
        For Each content As DockContent In docContent
            If (content.Tag IsNot Nothing) Then
                If (content.Tag.ToString() = "TestView") Then
                    If (content.Text <> "PLC Code") AndAlso
                       (content.Text <> "Decoded PLC") Then
                        contentList.Add(content)
                    End If
                End If
            End If
        Next

        For i As Integer = 0 To contentList.Count - 1
            Dim wrkContent As DockContent = DirectCast(contentList(i), DockContent)
            wrkContent.Close()
            wrkContent.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Matches of the last search in layer order; _findEnumerator walks this list, and both are
    ''' reset by every new search.
    ''' </summary>
    Private ReadOnly _findList As New List(Of GoObject)
    ''' <summary>
    ''' A value-type enumerator held in a field, so MoveNext advances the stored position itself.
    ''' </summary>
    Private _findEnumerator As List(Of GoObject).Enumerator
    Private WithEvents _findDialog As LogicFindDialog = Nothing

    Friend Sub Find()
        ' One dialog instance is reused while open: a visible one gets focus, a hidden one is
        ' shown owned by the designer.
        If _findDialog Is Nothing Then
            _findDialog = New LogicFindDialog()
        End If
        If _findDialog.Visible Then
            _findDialog.Focus()
        Else
            _findDialog.Show(_view)
        End If
    End Sub

    ''' <summary>
    ''' Dropping the reference lets the next Find make a new dialog.
    ''' </summary>
    Private Sub FindDialogClosed() Handles _findDialog.Closed
        _findDialog = Nothing
    End Sub

    Private Sub Find(searchTerm As String) Handles _findDialog.FindClicked
        _findList.Clear()
        _findEnumerator = Nothing
        ' Matching is case-insensitive by upper-casing both sides, and a blank or whitespace-only
        ' term finds nothing.
        searchTerm = searchTerm.ToUpper()
        If Not String.IsNullOrWhiteSpace(searchTerm) Then
            ' Every layer of the graph document is scanned; Select Case True takes the first
            ' branch whose test holds, so an object that is a logic block is matched only on the
            ' block fields.
            For Each layer As GoLayer In DiagramController.GraphDoc.Layers
                For Each goObj As GoObject In layer.GetEnumerator()
                    Select Case True
                        Case TypeOf goObj Is LogicBlocksBase
                            Dim block As LogicBlocksBase = DirectCast(goObj, LogicBlocksBase)
                            ' Blocks match on tooltip, user point name, element name or text.
                            If DirectCast(block, BaslerGoNode).ToolTipText.ToUpper().Contains(searchTerm) OrElse block.UserPointName.ToUpper().Contains(searchTerm) OrElse block.ElementName.ToUpper().Contains(searchTerm) OrElse block.Text.ToUpper().Contains(searchTerm) Then
                                _findList.Add(goObj)
                            End If
                        Case TypeOf goObj Is LogicInOutsBase
                            Dim inOut As LogicInOutsBase = DirectCast(goObj, LogicInOutsBase)
                            ' In/out items match on tooltip, user point name, point name or text.
                            If DirectCast(inOut, BaslerGoNode).ToolTipText.ToUpper().Contains(searchTerm) OrElse inOut.UserPointName.ToUpper().Contains(searchTerm) OrElse inOut.PointName.ToUpper().Contains(searchTerm) OrElse inOut.Text.ToUpper().Contains(searchTerm) Then
                                _findList.Add(goObj)
                            End If
                        ' Gates and edges match on tooltip or user point name only.
                        Case TypeOf goObj Is LogicGate OrElse TypeOf goObj Is LogicEdge
                            Dim node As BaslerGoNode = DirectCast(goObj, BaslerGoNode)
                            If node.ToolTipText.ToUpper().Contains(searchTerm) OrElse node.UserPointName.ToUpper().Contains(searchTerm) Then
                                _findList.Add(goObj)
                            End If
                        ' Comments match on their text alone, with the test folded into the case
                        ' itself.
                        Case TypeOf goObj Is GoComment AndAlso DirectCast(goObj, GoComment).Text.ToUpper().Contains(searchTerm)
                            _findList.Add(goObj)
                    End Select
                Next
            Next
        End If

        ' The enumerator is moved to the first match and that object is shown; with no matches
        ' nothing is shown and the enumerator stays reset.
        If _findList.Count > 0 Then
            _findEnumerator = _findList.GetEnumerator()
            _findEnumerator.MoveNext()
            ShowBlockInView(_findEnumerator.Current)
        End If
    End Sub

    Friend Sub FindNext() Handles _findDialog.FindNextClicked
        ' Steps to the next match; past the last one, or with an empty list, the search is rerun
        ' from the dialog's text and so wraps round, e.g. with three matches the fourth Find Next
        ' shows the first again.
        If _findList.Count > 0 AndAlso _findEnumerator.MoveNext() Then
            ShowBlockInView(_findEnumerator.Current)
        Else
            Find(_findDialog.uiSearchString.Text)
        End If
    End Sub

    Private Sub ShowBlockInView(block As GoObject)
        If block IsNot Nothing Then
            For Each layerView As LogicLayerView In _view.uiDockPanel.Documents
                ' The layer view whose identifier matches the object's layer is shown, then the
                ' current view scrolls to the object's bounds and selects it; the loop ends at
                ' that first match.
                If block.Layer.Identifier.ToString() = layerView.NodeLayerIdentifier Then
                    ' Focus is read before Show, because showing the layer tab can take focus from
                    ' the dialog; it is handed back afterwards so the user can keep pressing Find
                    ' Next.
                    Dim dialogHasFocus As Boolean = _findDialog IsNot Nothing AndAlso _findDialog.ContainsFocus
                    layerView.Show()
                    _view.GetCurrentGoView().ScrollRectangleToVisible(block.Bounds)
                    _view.GetCurrentGoView().Selection.Select(block)
                    If dialogHasFocus Then
                        _findDialog.Focus()
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
