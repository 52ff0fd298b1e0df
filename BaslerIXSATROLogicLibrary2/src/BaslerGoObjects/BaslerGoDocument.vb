' Keeps a logic diagram's bookkeeping in step with the diagram as it is edited, and checks pastes
' and whole diagrams against what the device allows. OnChanged receives each document change.
' Hints 901 to 904 go to the ChangedObject, InsertedObject, RemovedObject and ChangedObjectLayer
' handlers as the change happens; these stamp layer identifiers and keep the off-page and
' hardware-output trackers current. Three transaction-level hints hand a compound edit to
' UpdateLogicData, which adjusts node, link and invalid-object counts in the bean counter, in
' reverse for undo. CopyFromCollection can refuse a paste before the base copy runs, and
' IsValidDiagram and IsLogicLayerValid read the counts afterwards.
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.TracerX
Imports Northwoods.Go

Namespace BaslerGoObjects
''' <summary>
''' A serializable GoDocument; the protected, lock-status and simulation flags below carry the
''' Implements clauses for ILogicDocument.
''' </summary>
<Serializable()> Friend Class BaslerGoDocument
    Inherits GoDocument
    Implements ILogicDocument

    ''' <summary>
    ''' Marked NonSerialized so the logger is left out when the document itself is serialized.
    ''' </summary>
    <NonSerialized()> Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.BaslerGoObjects.BaslerGoDocument")
#Region "Private class declaration"
    ''' <summary>
    ''' A per-point-name tally built by CopyFromCollection through AddOutputCount. Count is the
    ''' number of outputs with this PointName in the collection being pasted, later added to the
    ''' connectors the hardware tracker already holds for that point.
    ''' </summary>
    Private Class OutputItem
        Public PointName As String
        Public Count As Integer

        Public Sub New(ByVal name As String, ByVal initialCount As Integer)
            PointName = name
            Count = initialCount
        End Sub
    End Class
#End Region

#Region "Private data members"
    ''' <summary>
    ''' Used to name the device in the closing sentence of IsValidDiagram's error message; it stays
    ''' Nothing in a clipboard document.
    ''' </summary>
    Private _deviceName As String
    ''' <summary>
    ''' True for a document made by the parameterless constructor. OnChanged tests it and then skips
    ''' the whole logic-data dispatch, so the trackers below, which stay Nothing in that case, are
    ''' not touched by change events.
    ''' </summary>
    Private _isCLipboardDiagram As Boolean

    ''' <summary>
    ''' These five references come from the controller's DeviceData and describe the device: which
    ''' logic variables, components and function elements it supports and their enabled status, plus
    ''' the numeric limits used by the paste and validity checks.
    ''' </summary>
    Private ReadOnly _deviceLogicVariables As DeviceData.DeviceLogicVariables
    Private ReadOnly _logicComponents As DeviceData.LogicComponents
    Private ReadOnly _logicConstraints As DeviceData.LogicConstraints
    Private ReadOnly _logicUserSettings As DeviceData.LogicUserSettings
    Private ReadOnly _logicElements As DeviceData.LogicElements
    ''' <summary>
    ''' Holds running totals and per-layer counts of nodes, links, unlinked ports and invalid
    ''' objects, plus multi-port gate input counts and counter/timer number usage. UpdateLogicData
    ''' and the change handlers keep it current; the validity checks and the paste check read it.
    ''' </summary>
    Private ReadOnly _beanCounter As DiagramData.BeanCounter
    ''' <summary>
    ''' Created from the device's FeedbackStartingBPI and exposed through FeedbackBPITracker.
    ''' </summary>
    Private ReadOnly _feedbackBPITracker As DiagramData.LogicBPITracker
    ''' <summary>
    ''' Records hardware output points with their output connectors, OR-gate details and
    ''' single-connector links; the insert, change and remove handlers update it, and the paste
    ''' check reads the connector count per point name.
    ''' </summary>
    Private ReadOnly _hardwareOutputs As DiagramData.HardwareOutputTracker
    ''' <summary>
    ''' Layer markers looked up by GoLayer identifier; the handlers turn an object's layer
    ''' identifier into the marker's Name, DisplayName and ViewIDNumber for the trackers and the
    ''' bean counter.
    ''' </summary>
    Private ReadOnly _logicLayers As DiagramData.LogicLayers
    ''' <summary>
    ''' Entries keyed by off-page point name, holding the output's layer and invisible-port PartID,
    ''' the number of inputs and the layers where the name is used.
    ''' </summary>
    Private ReadOnly _offPageTracker As DiagramData.OffPageTracker
    ''' <summary>
    ''' Source of OutputID numbers for point-based output blocks inserted without one; it is seeded
    ''' with 0.
    ''' </summary>
    Private ReadOnly _outputConnectorTracker As DiagramData.LogicBPITracker
#End Region

#Region "Properties"

    ''' <summary>
    ''' These device-data properties, like the tracker properties below, return Nothing on a
    ''' clipboard document, because only the controller constructor assigns the ReadOnly fields
    ''' behind them.
    ''' </summary>
    Public ReadOnly Property DeviceLogicVariables() As DeviceData.DeviceLogicVariables
        Get
            Return _deviceLogicVariables
        End Get
    End Property

    Public ReadOnly Property LogicComponents() As DeviceData.LogicComponents
        Get
            Return _logicComponents
        End Get
    End Property

    Public ReadOnly Property LogicUserSettings() As DeviceData.LogicUserSettings
        Get
            Return _logicUserSettings
        End Get
    End Property

    ''' <summary>
    ''' Friend access keeps the diagram trackers inside the library; callers must expect Nothing
    ''' when the document was built for the clipboard.
    ''' </summary>
    Friend ReadOnly Property BeanCounter() As DiagramData.BeanCounter
        Get
            Return _beanCounter
        End Get
    End Property

    Friend ReadOnly Property FeedbackBPITracker() As DiagramData.LogicBPITracker
        Get
            Return _feedbackBPITracker
        End Get
    End Property

    Friend ReadOnly Property HardwareOutputs() As DiagramData.HardwareOutputTracker
        Get
            Return _hardwareOutputs
        End Get
    End Property

    Friend ReadOnly Property LogicLayers() As DiagramData.LogicLayers
        Get
            Return _logicLayers
        End Get
    End Property

    Friend ReadOnly Property OffPageTracker() As DiagramData.OffPageTracker
        Get
            Return _offPageTracker
        End Get
    End Property

    Friend ReadOnly Property OutputConnectorTracker() As DiagramData.LogicBPITracker
        Get
            Return _outputConnectorTracker
        End Get
    End Property

    ''' <summary>
    ''' Both constructors set the password to an empty string; the other flags and the colour, scale
    ''' and delay settings keep their default False or 0 until set from outside, except TestMode,
    ''' which the controller constructor copies from the controller.
    ''' </summary>
    Public Property LogicDocumentPassword As String
    Public Property LogicDocumentProtected As Boolean Implements ILogicDocument.LogicDocumentProtected
    Public Property LogicDocumentShowLockStatus As Boolean Implements ILogicDocument.LogicDocumentShowLockStatus
    Public Property SimulationMode As Boolean Implements ILogicDocument.SimulationMode
    ''' <summary>
    ''' When True, the change handlers call RefreshTestInfo on affected blocks, ports and links so
    ''' their test display follows each edit.
    ''' </summary>
    Public Property TestMode As Boolean
    Public Property ValidPLCCodeGenerated As Boolean

    Public Property Logic0Color As Integer
    Public Property Logic1Color As Integer
    Public Property TextColor As Integer
    Public Property CountScaleFactor As Integer
    Public Property TimeScaleFactor As Integer
    Public Property SimulationDelay As Integer

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Leaves every ReadOnly device-data and tracker field Nothing. CopyFromCollection sees the
    ''' Nothing bean counter and goes straight to the base copy, and OnChanged skips its bookkeeping
    ''' through _isCLipboardDiagram.
    ''' </summary>
    Public Sub New()
        'Used when doing a copy from the end-user diagram to the clipboard document.
        'No logic data is gathered in this instance
        LogicDocumentPassword = String.Empty
        _isCLipboardDiagram = True
    End Sub

    ''' <summary>
    ''' Builds the editable diagram for one device. Device description objects are taken from the
    ''' controller's DeviceData, new trackers are created for this diagram, and the layer collection
    ''' and TestMode come from the controller, so the controller's DeviceData, DeviceRules and
    ''' LogicLayers must be available before this runs.
    ''' </summary>
    Public Sub New(ByVal diagramController As LogicDiagramController)
        'Used when creating the end-user diagram.
        'The logic data is gathered when in this instance.
        LogicDocumentPassword = String.Empty
        _isCLipboardDiagram = False
        ' Part IDs must be maintained because the handlers find links, observed blocks and other
        ' parts with FindPart by PartID, and off-page outputs and multi-port-gate input ports
        ' store PartIDs.
        MaintainsPartID = True
        ' The document name is built from DeviceRules, while _deviceName below comes from
        ' DeviceData; a device named X gives the name "X Logic".
        Name = String.Format("{0} Logic", diagramController.DeviceRules.DeviceName)

        'Document specific variables
        _deviceName = diagramController.DeviceData.DeviceName

        'Setup local varables that contain information about the device
        _logicComponents = diagramController.DeviceData.LogicComponents
        _logicConstraints = diagramController.DeviceData.LogicConstraints
        _logicElements = diagramController.DeviceData.LogicElements
        _logicUserSettings = diagramController.DeviceData.LogicUserSettings
        _deviceLogicVariables = diagramController.DeviceData.DeviceLogicVariables

        'Setup local variables that hold data about a diagram
        _beanCounter = New DiagramData.BeanCounter(diagramController)
        _hardwareOutputs = New DiagramData.HardwareOutputTracker(diagramController.DeviceData.HardwareOutputs)
        _feedbackBPITracker = New DiagramData.LogicBPITracker(diagramController.DeviceData.LogicConstraints.FeedbackStartingBPI)
        _logicLayers = diagramController.LogicLayers
        _offPageTracker = New DiagramData.OffPageTracker
        ' OutputID numbering starts at 0 here, unlike the feedback tracker above, which starts at
        ' the device's FeedbackStartingBPI.
        _outputConnectorTracker = New DiagramData.LogicBPITracker(0)

        TestMode = diagramController.TestMode

    End Sub
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Scans every object in every layer and returns the first OffPageOutput whose PointName equals
    ''' name, or Nothing when none matches. The cost grows with the size of the diagram; the insert
    ''' and remove handlers call it to make an output redraw its border after an input with its name
    ''' is added or removed.
    ''' </summary>
    Public Function GetOffPageOutput(ByVal name As String) As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput
        Dim offPageOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput = Nothing
        Dim it As GoLayerCollectionObjectEnumerator = GetEnumerator()

        Try
            While it.MoveNext()
                Dim obj As GoObject = it.Current
                If TypeOf obj Is GoNode Then
                    Dim node As GoNode = DirectCast(obj, GoNode)

                    If TypeOf node Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput Then
                        Dim temp As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput = DirectCast(node, Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput)

                        If temp.PointName = name Then
                            ' rely on PointName being unique, so we can stop now
                            offPageOutput = temp
                            Exit While
                        End If
                    End If
                End If
            End While
        Finally
            ' Disposed in Finally so the enumerator is released whether the loop ends by Exit
            ' While, by running out of objects or through an exception.
            it.Dispose()
        End Try

        Return offPageOutput
    End Function

    ''' <summary>
    ''' Nothing or an empty layerName checks diagram-wide totals and also PartialCompileError; a
    ''' layer name checks that layer's counts and the gates and off-page outputs on that layer,
    ''' without PartialCompileError. For example, with one unlinked input port on layer A and none
    ''' elsewhere, the check for A and the all-layers check return False, while the check for
    ''' another layer returns True.
    ''' </summary>
    Public Function IsLogicLayerValid(Optional ByVal layerName As String = "") As Boolean
        Dim isValid As Boolean = True

        'This will only check one layer if sent in and ALL layers if no name is given
        If String.IsNullOrEmpty(layerName) Then
            ' In this all-layers branch the off-page check is given the literal "**EMPTY**"
            ' instead of an empty string, the same argument IsValidDiagram passes.
            If _beanCounter.Totals.UnLinkedInputPorts <> 0 OrElse _
               _beanCounter.Totals.UnLinkedOutputPorts <> 0 OrElse _
               _beanCounter.Totals.InvalidLogicObjects <> 0 OrElse _
               _beanCounter.Totals.InvalidInternalLogicNodes <> 0 OrElse _
               _beanCounter.MultiPortGates.CheckForEmptyPorts("") OrElse _
               _offPageTracker.UnLinkedOffPageOutputs("**EMPTY**") <> 0 OrElse _
               _beanCounter.PartialCompileError Then
                isValid = False
            End If
        Else
            ' Per-layer counts come from the bean counter's entry for layerName; the gate and
            ' off-page checks receive the same name.
            If _beanCounter.Item(layerName).UnLinkedInputPorts <> 0 Or _
               _beanCounter.Item(layerName).UnLinkedOutputPorts <> 0 Or _
               _beanCounter.Item(layerName).InvalidLogicObjects <> 0 OrElse _
               _beanCounter.Item(layerName).InvalidInternalLogicNodes <> 0 OrElse _
               _beanCounter.MultiPortGates.CheckForEmptyPorts(layerName) OrElse _
               _offPageTracker.UnLinkedOffPageOutputs(layerName) <> 0 Then
                isValid = False
            End If
        End If

        Return isValid
    End Function

    ''' <summary>
    ''' Returns False when any diagram-wide check fails, whether or not a message is shown;
    ''' showMessages only decides whether the message box appears. Unlike IsLogicLayerValid it also
    ''' calls LogicComponentErrorCheck with the device's latch limit, and it does not look at
    ''' PartialCompileError.
    ''' </summary>
    Public Function IsValidDiagram(ByVal showMessages As Boolean) As Boolean
        Dim isValid As Boolean = True

        If _beanCounter.Totals.UnLinkedInputPorts <> 0 OrElse _
           _beanCounter.Totals.UnLinkedOutputPorts <> 0 OrElse _
           _beanCounter.Totals.InvalidLogicObjects <> 0 OrElse _
           _beanCounter.Totals.InvalidInternalLogicNodes <> 0 OrElse _
           _beanCounter.MultiPortGates.CheckForEmptyPorts("") OrElse _
           _offPageTracker.UnLinkedOffPageOutputs("**EMPTY**") <> 0 OrElse _
           _beanCounter.LogicComponentErrorCheck(_logicConstraints.LogicLatchesAvailable) Then

            If showMessages Then
                ' Each failed check adds one paragraph. Two CR/LF pairs go before a paragraph only
                ' when text is already present, so the first paragraph starts without a gap and
                ' the later ones are separated by a blank line.
                Dim message As New System.Text.StringBuilder

                If _beanCounter.Totals.UnLinkedOutputPorts <> 0 Then
                    message.Append(String.Format(MLString.ml_string(191, "Error - The logic diagram contains {0} logic output port(s) that must be connected to a logic input port."),
                                        _beanCounter.Totals.UnLinkedOutputPorts))
                End If

                If _beanCounter.Totals.UnLinkedInputPorts <> 0 Then
                    If message.Length <> 0 Then
                        message.Append(vbCrLf)
                        message.Append(vbCrLf)
                    End If
                    message.Append(String.Format(MLString.ml_string(192, "Error - The logic diagram contains {0} logic input ports(s) that must be connected to a logic output port."),
                                            _beanCounter.Totals.UnLinkedInputPorts))
                End If

                If _beanCounter.Totals.InvalidLogicObjects <> 0 Then
                    If message.Length <> 0 Then
                        message.Append(vbCrLf)
                        message.Append(vbCrLf)
                    End If
                    message.Append(String.Format(MLString.ml_string(193, "Error - The logic diagram contains {0} logic object(s) that are not valid in the current diagram."),
                                            _beanCounter.Totals.InvalidLogicObjects))
                End If

                If _beanCounter.Totals.InvalidInternalLogicNodes <> 0 Then
                    If message.Length <> 0 Then
                        message.Append(vbCrLf)
                        message.Append(vbCrLf)
                    End If
                    message.Append(String.Format(MLString.ml_string(511, "Error - The logic diagram contains {0} logic object(s) that are not able to be reached from a logic input."),
                                            _beanCounter.Totals.InvalidInternalLogicNodes))
                End If

                If _beanCounter.MultiPortGates.CheckForEmptyPorts("") Then
                    If message.Length <> 0 Then
                        message.Append(vbCrLf)
                        message.Append(vbCrLf)
                    End If
                    ' The condition uses CheckForEmptyPorts, while the number shown comes from
                    ' GatesWithEmptyPortsCount.
                    message.Append(String.Format(MLString.ml_string(194, "Error - The logic diagram contains {0} logic gate(s) that contains unused input ports."),
                                            _beanCounter.MultiPortGates.GatesWithEmptyPortsCount()))
                End If

                If _offPageTracker.UnLinkedOffPageOutputs("**EMPTY**") <> 0 Then
                    If message.Length <> 0 Then
                        message.Append(vbCrLf)
                        message.Append(vbCrLf)
                    End If
                    message.Append(String.Format(MLString.ml_string(195, "Error - The logic diagram contains {0} Off-Page output(s) that does not have an Off-Page input with the same name in the current diagram."),
                                            _offPageTracker.UnLinkedOffPageOutputs("**EMPTY**")))
                End If

                ' The latch-limit text comes back from the bean counter; an empty result adds no
                ' paragraph.
                Dim sError As String = _beanCounter.LogicComponentErrorMessage(_logicConstraints.LogicLatchesAvailable)
                If sError.Length > 0 Then
                    If message.Length <> 0 Then
                        message.Append(vbCrLf)
                        message.Append(vbCrLf)
                    End If
                    message.Append(sError)
                End If

                ' The closing sentence naming the device is appended in every case after a blank
                ' line, so the box always ends with it.
                message.Append(vbCrLf)
                message.Append(vbCrLf)
                message.Append(String.Format(MLString.ml_string(196, "The logic diagram will be saved to the settings file but no logic code will be generated for the {0} device."),
                                        _deviceName))

                MessageBox.Show(message.ToString(), MLString.ml_string(197, "Logic Diagram Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            isValid = False
        End If

        Return isValid
    End Function

    ''' <summary>
    ''' Renames every OffPageInput named oldName to newName. The bean counter's off-page input names
    ''' are adjusted once per matching input, so three inputs named oldName produce three
    ''' RemoveOffPageNode calls for the old name and three AddOffPageNode calls for the new one. The
    ''' ChangedObject handler calls this after an OffPageOutput is renamed.
    ''' </summary>
    Public Sub RenameOffPageInputs(ByVal oldName As String, ByVal newName As String)
        Dim oldSkipUndo As Boolean = SkipsUndoManager
        ' Undo recording is turned off so the cascaded renames are not recorded as separate
        ' undoable edits; the previous setting is put back afterwards, rather than False, so a
        ' caller that had already suspended undo keeps it suspended.
        SkipsUndoManager = True

        Dim it As GoLayerCollectionObjectEnumerator = GetEnumerator()
        Try
            While it.MoveNext()
                Dim obj As GoObject = it.Current
                If TypeOf obj Is GoNode Then
                    Dim node As GoNode = DirectCast(obj, GoNode)

                    If TypeOf node Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput Then
                        Dim temp As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput = DirectCast(node, Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput)

                        If temp.PointName = oldName Then
                            ' Removing the old name before ChangeOffPageName and adding the new
                            ' name after it keeps each input counted under a single name at every
                            ' step.
                            _beanCounter.LogicNodes.RemoveOffPageNode(oldName, DiagramData.LogicNodes.OffPageType.OffPageInput)
                            temp.ChangeOffPageName(newName)
                            _beanCounter.LogicNodes.AddOffPageNode(newName, DiagramData.LogicNodes.OffPageType.OffPageInput)
                        End If
                    End If
                End If
            End While
        Finally
            it.Dispose()
        End Try

        SkipsUndoManager = oldSkipUndo
    End Sub
#End Region

#Region "Override methods"
    ''' <summary>
    ''' Checks a paste before anything is copied. On a clipboard document the bean counter is
    ''' Nothing and the base copy runs directly. Otherwise distinct problems are collected; if any
    ''' were found they are shown together, UserFlags is set to -1 and an empty GoCopyDictionary is
    ''' returned, so no objects are copied. With no problems UserFlags becomes 0 and the base copy
    ''' runs.
    ''' </summary>
    Public Overrides Function CopyFromCollection(ByVal coll As IGoCollection, ByVal copyableOnly As Boolean, ByVal dragging As Boolean, ByVal offset As SizeF, ByVal env As GoCopyDictionary) As GoCopyDictionary
        If _beanCounter IsNot Nothing Then
            Dim errorMessages As New ArrayList()

            ' Tallies of pasted timers, counters (counted in orGates), logic latches and toggle
            ' latches, compared after the loop with what the diagram already holds.
            Dim orGates As Integer = 0
            Dim latches As Integer = 0
            Dim toggleLatches As Integer = 0
            Dim timers As Integer = 0

            ' One sorted list per point-based output kind, keyed by point name and holding
            ' OutputItem tallies; they are filled by AddOutputCount and compared with the device's
            ' per-point input limit.
            Dim physicalOutputs As New SortedList()
            Dim remoteOutputs As New SortedList()
            Dim logicCtrlOutputs As New SortedList()
            Dim scadaOutputs As New SortedList()

            ' -1 means no overall node limit. When a limit applies, every object in the pasted
            ' collection counts toward it: limit 200, 195 nodes already counted and 6 pasted
            ' objects gives 201, which fails. The per-object checks are then skipped, so this is
            ' the only message.
            If _logicConstraints.OverallNodeCountLimit <> -1 AndAlso _
               (coll.Count + _beanCounter.Totals.LogicNodes) > _logicConstraints.OverallNodeCountLimit Then
                errorMessages.Add(MLString.ml_string(198, "Maximum number of Logic Nodes exceeded."))
            Else
                Dim errorMessage As String = String.Empty
                ' Each object yields at most one message per pass: errorMessage is cleared at the
                ' bottom of the loop, and the function-block checks stop at the first failure
                ' because each later check runs only while errorMessage is empty. The specific
                ' types are tested before the ILogicComponent and LogicInOutsBase branches because
                ' objects of those types are also cast to these broader types.
                For Each obj As GoObject In coll
                    ' A timer whose component name is missing from the device's component list is
                    ' reported; when the name is present the timer is added to the timer tally.
                    If TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicTimer Then
                        Dim timerName As String = DirectCast(obj, ILogicComponent).ComponentName
                        If _logicComponents.Contains(timerName) Then
                            If _logicComponents.Item(timerName).EnabledStatus <> 0 OrElse _
                                        _logicComponents.Item(timerName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber OrElse _
                                        _logicComponents.Item(timerName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                                timers += 1
                            Else
                                errorMessage = MLString.ml_string(199, "Logic Timers are not enabled in this device.")
                            End If
                        Else
                            errorMessage = MLString.ml_string(199, "Logic Timers are not enabled in this device.")
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicComponents.Counter Then
                        Dim counterName As String = DirectCast(obj, ILogicComponent).ComponentName
                        If _logicComponents.Contains(counterName) Then
                            If _logicComponents.Item(counterName).EnabledStatus <> 0 OrElse _
                                        _logicComponents.Item(counterName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber OrElse _
                                        _logicComponents.Item(counterName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                                orGates += 1
                            Else
                                errorMessage = MLString.ml_string(200, "Logic Counters are not enabled in this device.")
                            End If
                        Else
                            errorMessage = MLString.ml_string(200, "Logic Counters are not enabled in this device.")
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicPriorityLatch Then
                        Dim latchName As String = DirectCast(obj, ILogicComponent).ComponentName
                        If _logicComponents.Contains(latchName) Then
                            If _logicComponents.Item(latchName).EnabledStatus <> 0 OrElse _
                                        _logicComponents.Item(latchName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber OrElse _
                                        _logicComponents.Item(latchName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                                latches += 1
                            Else
                                errorMessage = MLString.ml_string(201, "Logic Latches are not enabled in this device.")
                            End If
                        Else
                            errorMessage = MLString.ml_string(201, "Logic Latches are not enabled in this device.")
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicComponents.ToggleLatch Then
                        Dim latchName As String = DirectCast(obj, ILogicComponent).ComponentName
                        If _logicComponents.Contains(latchName) Then
                            If _logicComponents.Item(latchName).EnabledStatus <> 0 OrElse _
                                        _logicComponents.Item(latchName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber OrElse _
                                        _logicComponents.Item(latchName).EnabledStatus <> LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                                toggleLatches += 1
                            Else
                                errorMessage = MLString.ml_string(526, "Toggle Latches are not enabled in this device.")
                            End If
                        Else
                            errorMessage = MLString.ml_string(526, "Toggle Latches are not enabled in this device.")
                        End If
                    ElseIf TypeOf obj Is ILogicComponent Then
                        Dim componentName As String = DirectCast(obj, ILogicComponent).ComponentName
                        If Not _logicComponents.Contains(componentName) Then
                            errorMessage = String.Format(MLString.ml_string(202, "{0}s are not enabled in this device."), componentName)
                        Else
                            Dim status As LogicHelpers.EnabledStatusEnum = _logicComponents.Item(componentName).EnabledStatus
                            If status = 0 OrElse _
                               status = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber OrElse _
                               status = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue Then
                                errorMessage = String.Format(MLString.ml_string(202, "{0}s are not enabled in this device."), componentName)
                            End If
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicFunctions.LogicFunctionBlock Then
                        Dim funcBlock As Basler.IXSATRO.LogicLibrary2.LogicFunctions.LogicFunctionBlock = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicFunctions.LogicFunctionBlock)
                        Dim componentName As String = funcBlock.ElementName
                        Dim componentVersion As Integer = funcBlock.Version

                        If Not _logicElements.ElementSupported(componentName) Then
                            errorMessage = String.Format(MLString.ml_string(203, "This device does not support the '{0}' logic function."), componentName)
                        End If

                        If errorMessage = String.Empty Then
                            If _logicElements.Contains(componentName, componentVersion) Then
                                Dim status As LogicHelpers.EnabledStatusEnum = _logicElements.Item(componentName, componentVersion).EnabledStatus
                                If status = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue OrElse _
                                   status = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber OrElse _
                                   status = 0 Then
                                    errorMessage = String.Format(MLString.ml_string(204, "This device does not support the version of the '{0}' logic function that you are pasting in."), componentName)
                                End If
                            Else
                                errorMessage = String.Format(MLString.ml_string(204, "This device does not support the version of the '{0}' logic function that you are pasting in."), componentName)
                            End If
                        End If

                        If errorMessage = String.Empty Then
                            ' The node count key joins name and version with a colon, so version 2
                            ' of an element named F is looked up as "F:2"; a nonzero count means
                            ' the function is already on the diagram.
                            If _beanCounter.LogicNodes.GetNodeCount(String.Format("{0}:{1}", componentName, componentVersion)) <> 0 Then
                                errorMessage = String.Format(MLString.ml_string(205, "The '{0}' logic function is already used in this logic diagram."), componentName)
                            End If
                        End If

                        If errorMessage = String.Empty Then
                            ' ViewIDField is read from the same name/version entry confirmed
                            ' present above; the errorMessage guard keeps this lookup from running
                            ' when that entry was missing.
                            If Not LogicHelpers.ViewIDIncludedInViewIDRange(_logicLayers.ActiveLayerViewIDNumber, _logicElements.Item(componentName, componentVersion).ViewIDField) Then
                                errorMessage = String.Format(MLString.ml_string(206, "The {0} logic function can not be pasted onto the {1} view."), componentName, _logicLayers.ActiveLayerDisplayName)
                            End If
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput Then
                        Dim offPageOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput)

                        ' Off-page I/O must be enabled for the device. An output's name must not
                        ' already be tracked as an output, which keeps the point names unique that
                        ' GetOffPageOutput relies on when it stops at the first match.
                        If _logicConstraints.OffPageIOEnabled Then
                            If _offPageTracker.ContainsOutput(offPageOutput.PointName) Then
                                errorMessage = String.Format(MLString.ml_string(207, "The Off-Page Output named '{0}' already exists in this logic diagram."), offPageOutput.PointName)
                            End If
                        Else
                            errorMessage = MLString.ml_string(208, "Off-Page Outputs are not supported in this device.")
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput Then
                        Dim offPageInput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput)

                        ' An input is accepted only if the tracker already has an entry under its
                        ' name. The tracker reflects the diagram before this paste, because pasted
                        ' objects are inserted only by the base copy, so an output in the same
                        ' pasted collection does not yet satisfy this check.
                        If _logicConstraints.OffPageIOEnabled Then
                            If Not _offPageTracker.ContainsKey(offPageInput.PointName) Then
                                errorMessage = String.Format(MLString.ml_string(209, "The Off-Page Input named '{0}' can not be added to this logic diagram since an Off-Page Output with the same name does not exist."), offPageInput.PointName)
                            End If
                        Else
                            errorMessage = MLString.ml_string(210, "Off-Page Inputs are not supported in this device.")
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.PhysicalOutput Then
                        Dim physicalOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase)

                        If _deviceLogicVariables.LogicVariableSupported(physicalOutput.PointName) Then
                            Select Case _deviceLogicVariables.Item(physicalOutput.PointName).EnabledStatus
                                Case LogicHelpers.EnabledStatusEnum.Disabled,
                                     LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                     LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                    errorMessage = String.Format(MLString.ml_string(211, "The Physical Output with point name '{0}' is not supported in this device."),
                                                                 physicalOutput.PointName)
                                Case Else
                                    AddOutputCount(physicalOutputs, physicalOutput.PointName)
                            End Select
                        Else
                            errorMessage = String.Format(MLString.ml_string(211, "The Physical Output with point name '{0}' is not supported in this device."),
                                                         physicalOutput.PointName)
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.RemoteOutput Then
                        Dim remoteOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase)

                        If _deviceLogicVariables.LogicVariableSupported(remoteOutput.PointName) Then
                            Select Case _deviceLogicVariables.Item(remoteOutput.PointName).EnabledStatus
                                Case LogicHelpers.EnabledStatusEnum.Disabled,
                                     LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                     LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                    errorMessage = String.Format(MLString.ml_string(212, "The Remote Output with point name '{0}' is not supported in this device."),
                                                                 remoteOutput.PointName)
                                Case Else
                                    AddOutputCount(remoteOutputs, remoteOutput.PointName)
                            End Select
                        Else
                            errorMessage = String.Format(MLString.ml_string(212, "The Remote Output with point name '{0}' is not supported in this device."),
                                                         remoteOutput.PointName)
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.CtrlRelayOutput Then
                        Dim ctrlRelayOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase)

                        If _deviceLogicVariables.LogicVariableSupported(ctrlRelayOutput.PointName) Then
                            Select Case _deviceLogicVariables.Item(ctrlRelayOutput.PointName).EnabledStatus
                                Case LogicHelpers.EnabledStatusEnum.Disabled,
                                     LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                     LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                    errorMessage = String.Format(MLString.ml_string(213, "The Logic Control Relay Output with point name '{0}' is not supported in this device."),
                                                                 ctrlRelayOutput.PointName)
                                Case Else
                                    AddOutputCount(logicCtrlOutputs, ctrlRelayOutput.PointName)
                            End Select
                        Else
                            errorMessage = String.Format(MLString.ml_string(213, "The Logic Control Relay Output with point name '{0}' is not supported in this device."),
                                                         ctrlRelayOutput.PointName)
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts._61850Output Then
                        Dim scadaOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase)

                        If _deviceLogicVariables.LogicVariableSupported(scadaOutput.PointName) Then
                            Select Case _deviceLogicVariables.Item(scadaOutput.PointName).EnabledStatus
                                Case LogicHelpers.EnabledStatusEnum.Disabled,
                                     LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                     LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                    errorMessage = String.Format(MLString.ml_string(214, "The 61850 Protocol Output with point name '{0}' is not supported in this device."),
                                                                 scadaOutput.PointName)
                                Case Else
                                    AddOutputCount(scadaOutputs, scadaOutput.PointName)
                            End Select
                        Else
                            errorMessage = String.Format(MLString.ml_string(214, "The 61850 Protocol Output with point name '{0}' is not supported in this device."),
                                                         scadaOutput.PointName)
                        End If
                    ElseIf TypeOf obj Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase Then
                        Dim functionBlock As Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase = DirectCast(obj, Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicInOutsBase)

                        If _deviceLogicVariables.LogicVariableSupported(functionBlock.PointName) Then
                            Select Case _deviceLogicVariables.Item(functionBlock.PointName).EnabledStatus
                                Case LogicHelpers.EnabledStatusEnum.Disabled,
                                     LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                     LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                    If TypeOf obj Is LogicInOuts.FixedInput OrElse
                                       TypeOf obj Is LogicInOuts.PowerUpInitialize OrElse
                                       TypeOf obj Is LogicInOuts.SettingGroupChange Then
                                        errorMessage = String.Format(MLString.ml_string(215, "The Logic I/O function '{0}' is not supported in this device."),
                                                                     functionBlock.LogicCompMnemonicText)
                                    Else
                                        errorMessage = String.Format(MLString.ml_string(216, "The Logic I/O function '{0}' with point name '{1}' is not supported in this device."),
                                                                     functionBlock.LogicCompMnemonicText, functionBlock.PointName)
                                    End If
                            End Select
                        Else
                            If TypeOf obj Is LogicInOuts.FixedInput OrElse
                               TypeOf obj Is LogicInOuts.PowerUpInitialize OrElse
                               TypeOf obj Is LogicInOuts.SettingGroupChange Then
                                errorMessage = String.Format(MLString.ml_string(215, "The Logic I/O function '{0}' is not supported in this device."),
                                                             functionBlock.LogicCompMnemonicText)
                            Else
                                errorMessage = String.Format(MLString.ml_string(216, "The Logic I/O function '{0}' with point name '{1}' is not supported in this device."),
                                                             functionBlock.LogicCompMnemonicText, functionBlock.PointName)
                            End If
                        End If
                    End If

                    ' Messages are de-duplicated, so ten pasted timers on a device whose component
                    ' list lacks them produce a single "not enabled" line.
                    If errorMessage <> String.Empty Then
                        If Not errorMessages.Contains(errorMessage) Then
                            errorMessages.Add(errorMessage)
                        End If
                    End If
                    errorMessage = String.Empty
                Next

                ' Existing nodes counted under "Counter" plus pasted counters must not exceed the
                ' counters the tracker reports as available; 3 existing, 2 pasted and 4 available
                ' gives 5 > 4, which fails.
                If (_beanCounter.LogicNodes.GetNodeCount("Counter") + orGates) > _beanCounter.LogicCounterTimerTracker.TotalCountersAvailable Then
                    errorMessages.Add(MLString.ml_string(217, "Max number of Logic Counters exceeded."))
                End If

                ' A latch limit of -1 means unlimited and skips the check; toggle latches use
                ' their own limit the same way.
                If _logicConstraints.LogicLatchesAvailable <> -1 Then
                    If (latches + _beanCounter.LogicNodes.GetLogicLatchCount()) > _logicConstraints.LogicLatchesAvailable Then
                        errorMessages.Add(MLString.ml_string(218, "Max number of Logic Latches exceeded."))
                    End If
                End If

                If _logicConstraints.ToggleLatchesAvailable <> -1 Then
                    If (toggleLatches + _beanCounter.LogicNodes.GetToggleLatchCount) > _logicConstraints.ToggleLatchesAvailable Then
                        errorMessages.Add(MLString.ml_string(527, "Max number of Toggle Latches exceeded."))
                    End If
                End If

                ' Timers are compared with the tracker's total directly, with no -1 test.
                If (_beanCounter.LogicNodes.GetLogicTimerCount() + timers) > _beanCounter.LogicCounterTimerTracker.TotalTimersAvailable Then
                    errorMessages.Add(MLString.ml_string(219, "Max number of Logic Timers exceeded."))
                End If

                ' With a per-point input limit set (not -1), each pasted point's count is added to
                ' the connectors already recorded for that point name: limit 4, three existing
                ' connectors and two pasted outputs on the same point gives 5 > 4, which fails for
                ' that point.
                If _logicConstraints.MultiPortGateMaxInputLimit <> -1 Then
                    For Each entry As DictionaryEntry In physicalOutputs
                        Dim item As OutputItem = DirectCast(entry.Value, OutputItem)
                        If _hardwareOutputs.Item(item.PointName).OutputConnectors.Count + item.Count > _logicConstraints.MultiPortGateMaxInputLimit Then
                            errorMessages.Add(String.Format(MLString.ml_string(220, "Max number of Physical Outputs with point name {0} exceeded."), item.PointName))
                        End If
                    Next

                    For Each entry As DictionaryEntry In remoteOutputs
                        Dim item As OutputItem = DirectCast(entry.Value, OutputItem)
                        If _hardwareOutputs.Item(item.PointName).OutputConnectors.Count + item.Count > _logicConstraints.MultiPortGateMaxInputLimit Then
                            errorMessages.Add(String.Format(MLString.ml_string(221, "Max number of Remote Outputs with point name {0} exceeded."), item.PointName))
                        End If
                    Next

                    For Each entry As DictionaryEntry In logicCtrlOutputs
                        Dim item As OutputItem = DirectCast(entry.Value, OutputItem)
                        If _hardwareOutputs.Item(item.PointName).OutputConnectors.Count + item.Count > _logicConstraints.MultiPortGateMaxInputLimit Then
                            errorMessages.Add(String.Format(MLString.ml_string(222, "Max number of Logic Control Relay Outputs with point name {0} exceeded."), item.PointName))
                        End If
                    Next

                    For Each entry As DictionaryEntry In scadaOutputs
                        Dim item As OutputItem = DirectCast(entry.Value, OutputItem)
                        If _hardwareOutputs.Item(item.PointName).OutputConnectors.Count + item.Count > _logicConstraints.MultiPortGateMaxInputLimit Then
                            errorMessages.Add(String.Format(MLString.ml_string(223, "Max number of 61850 Protocol Outputs with point name {0} exceeded."), item.PointName))
                        End If
                    Next
                End If
            End If

            ' All collected messages are joined one per line under a single heading and shown in
            ' one error box.
            If errorMessages.Count > 0 Then
                Dim allErrorMessages As String = String.Empty
                For i As Integer = 0 To errorMessages.Count - 1
                    allErrorMessages &= errorMessages(i).ToString & vbCrLf
                Next

                MessageBox.Show(MLString.ml_string(224, "The paste operation has failed for the following reasons:") & vbCrLf & vbCrLf & allErrorMessages, MLString.ml_string(225, "Paste Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' UserFlags is left at -1 for a refused paste; the accepting path below sets it
                ' back to 0.
                UserFlags = -1
                Return New GoCopyDictionary
            End If
        End If

        UserFlags = 0
        Return MyBase.CopyFromCollection(coll, copyableOnly, dragging, offset, env)
    End Function

    ''' <summary>
    ''' Routes each change to the bookkeeping before the base handler runs. Hints 901 to 904 go to
    ''' the per-object handlers as the change happens. Hints 105 and 110 replay a compound edit
    ''' forward through UpdateLogicData, and 108 replays it in reverse with undo set, so the counts
    ''' can be rolled back as well as applied.
    ''' </summary>
    Protected Overrides Sub OnChanged(ByVal evt As GoChangedEventArgs)

        'Do not update logic data if it is a clipboard document since it will never
        'have hardware constraints, and is not be used to generate code.
        If _isCLipboardDiagram = False Then
            Select Case evt.Hint
                Case 901
                    OnDocumentChanged_ChangedObject(evt)

                Case 902
                    OnDocumentChanged_InsertedObject(evt)

                Case 903
                    OnDocumentChanged_RemovedObject(evt)

                Case 904
                    OnDocumentChanged_ChangedObjectLayer(evt)

                Case 105
                    UpdateLogicData(DirectCast(evt.Object, GoUndoManagerCompoundEdit), False)

                Case 108
                    UpdateLogicData(DirectCast(evt.Object, GoUndoManagerCompoundEdit), True)

                Case 110
                    UpdateLogicData(DirectCast(evt.Object, GoUndoManagerCompoundEdit), False)

            End Select
        End If

        ' The base OnChanged is reached on every path, including clipboard documents and hints not
        ' listed above.
        MyBase.OnChanged(evt)
    End Sub
#End Region

#Region "Private methods"
    ''' <summary>
    ''' Handles property changes on single objects. The first If/ElseIf chain is exclusive by object
    ''' kind: refreshable blocks, then each port type, then links, so a port branch runs only when
    ''' the changed object is not itself IGoObjectRefresh. The later blocks for off-page renames,
    ''' type changes, output connectors and gate input counts are tested independently and can also
    ''' fire for the same event.
    ''' </summary>
    Private Sub OnDocumentChanged_ChangedObject(ByVal evt As GoChangedEventArgs)
        If TypeOf evt.Object Is IGoObjectRefresh Then
            ' In test mode the block's test display is refreshed for the listed sub-hints,
            ' including gate inputs being added or removed.
            If TestMode Then
                If evt.SubHint = 2004 OrElse
                    evt.SubHint = 2303 OrElse
                    evt.SubHint = BaslerSubHints.LogicGateInputAdded OrElse
                    evt.SubHint = BaslerSubHints.LogicGateInputRemoved Then
                    DirectCast(evt.Object, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If

            ' After a counter or timer is renumbered, its user strings and enabled status are
            ' recomputed, because the status depends on the number as well as on the component.
            If TypeOf evt.Object Is LogicComponents.Counter OrElse TypeOf evt.Object Is LogicComponents.LogicTimer Then
                If evt.SubHint = BaslerSubHints.LogicCounterNumberChanged OrElse evt.SubHint = BaslerSubHints.LogicTimerNumberChanged Then
                    ' Make sure user strings are correct after renumbering
                    DirectCast(evt.Object, IGoObjectRefresh).RefreshUserStrings(_logicUserSettings)

                    ' Make sure that the renumbering did not change the enable status
                    Dim ioStatus As IObjectEnabledStatus = DirectCast(evt.Object, IObjectEnabledStatus)
                    Dim oldStatus As LogicHelpers.EnabledStatusEnum = ioStatus.EnabledStatus
                    Dim newStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled
                    If TypeOf evt.Object Is LogicComponents.Counter Then
                        ' Check if we are enabling this Counter
                        Dim currentKey As String() = ioStatus.GetKeyData().Split(","c)

                        ' The first comma-separated field of GetKeyData names the component. Only
                        ' when that component is Enabled does the tracker's status for this
                        ' counter number decide the final status.
                        newStatus = _logicComponents.Item(currentKey(0)).EnabledStatus
                        If newStatus = LogicHelpers.EnabledStatusEnum.Enabled Then
                            ' Now check if the counter number is enabled
                            Dim counter As LogicComponents.Counter = DirectCast(evt.Object, LogicComponents.Counter)
                            newStatus = Me._beanCounter.LogicCounterTimerTracker.GetCounterEnabledStatus(counter.CounterNumber)
                        End If
                    ElseIf TypeOf evt.Object Is LogicComponents.LogicTimer Then
                        'Check if we are enabling the Logic Timer
                        Dim currentKey As String() = ioStatus.GetKeyData().Split(","c)
                        newStatus = _logicComponents.Item(currentKey(0)).EnabledStatus
                        If newStatus = LogicHelpers.EnabledStatusEnum.Enabled Then
                            Dim timer As LogicComponents.LogicTimer = DirectCast(evt.Object, LogicComponents.LogicTimer)
                            newStatus = Me._beanCounter.LogicCounterTimerTracker.GetTimerEnabledStatus(timer.TimerNumber)
                        End If
                    End If

                    ' Changes are applied with undo recording off. The layer's invalid-object
                    ' count goes down by 1 if the old status was Disabled or one of the DisabledBy
                    ' values and up by 1 if the new one is: Enabled to Disabled adds 1, while
                    ' Disabled to DisabledByDeviceStyleNumber removes 1 and adds 1, for no net
                    ' change.
                    If oldStatus <> newStatus Then
                        Dim skipsUndo = Me.SkipsUndoManager
                        Me.SkipsUndoManager = True ' This is internal change; no need for an additional undo operation

                        Select Case oldStatus
                            Case LogicHelpers.EnabledStatusEnum.Disabled,
                                 LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                 LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                Me._beanCounter.RemoveInvalidLogicObject(_logicLayers.Item(ioStatus.LayerIdentifier).Name)
                        End Select

                        ' Change the status
                        ioStatus.SetEnabledStatus(newStatus, False)

                        Select Case newStatus
                            Case LogicHelpers.EnabledStatusEnum.Disabled,
                                 LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue,
                                 LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                                Me._beanCounter.AddInvalidLogicObject(_logicLayers.Item(ioStatus.LayerIdentifier).Name)
                        End Select

                        Me.SkipsUndoManager = skipsUndo
                    End If
                End If
            End If

        ElseIf TypeOf evt.Object Is AutoLinkingPort Then
            ' Port sub-hint 1713 refreshes the parent's test display in test mode; on an
            ' AutoLinkingPort it also re-records the parent HardwareOrGate's details in the
            ' hardware tracker.
            If evt.SubHint = 1713 Then
                If TestMode AndAlso TypeOf evt.GoObject.Parent Is IGoObjectRefresh Then
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                If TypeOf evt.GoObject.Parent Is Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate Then
                    _hardwareOutputs.UpdateOrGateDetails(DirectCast(evt.GoObject.Parent, Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate))
                End If
            End If
        ElseIf TypeOf evt.Object Is InputPort Then
            If evt.SubHint = 1713 Then
                If TestMode AndAlso TypeOf evt.GoObject.Parent Is IGoObjectRefresh Then
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If
                ' A HardwareOutput parent is re-recorded in the tracker; an input port on a
                ' MultiPortGate instead stores the gate's PartID, which stays valid because part
                ' IDs are maintained.
                If TypeOf evt.GoObject.Parent Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.HardwareOutput Then
                    _hardwareOutputs.UpdateHardwareOutput(DirectCast(evt.GoObject.Parent, Basler.IXSATRO.LogicLibrary2.LogicInOuts.HardwareOutput))
                ElseIf TypeOf evt.GoObject.ParentNode Is Basler.IXSATRO.LogicLibrary2.LogicComponents.MultiPortGate Then
                    DirectCast(evt.Object, InputPort).MultiPortGatePartID = DirectCast(evt.GoObject.ParentNode, GoNode).PartID
                End If
            End If

        ElseIf TypeOf evt.Object Is OutputPort Then
            If evt.SubHint = 1713 Then
                If TestMode AndAlso TypeOf evt.GoObject.Parent Is IGoObjectRefresh Then
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                ' An IOutputConnectorInfo parent is tested before HardwareOrGate, so a parent that
                ' matches both has only its connector re-recorded.
                If TypeOf evt.GoObject.Parent Is IOutputConnectorInfo Then
                    _hardwareOutputs.UpdateOutputConnector(DirectCast(evt.GoObject.Parent, IOutputConnectorInfo))
                ElseIf TypeOf evt.GoObject.Parent Is Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate Then
                    _hardwareOutputs.UpdateOrGateDetails(DirectCast(evt.GoObject.Parent, Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate))
                End If
            End If

        ElseIf TypeOf evt.Object Is InvisibleInputPort Then
            If evt.SubHint = 1713 Then
                If TestMode AndAlso TypeOf evt.GoObject.Parent Is IGoObjectRefresh Then
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If
        ElseIf TypeOf evt.Object Is InvisibleOutputPort Then
            If evt.SubHint = 1713 Then
                If TestMode AndAlso TypeOf evt.GoObject.Parent Is IGoObjectRefresh Then
                    DirectCast(evt.GoObject.Parent, IGoObjectRefresh).RefreshTestInfo(False)
                End If

                ' The off-page tracker entry keeps the PartID of the output's invisible port,
                ' refreshed here when that port changes.
                If TypeOf evt.GoObject.Parent Is LogicInOuts.OffPageOutput Then
                    Dim offPageOutput As Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput = DirectCast(evt.GoObject.Parent, Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageOutput)
                    _offPageTracker.Item(offPageOutput.PointName).InvisiblePortPartID = DirectCast(evt.Object, GoPort).PartID
                End If
            End If
        ElseIf TypeOf evt.Object Is GoLink Then
            If evt.SubHint = 1309 Then
                ' The GraphLink is found again by PartID; a Nothing result skips both the test
                ' refresh and the hardware update below.
                Dim link As GraphLink = DirectCast(Me.FindPart(DirectCast(evt.Object, GoLink).PartID), GraphLink)
                If TestMode AndAlso link IsNot Nothing Then
                    link.RefreshTestInfo(False)

                    ' Every object in the document that is both IGoObjectRefresh and a
                    ' LogicPassThruNode is refreshed after a link change in test mode.
                    Dim refreshItems As IEnumerable(Of GoObject) = evt.GoObject.Parent.Document.Where(Function(x) TypeOf x Is IGoObjectRefresh AndAlso TypeOf x Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.LogicPassThruNode)
                    For Each refreshItem As GoObject In refreshItems
                        DirectCast(refreshItem, IGoObjectRefresh).RefreshTestInfo(Not TestMode)
                    Next
                End If

                ' A single-connector link's PartID is recorded against its output point name in
                ' the hardware tracker.
                If link IsNot Nothing AndAlso link.IsSingleConnectorLink Then
                    _hardwareOutputs.UpdateSingleConnectorGraphLink(link.PartID, link.OutputPointName)
                End If
            End If
        End If

        ' Renaming an output updates its node name, then the tracker entry (RenameOffPageItem
        ' takes the new name first), then every input still using the old name, so the inputs
        ' follow the output by name.
        If TypeOf evt.Object Is LogicInOuts.OffPageOutput AndAlso evt.SubHint = BaslerSubHints.OffPageNameChange Then
            Dim oldName As String = evt.OldValue.ToString
            Dim newName As String = evt.NewValue.ToString

            _beanCounter.LogicNodes.RemoveOffPageNode(oldName, DiagramData.LogicNodes.OffPageType.OffPageOutput)
            _offPageTracker.RenameOffPageItem(newName, oldName)
            _beanCounter.LogicNodes.AddOffPageNode(newName, DiagramData.LogicNodes.OffPageType.OffPageOutput)

            RenameOffPageInputs(oldName, newName)
        End If

        'Keep context menu up to date
        If TypeOf evt.Object Is LogicInOuts.FixedInput Then
            ' Node counts are keyed by type text, so a type change moves one count from the old
            ' value's text to the new value's text.
            If evt.SubHint = BaslerSubHints.FixedInputTypeChange Then
                _beanCounter.LogicNodes.RemoveNode(evt.OldValue.ToString)
                _beanCounter.LogicNodes.AddNode(evt.NewValue.ToString)
            End If
        ElseIf TypeOf evt.Object Is LogicComponents.LogicGate Then
            If evt.SubHint = BaslerSubHints.LogicGateTypeChange Then
                _beanCounter.LogicNodes.RemoveNode(evt.OldValue.ToString)
                _beanCounter.LogicNodes.AddNode(evt.NewValue.ToString)
                If TestMode AndAlso TypeOf evt.GoObject Is IGoObjectRefresh Then
                    DirectCast(evt.Object, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If
        ElseIf TypeOf evt.Object Is LogicComponents.LogicEdge Then
            If evt.SubHint = BaslerSubHints.LogicEdgeTypeChange Then
                _beanCounter.LogicNodes.RemoveNode(evt.OldValue.ToString)
                _beanCounter.LogicNodes.AddNode(evt.NewValue.ToString)
                If TestMode AndAlso TypeOf evt.GoObject Is IGoObjectRefresh Then
                    DirectCast(evt.Object, IGoObjectRefresh).RefreshTestInfo(False)
                End If
            End If
        End If

        ' Sub-hint 2004 on a point-based output re-records its connector in the hardware tracker.
        If TypeOf evt.Object Is LogicInOuts.PhysicalOutput Then
            If evt.SubHint = 2004 Then
                Dim physicalOutput As LogicInOuts.PhysicalOutput = DirectCast(evt.Object, LogicInOuts.PhysicalOutput)
                _hardwareOutputs.UpdateOutputConnector(physicalOutput)
            End If
        ElseIf TypeOf evt.Object Is LogicInOuts.RemoteOutput Then
            If evt.SubHint = 2004 Then
                Dim remoteOutput As LogicInOuts.RemoteOutput = DirectCast(evt.Object, LogicInOuts.RemoteOutput)
                _hardwareOutputs.UpdateOutputConnector(remoteOutput)
            End If
        ElseIf TypeOf evt.Object Is LogicInOuts.CtrlRelayOutput Then
            If evt.SubHint = 2004 Then
                Dim ctrlRelayOutput As LogicInOuts.CtrlRelayOutput = DirectCast(evt.Object, LogicInOuts.CtrlRelayOutput)
                _hardwareOutputs.UpdateOutputConnector(ctrlRelayOutput)
            End If
        ElseIf TypeOf evt.Object Is LogicInOuts._61850Output Then
            If evt.SubHint = 2004 Then
                Dim scadaOutput As LogicInOuts._61850Output = DirectCast(evt.Object, LogicInOuts._61850Output)
                _hardwareOutputs.UpdateOutputConnector(scadaOutput)
            End If
        End If

        ' Gate input adds and removes adjust the InputPorts count of the MultiPortGates entry for
        ' the gate's GateID, when one exists. The event object for these sub-hints is cast
        ' straight to LogicGate, so it must be one.
        If evt.SubHint = BaslerSubHints.LogicGateInputAdded Then
            Dim logicGate As LogicComponents.LogicGate = DirectCast(evt.Object, LogicComponents.LogicGate)
            If _beanCounter.MultiPortGates.Contains(logicGate.GateID) Then
                _beanCounter.MultiPortGates.Item(logicGate.GateID).InputPorts += 1
            End If

            If TestMode Then
                DirectCast(evt.Object, IGoObjectRefresh).RefreshTestInfo(False)
            End If
        ElseIf evt.SubHint = BaslerSubHints.LogicGateInputRemoved Then
            Dim logicGate As LogicComponents.LogicGate = DirectCast(evt.Object, LogicComponents.LogicGate)
            If _beanCounter.MultiPortGates.Contains(logicGate.GateID) Then
                _beanCounter.MultiPortGates.Item(logicGate.GateID).InputPorts -= 1
            End If

            If TestMode Then
                DirectCast(evt.Object, IGoObjectRefresh).RefreshTestInfo(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when an object moves to another layer. Both layer markers are looked up for every moved
    ''' object, even ones that need no update. An off-page input moves its where-used entry from the
    ''' old layer to the new one; an off-page output records the new layer's display name and view
    ''' number on its tracker entry.
    ''' </summary>
    Private Sub OnDocumentChanged_ChangedObjectLayer(ByVal evt As GoChangedEventArgs)
        Dim oldLayerIdentifier As String = DirectCast(evt.OldValue, GoLayer).Identifier.ToString
        Dim newLayerIdentifier As String = DirectCast(evt.NewValue, GoLayer).Identifier.ToString

        Dim oldLayerMarker As BaslerMarkers.LayerMarker = _logicLayers.Item(oldLayerIdentifier)
        Dim newLayerMarker As BaslerMarkers.LayerMarker = _logicLayers.Item(newLayerIdentifier)

        'Off page input must update "where used" parameter for the layer the node is placed on
        If TypeOf evt.Object Is LogicInOuts.OffPageInput Then
            Dim offpageInput As LogicInOuts.OffPageInput = DirectCast(evt.Object, LogicInOuts.OffPageInput)
            Dim offPageItem As DiagramData.OffPageTracker.OffPageItem = _offPageTracker.Item(offpageInput.PointName)
            offPageItem.WhereUsed.Remove(oldLayerMarker.Name)
            offPageItem.WhereUsed.Add(newLayerMarker.Name, newLayerMarker.DisplayName, newLayerMarker.ViewIDNumber)
        ElseIf TypeOf evt.Object Is LogicInOuts.OffPageOutput Then
            Dim offpageOutput As LogicInOuts.OffPageOutput = DirectCast(evt.Object, LogicInOuts.OffPageOutput)
            'Off Page output must update "layer" parameter on the item to the layer that the node is placed on
            Dim offPageItem As DiagramData.OffPageTracker.OffPageItem = _offPageTracker.Item(offpageOutput.PointName)
            offPageItem.OutputLayerName = newLayerMarker.DisplayName
            offPageItem.OutputLayerViewNumber = newLayerMarker.ViewIDNumber
        End If
    End Sub

    ''' <summary>
    ''' Runs when an object enters the document, for new symbols and during a load. It first stamps
    ''' the object's layer identifier, which UpdateLogicData later reads to count the object on its
    ''' layer; an object that is not ILogicObjectInfo, GraphLink or CommentBlock gets an error box
    ''' and no further handling. The rest prepares the object for the device: observers, title
    ''' lines, numbering, user strings, limits, off-page and output tracking.
    ''' </summary>
    Private Sub OnDocumentChanged_InsertedObject(ByVal evt As GoChangedEventArgs)
        Dim layerID As String

        If TypeOf evt.Object Is ILogicObjectInfo Then
            'This is executed for new symbols being added to the diagram and the symbols loading
            'during a diagram load.
            layerID = DirectCast(evt.Object, GoNode).Layer.Identifier.ToString
            DirectCast(evt.Object, ILogicObjectInfo).SetLayerIdentifier(layerID)
        ElseIf TypeOf evt.Object Is GraphLink Then
            Dim graphLInk As GraphLink = DirectCast(evt.Object, GraphLink)
            layerID = DirectCast(evt.Object, GoObject).Layer.Identifier.ToString
            graphLInk.LayerIdentifier = layerID

            If graphLInk.IsSingleConnectorLink Then
                ' A new single-connector link records its PartID against its output point, the
                ' counterpart of the -1 written when such a link is removed.
                _hardwareOutputs.UpdateSingleConnectorGraphLink(graphLInk.PartID, graphLInk.OutputPointName)
            End If
        ElseIf TypeOf evt.Object Is LogicComponents.CommentBlock Then
            Dim comment As LogicComponents.CommentBlock = DirectCast(evt.Object, LogicComponents.CommentBlock)
            layerID = DirectCast(evt.Object, GoObject).Layer.Identifier.ToString
            comment.LayerIdentifier = layerID
        Else
            MessageBox.Show("Logic object does not support the ILogicObjectInfo interface.", "Logic Object Error")
            Exit Sub
        End If

        'If a FixedInput AutoLogic block is being added, assign the observer on the input
        If TypeOf evt.Object Is LogicInOuts.FixedInput Then
            Dim fixedInput As LogicInOuts.FixedInput = DirectCast(evt.Object, LogicInOuts.FixedInput)
            ' -1 means no observed part. Otherwise an AutoLogic fixed input registers itself as an
            ' observer of the block with that PartID, if FindPart returns a LogicBlocksBase.
            If fixedInput.ObservedPartID <> -1 Then
                If fixedInput.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 OrElse fixedInput.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                    Dim obsTarget As LogicComponents.LogicBlocksBase = TryCast(Me.FindPart(fixedInput.ObservedPartID), LogicComponents.LogicBlocksBase)
                    If obsTarget IsNot Nothing Then
                        obsTarget.AddObserver(fixedInput)
                    End If
                End If
            End If
        End If

        'Counters and timers need to have the title lines drawn.
        If TypeOf evt.Object Is Basler.IXSATRO.LogicLibrary2.LogicComponents.Counter Then
            Dim counter As Basler.IXSATRO.LogicLibrary2.LogicComponents.Counter = DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicComponents.Counter)
            ' Counters and timers draw their title lines and take an initial number; timers draw
            ' using the title version from the component list, others pass False.
            counter.DrawTitleLines(False)
            counter.SetupInitialCounterNumber()
        ElseIf TypeOf evt.Object Is Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicTimer Then
            Dim timer As Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicTimer = DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicTimer)
            timer.DrawTitleLines(_logicComponents.CurrentLogicTimerTitleVersion)
            timer.SetupInitialTimerNumber()
        ElseIf TypeOf evt.Object Is Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicBlocksBase Then
            DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicBlocksBase).DrawTitleLines(False)
        End If

        'Setup user programmable strings
        If TypeOf evt.Object Is IGoObjectRefresh Then
            DirectCast(evt.Object, IGoObjectRefresh).RefreshUserStrings(_logicUserSettings)
        End If

        'Some objects are constrained by the device
        If TypeOf evt.Object Is LogicComponents.MultiPortGate Then
            ' Multi-port gates take the device's per-gate input limit as soon as they are
            ' inserted.
            DirectCast(evt.Object, LogicComponents.MultiPortGate).MaxInputLimit = _logicConstraints.MultiPortGateMaxInputLimit
        End If

        If TypeOf evt.Object Is LogicInOuts.OffPageInput Then
            Dim offPageInput As LogicInOuts.OffPageInput = DirectCast(evt.Object, LogicInOuts.OffPageInput)

            ' layerID is set here because every branch of the first chain that does not exit
            ' assigns it. An existing entry for the name gets one more input and a where-used
            ' layer; otherwise AddInput creates the entry.
            If _offPageTracker.ContainsKey(offPageInput.PointName) Then
                Dim offPageItem As DiagramData.OffPageTracker.OffPageItem = _offPageTracker.Item(offPageInput.PointName)
                offPageItem.InputCount += 1
                Dim layer As BaslerMarkers.LayerMarker = _logicLayers.Item(layerID)
                _offPageTracker.Item(offPageInput.PointName).WhereUsed.Add(layer.Name, layer.DisplayName, layer.ViewIDNumber)
            Else
                Dim layerMarker As BaslerMarkers.LayerMarker = _logicLayers.Item(layerID)
                _offPageTracker.AddInput(offPageInput.PointName, layerMarker.Name, layerMarker.DisplayName, layerMarker.ViewIDNumber)
            End If

            ' The output with this name, if there is one, redraws its border now that the input is
            ' recorded.
            Dim offPageOutput As LogicInOuts.OffPageOutput = GetOffPageOutput(offPageInput.PointName)
            If offPageOutput IsNot Nothing Then
                offPageOutput.UpdateBorderColor()
            End If
        ElseIf TypeOf evt.Object Is LogicInOuts.OffPageOutput Then
            Dim offPageOutput As LogicInOuts.OffPageOutput = DirectCast(evt.Object, LogicInOuts.OffPageOutput)
            ' SetOffPageName runs against the tracker before the output is registered, so the name
            ' it ends with is the one stored by AddOutput and in the node counts.
            offPageOutput.SetOffPageName(_offPageTracker)
            Dim layerMarker As BaslerMarkers.LayerMarker = _logicLayers.Item(layerID)
            _offPageTracker.AddOutput(offPageOutput.PointName, offPageOutput.InvisiblePortPartID, layerMarker.Name, layerMarker.DisplayName, layerMarker.ViewIDNumber)
            _beanCounter.LogicNodes.AddOffPageNode(offPageOutput.PointName, DiagramData.LogicNodes.OffPageType.OffPageOutput)
            offPageOutput.UpdateBorderColor()
        End If

        'Set the output connector that will be used in the BPI checker dialogs
        If TypeOf evt.Object Is LogicInOuts.PhysicalOutput Then
            Dim physicalOutput As LogicInOuts.PhysicalOutput = DirectCast(evt.Object, LogicInOuts.PhysicalOutput)
            ' An OutputID of -1 marks an output without a number; it takes the next number from
            ' the output connector tracker, while an output that already has one keeps it. The
            ' connector is then recorded under that ID, the same pair the remove handler uses.
            If physicalOutput.OutputID = -1 Then
                physicalOutput.OutputID = _outputConnectorTracker.GetBPINumber()
            End If
            _hardwareOutputs.UpdateOutputConnector(physicalOutput)
        ElseIf TypeOf evt.Object Is LogicInOuts.RemoteOutput Then
            Dim remoteOutput As LogicInOuts.RemoteOutput = DirectCast(evt.Object, LogicInOuts.RemoteOutput)
            If remoteOutput.OutputID = -1 Then
                remoteOutput.OutputID = _outputConnectorTracker.GetBPINumber()
            End If
            _hardwareOutputs.UpdateOutputConnector(remoteOutput)
        ElseIf TypeOf evt.Object Is LogicInOuts.CtrlRelayOutput Then
            Dim ctrlRelayOutput As LogicInOuts.CtrlRelayOutput = DirectCast(evt.Object, LogicInOuts.CtrlRelayOutput)
            If ctrlRelayOutput.OutputID = -1 Then
                ctrlRelayOutput.OutputID = _outputConnectorTracker.GetBPINumber()
            End If
            _hardwareOutputs.UpdateOutputConnector(ctrlRelayOutput)
        ElseIf TypeOf evt.Object Is LogicInOuts._61850Output Then
            Dim scadaOutput As LogicInOuts._61850Output = DirectCast(evt.Object, LogicInOuts._61850Output)
            If scadaOutput.OutputID = -1 Then
                scadaOutput.OutputID = _outputConnectorTracker.GetBPINumber()
            End If
            _hardwareOutputs.UpdateOutputConnector(scadaOutput)
        ElseIf TypeOf evt.Object Is LogicInOuts.HardwareOutput Then
            Dim obj As LogicInOuts.HardwareOutput = DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicInOuts.HardwareOutput)
            _hardwareOutputs.UpdateHardwareOutput(obj)
        ElseIf TypeOf evt.Object Is IOutputConnectorInfo Then
            Dim ioi As IOutputConnectorInfo = DirectCast(evt.Object, IOutputConnectorInfo)
            _hardwareOutputs.UpdateOutputConnector(ioi)
        ElseIf TypeOf evt.GoObject Is Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate Then
            Me._hardwareOutputs.UpdateOrGateDetails(DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate))
        End If

        ' Lockable objects refresh their lock marker once they are in the document.
        If TypeOf evt.GoObject Is ILogicLockObject Then
            DirectCast(evt.GoObject, ILogicLockObject).UpdateLockMarkerState()
        End If
    End Sub

    ''' <summary>
    ''' Undoes the insert-time tracking when an object leaves the document. Node and link counts are
    ''' not changed here; they follow when the transaction's edits are replayed through
    ''' UpdateLogicData.
    ''' </summary>
    Private Sub OnDocumentChanged_RemovedObject(ByVal evt As GoChangedEventArgs)
        If TypeOf evt.Object Is GraphLink Then
            Dim graphLink As GraphLink = DirectCast(evt.Object, GraphLink)
            If graphLink.IsSingleConnectorLink Then
                ' -1 clears the single-connector link recorded for the link's output point.
                _hardwareOutputs.UpdateSingleConnectorGraphLink(-1, graphLink.OutputPointName)
            End If
        End If

        If TypeOf evt.Object Is LogicInOuts.FixedInput Then
            Dim fixedInput As LogicInOuts.FixedInput = DirectCast(evt.Object, LogicInOuts.FixedInput)
            ' AutoLogic fixed inputs stop observing the block they named, if that block can still
            ' be found by PartID.
            If fixedInput.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 OrElse fixedInput.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                Dim obsTarget As LogicComponents.LogicBlocksBase = TryCast(Me.FindPart(fixedInput.ObservedPartID), LogicComponents.LogicBlocksBase)
                If obsTarget IsNot Nothing Then
                    obsTarget.RemoveObserver(fixedInput)
                End If
            End If
        End If

        'Check if this is a Counter or Timer being deleted from the diagram.
        'Unable to add this code to the parent classes RemovingUnchangingers since
        'this is handled if blocks are deleted that have other node types
        'attached and the code handles renumbery of the blocks that remain.
        If TypeOf evt.Object Is LogicComponents.Counter Then
            Dim counterNumber As Integer = DirectCast(evt.Object, LogicComponents.Counter).CounterNumber
            ' The removed counter's number is marked as not in use in the tracker; timers below
            ' are handled the same way.
            _beanCounter.LogicCounterTimerTracker.MarkCounterStatus(counterNumber, False)
        End If

        If TypeOf evt.Object Is LogicComponents.LogicTimer Then
            Dim timerNumber As Integer = DirectCast(evt.Object, LogicComponents.LogicTimer).TimerNumber
            _beanCounter.LogicCounterTimerTracker.MarkTimerStatus(timerNumber, False)
        End If

        If TypeOf evt.Object Is LogicInOuts.OffPageInput Then
            'Remove references to input nodes which use the OffPage name
            Dim offpageInput As LogicInOuts.OffPageInput = DirectCast(evt.Object, LogicInOuts.OffPageInput)

            ' The layer name comes from the node's current layer; the input is removed from that
            ' layer's usage in the tracker, then the output of the same name redraws its border.
            Dim layerIdentifier As String = DirectCast(offpageInput, GoNode).Layer.Identifier.ToString
            Dim layerName As String = _logicLayers.Item(layerIdentifier).Name

            _offPageTracker.RemoveInput(offpageInput.PointName, layerName)

            Dim offPageOutput As LogicInOuts.OffPageOutput = GetOffPageOutput(offpageInput.PointName)
            If offPageOutput IsNot Nothing Then
                offPageOutput.UpdateBorderColor()
            End If
        End If

        'If deleting an Off Page output, all the inputs must be removed from the document
        If TypeOf evt.Object Is LogicInOuts.OffPageOutput Then
            Dim offPageOutput As LogicInOuts.OffPageOutput = DirectCast(evt.Object, LogicInOuts.OffPageOutput)
            ' Inputs are removed from the document before the output's tracker entry is removed;
            ' each removal comes back through OnChanged into the OffPageInput branch above while
            ' the entry still exists.
            RemoveOffPageInputs(offPageOutput.PointName)

            _offPageTracker.RemoveOutput(offPageOutput.PointName)
        End If

        ' Remove output connector to make sure it stays aligned in the diagram
        If TypeOf evt.Object Is LogicInOuts.PhysicalOutput Then
            Dim ioObj As LogicInOuts.PhysicalOutput = DirectCast(evt.Object, LogicInOuts.PhysicalOutput)
            ' Connectors are removed by point name and OutputID, the pair recorded on insert.
            _hardwareOutputs.RemoveOutputConnector(ioObj.PointName, ioObj.OutputID)
        ElseIf TypeOf evt.Object Is LogicInOuts.RemoteOutput Then
            Dim ioObj As LogicInOuts.RemoteOutput = DirectCast(evt.Object, LogicInOuts.RemoteOutput)
            _hardwareOutputs.RemoveOutputConnector(ioObj.PointName, ioObj.OutputID)
        ElseIf TypeOf evt.Object Is LogicInOuts.CtrlRelayOutput Then
            Dim ioObj As LogicInOuts.CtrlRelayOutput = DirectCast(evt.Object, LogicInOuts.CtrlRelayOutput)
            _hardwareOutputs.RemoveOutputConnector(ioObj.PointName, ioObj.OutputID)
        ElseIf TypeOf evt.Object Is LogicInOuts._61850Output Then
            Dim ioObj As LogicInOuts._61850Output = DirectCast(evt.Object, LogicInOuts._61850Output)
            _hardwareOutputs.RemoveOutputConnector(ioObj.PointName, ioObj.OutputID)
        ElseIf TypeOf evt.Object Is LogicInOuts.HardwareOutput Then
            Dim obj As Basler.IXSATRO.LogicLibrary2.LogicInOuts.HardwareOutput = DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicInOuts.HardwareOutput)
            _hardwareOutputs.RemoveOutput(obj)
        ElseIf TypeOf evt.Object Is IOutputConnectorInfo Then
            Dim ioi As IOutputConnectorInfo = DirectCast(evt.Object, IOutputConnectorInfo)
            _hardwareOutputs.RemoveOutputConnector(ioi.PointName, ioi.OutputID)
        ElseIf TypeOf evt.GoObject Is Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate Then
            Me._hardwareOutputs.RemoveOrGateDetails(DirectCast(evt.Object, Basler.IXSATRO.LogicLibrary2.LogicComponents.HardwareOrGate))
        End If
    End Sub

    ''' <summary>
    ''' Increments the tally for pointName, creating it at 1 on first sight; two pasted outputs on
    ''' the same point leave one OutputItem with Count 2.
    ''' </summary>
    Private Sub AddOutputCount(ByVal outputs As SortedList, ByVal pointName As String)
        If outputs.Contains(pointName) Then
            DirectCast(outputs.Item(pointName), OutputItem).Count += 1
        Else
            Dim item As OutputItem = New OutputItem(pointName, 1)
            outputs.Add(pointName, item)
        End If
    End Sub

    ''' <summary>
    ''' Deletes every OffPageInput whose PointName equals offPageName. Matches are collected first
    ''' and removed only after the enumerator is disposed, so the layers are not changed while they
    ''' are being walked.
    ''' </summary>
    Private Sub RemoveOffPageInputs(ByVal offPageName As String)
        Dim itemsToDelete As New ArrayList()
        Dim it As GoLayerCollectionObjectEnumerator = GetEnumerator()

        Try
            While it.MoveNext()
                Dim obj As GoObject = it.Current
                If TypeOf obj Is GoNode Then
                    Dim node As GoNode = DirectCast(obj, GoNode)

                    If TypeOf node Is Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput Then
                        If DirectCast(node, Basler.IXSATRO.LogicLibrary2.LogicInOuts.OffPageInput).PointName = offPageName Then
                            itemsToDelete.Add(node)
                        End If
                    End If
                End If
            End While
        Finally
            it.Dispose()
        End Try

        For x As Integer = 0 To itemsToDelete.Count - 1
            Dim temp As GoNode = DirectCast(itemsToDelete.Item(x), GoNode)
            Me.Remove(temp)
        Next
    End Sub

    ''' <summary>
    ''' Replays a compound edit into the bean counter. Nothing, or an edit with no edit list, is
    ''' ignored. For undo the edits are processed last to first, so each is reversed after the edits
    ''' recorded after it; otherwise they run in recorded order. Every edit in the list is cast to
    ''' GoChangedEventArgs.
    ''' </summary>
    Private Sub UpdateLogicData(ByVal edits As Northwoods.Go.GoUndoManagerCompoundEdit, ByVal undo As Boolean)
        If edits Is Nothing OrElse edits.AllEdits Is Nothing Then
            Exit Sub
        End If

        Dim listOfEvents As IList(Of IGoUndoableEdit) = edits.AllEdits
        If undo Then
            For i As Integer = listOfEvents.Count - 1 To 0 Step -1
                Dim anEvent As GoChangedEventArgs = DirectCast(listOfEvents(i), GoChangedEventArgs)
                UpdateLogicData(anEvent, undo)
            Next
        Else
            For i As Integer = 0 To listOfEvents.Count - 1
                Dim anEvent As GoChangedEventArgs = DirectCast(listOfEvents(i), GoChangedEventArgs)
                UpdateLogicData(anEvent, undo)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies one recorded edit to the counts, with undo turning each add into a remove and each
    ''' remove into an add. Hint 902 adds the inserted node or link on its layer, 903 takes it away,
    ''' and 901 with sub-hints 1709 and 1710 adds or removes a port's link connection; other hints
    ''' and sub-hints are ignored.
    ''' </summary>
    Private Sub UpdateLogicData(ByVal evt As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)
        Dim evtHint As Integer = evt.Hint
        Select Case evtHint
            Case 901
                Dim subHint As Integer = evt.SubHint
                Select Case subHint
                    ' Sub-hint 1709 adds a link connection forward and removes it on undo; 1710
                    ' below is the mirror image. Ports on multi-port gates take the layer from the
                    ' port's own LayerIdentifier, other ports from their parent node.
                    Case 1709
                        If TypeOf evt.Object Is InputPort Then
                            Dim inputPort As InputPort = DirectCast(evt.Object, InputPort)

                            'For multiport gates that contain layer-only context menu items, the input ports must always wire using the port's layer.
                            Dim layerName As String
                            If inputPort.IsMultiPortGateInput Then
                                layerName = _logicLayers.Item(inputPort.LayerIdentifier).Name
                            Else
                                Dim layerIdentifier As String = DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier
                                layerName = _logicLayers.Item(layerIdentifier).Name
                            End If

                            If undo Then
                                _beanCounter.RemoveLinkConnection(inputPort, layerName)
                            Else
                                _beanCounter.AddLinkConnection(inputPort, layerName)
                            End If
                        ElseIf TypeOf evt.Object Is OutputPort Then
                            Dim outputPort As OutputPort = DirectCast(evt.Object, OutputPort)
                            Dim layerIdentifier As String = DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier
                            Dim layerName As String = _logicLayers.Item(layerIdentifier).Name

                            If undo Then
                                ' Removing an output port's connection also needs the GraphLink,
                                ' taken from the event's NewValue.
                                Dim convertedLink As GraphLink = DirectCast(evt.NewValue, GraphLink)
                                _beanCounter.RemoveLinkConnection(outputPort, convertedLink, layerName)
                            Else
                                _beanCounter.AddLinkConnection(outputPort, layerName)
                            End If
                        End If
                    Case 1710
                        If TypeOf evt.Object Is InputPort Then
                            Dim inputPort As InputPort = DirectCast(evt.Object, InputPort)

                            'For multiport gates that contain layer-only context menu items, the input ports must always wire using the port's layer.
                            Dim layerName As String
                            If inputPort.IsMultiPortGateInput Then
                                layerName = _logicLayers.Item(inputPort.LayerIdentifier).Name
                            Else
                                Dim layerIdentifier As String = DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier
                                layerName = _logicLayers.Item(layerIdentifier).Name
                            End If

                            If undo Then
                                _beanCounter.AddLinkConnection(inputPort, layerName)
                            Else
                                _beanCounter.RemoveLinkConnection(inputPort, layerName)
                            End If
                        ElseIf TypeOf evt.Object Is OutputPort Then
                            Dim outputPort As OutputPort = DirectCast(evt.Object, OutputPort)
                            Dim layerIdentifier As String = DirectCast(evt.GoObject.ParentNode, ILogicObjectInfo).LayerIdentifier
                            Dim layerName As String = _logicLayers.Item(layerIdentifier).Name

                            If undo Then
                                _beanCounter.AddLinkConnection(outputPort, layerName)
                            Else
                                Dim convertedLink As GraphLink = DirectCast(evt.NewValue, GraphLink)
                                _beanCounter.RemoveLinkConnection(outputPort, convertedLink, layerName)
                            End If
                        End If
                End Select

            Case 902
                If TypeOf evt.Object Is GraphLink Then
                    Dim link As GraphLink = DirectCast(evt.Object, GraphLink)
                    Dim layerIdentifier As String = link.LayerIdentifier
                    ' Links resolve their layer through GetNodeLayerName, while comment blocks and
                    ' other nodes use Item with the identifier stamped on insert.
                    Dim layer As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LayerMarker = _logicLayers.GetNodeLayerName(layerIdentifier)

                    If undo Then
                        _beanCounter.RemoveLink(link, layer.Name)
                    Else
                        _beanCounter.AddLink(link, layer.Name)
                    End If
                ElseIf TypeOf evt.Object Is LogicComponents.CommentBlock Then
                    Dim comment As LogicComponents.CommentBlock = DirectCast(evt.Object, LogicComponents.CommentBlock)
                    Dim layerIdentifier As String = comment.LayerIdentifier
                    Dim layer As BaslerMarkers.LayerMarker = _logicLayers.Item(layerIdentifier)

                    If undo Then
                        _beanCounter.RemoveNode(comment, layer.Name)
                    Else
                        _beanCounter.AddNode(comment, layer.Name)
                    End If
                Else
                    Dim layerIdentifier As String = DirectCast(evt.Object, ILogicObjectInfo).LayerIdentifier
                    Dim layer As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LayerMarker = _logicLayers.Item(layerIdentifier)
                    If undo Then
                        _beanCounter.RemoveNode(evt.Object, layer.Name)
                    Else
                        _beanCounter.AddNode(evt.Object, layer.Name)
                    End If

                    'Update invalid logic for User selectable Logic Elements.  Check for and screen non-logic elements.
                    If TypeOf evt.Object Is IObjectEnabledStatus Then
                        Dim ioStatus As IObjectEnabledStatus = DirectCast(evt.Object, IObjectEnabledStatus)
                        If undo Then
                            If ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                _beanCounter.RemoveInvalidLogicObject(_logicLayers.Item(ioStatus.LayerIdentifier).Name)
                            End If
                        Else
                            If ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                _beanCounter.AddInvalidLogicObject(_logicLayers.Item(ioStatus.LayerIdentifier).Name)
                            End If
                        End If
                    End If
                End If

            ' Removal is the mirror of insertion: forward it removes the node or link and lowers
            ' the invalid count for a disabled object, and undo restores both.
            Case 903
                If TypeOf evt.Object Is GraphLink Then
                    Dim graphLink As GraphLink = DirectCast(evt.Object, GraphLink)
                    Dim layerIdentifier As String = graphLink.LayerIdentifier
                    Dim layer As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LayerMarker = _logicLayers.GetNodeLayerName(layerIdentifier)

                    If undo Then
                        _beanCounter.AddLink(graphLink, layer.Name)
                    Else
                        _beanCounter.RemoveLink(graphLink, layer.Name)
                    End If
                ElseIf TypeOf evt.Object Is LogicComponents.CommentBlock Then
                    Dim comment As LogicComponents.CommentBlock = DirectCast(evt.Object, LogicComponents.CommentBlock)
                    Dim layerIdentifier As String = comment.LayerIdentifier
                    Dim layer As BaslerMarkers.LayerMarker = _logicLayers.Item(layerIdentifier)
                    If undo Then
                        _beanCounter.AddNode(comment, layer.Name)
                    Else
                        _beanCounter.RemoveNode(comment, layer.Name)
                    End If
                Else
                    Dim layerIdentifier As String = DirectCast(evt.Object, ILogicObjectInfo).LayerIdentifier
                    Dim layer As Basler.IXSATRO.LogicLibrary2.BaslerMarkers.LayerMarker = _logicLayers.Item(layerIdentifier)
                    If undo Then
                        _beanCounter.AddNode(evt.Object, layer.Name)
                    Else
                        _beanCounter.RemoveNode(evt.Object, layer.Name)
                    End If

                    'Update invalid logic for User selectable Logic Elements.  Check for and screen non-logic elements.
                    If TypeOf evt.Object Is IObjectEnabledStatus Then
                        Dim ioStatus As IObjectEnabledStatus = DirectCast(evt.Object, IObjectEnabledStatus)

                        If undo Then
                            If ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                _beanCounter.AddInvalidLogicObject(_logicLayers.Item(ioStatus.LayerIdentifier).Name)
                            End If
                        Else
                            If ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.Disabled OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue OrElse ioStatus.EnabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                _beanCounter.RemoveInvalidLogicObject(_logicLayers.Item(ioStatus.LayerIdentifier).Name)
                            End If
                        End If
                    End If
                End If

        End Select
    End Sub

#End Region

End Class
End Namespace
