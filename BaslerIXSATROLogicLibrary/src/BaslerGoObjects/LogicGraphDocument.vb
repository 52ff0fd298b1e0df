' Defines the diagram document for one device's logic, and the output port used on its nodes. The
' setup constructor loads the document with that device's components, function elements, logic
' variables, layer markers and setup data, and creates a BeanCounter, hardware outputs and several
' trackers. The paste check reads all of these to decide whether a copied collection may enter the
' diagram. It screens each incoming object against what the device enables and against count
' limits, and reports every failure in one dialog. It then either copies nothing or hands the
' whole collection to the base copy. OnChanged gives each inserted GraphLink lacking a LinkMarker
' a new one, RenameOffPageInputs keeps the node tracker in step with renamed off-page inputs, and
' OutputPort limits links leaving AUTOLOGIC fixed inputs.
#Region "Imports"

Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports Basler.IXSATRO.LogicLibrary.LogicFunctions
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts

Imports Northwoods.Go
Imports System.Collections.Generic
Imports System.Windows.Forms

#End Region

' This namespace contains the specialized objects used to derive this application
' from the Go Diagramming Framework.
Namespace BaslerGoObjects

	''' <summary>
	''' Instances of this class will be document objects owned by a LogicComponentsView.
	''' </summary>
	<Serializable()> _
	Public Class LogicGraphDocument
		Inherits GoDocument
		Implements ILogicDocument
        '*******************************************************************************************
        Private _beanCounter As BeanCounter
        ''' <summary>
        ''' Looked up by point name during the paste check to decide whether an input or output
        ''' point is supported and enabled on this device.
        ''' </summary>
        Private _deviceLogicVariableList As DeviceLogicVariableList
        ''' <summary>
        ''' Created by the setup constructor starting from LogicSetupData.FeedbackStartingBPI.
        ''' </summary>
        Private _feedbackBPITracker As LogicBPITracker
        ''' <summary>
        ''' Indexed by point name in the paste check to read how many output connectors a hardware
        ''' output already has.
        ''' </summary>
        Private _hardwareOutputs As HardwareOutputCollection
        Private _logicComponents As LogicComponents.ComponentCollection
        Private _logicDocumentPassword As String = String.Empty
        Private _logicDocumentProtected As Boolean
        Private _logicDocumentShowLockStatus As Boolean
        Private _logicElements As LogicElementList
        Private _logicLayerMarkers As LogicLayersCollection
        Private _logicSetupData As LogicSetupData
        ''' <summary>
        ''' Holds off-page names: the paste check rejects an Off-Page Output whose name it already
        ''' contains as an output, and an Off-Page Input whose name it has no key for.
        ''' </summary>
        Private _offPageTracker As OffPageCollection
        ''' <summary>
        ''' Created by the setup constructor starting from 0.
        ''' </summary>
        Private _outputConnectorTracker As LogicBPITracker

        '*******************************************************************************************
        Public ReadOnly Property BeanCounter() As BeanCounter
            Get
                Return Me._beanCounter
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property DeviceLogicVariableList() As DeviceLogicVariableList
            Get
                Return Me._deviceLogicVariableList
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property FeedbackBPITracker() As LogicBPITracker
            Get
                Return Me._feedbackBPITracker
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property HardwareOutputs() As HardwareOutputCollection
            Get
                Return Me._hardwareOutputs
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property LogicComponents() As LogicComponents.ComponentCollection
            Get
                Return Me._logicComponents
            End Get
        End Property
        '*******************************************************************************************
        Public Property LogicDocumentPassword() As String
            Get
                Return Me._logicDocumentPassword
            End Get
            Set(ByVal value As String)
                Me._logicDocumentPassword = value
            End Set
        End Property
        '*******************************************************************************************
        Public Property LogicDocumentProtected() As Boolean Implements ILogicDocument.LogicDocumentProtected
            Get
                Return Me._logicDocumentProtected
            End Get
            Set(ByVal value As Boolean)
                Me._logicDocumentProtected = Value
            End Set
        End Property
        '*******************************************************************************************
        ''' <summary>This generation's diagrams have no simulation.</summary>
        Public ReadOnly Property SimulationMode() As Boolean Implements ILogicDocument.SimulationMode
            Get
                Return False
            End Get
        End Property
        '*******************************************************************************************
        Public Property LogicDocumentShowLockStatus() As Boolean Implements ILogicDocument.LogicDocumentShowLockStatus
            Get
                Return Me._logicDocumentShowLockStatus
            End Get
            Set(ByVal value As Boolean)
                Me._logicDocumentShowLockStatus = value
            End Set
        End Property
        '*******************************************************************************************
        Public ReadOnly Property LogicElements() As LogicElementList
            Get
                Return Me._logicElements
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property LogicLayerMarkers() As LogicLayersCollection
            Get
                Return Me._logicLayerMarkers
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property LogicSetupData() As LogicSetupData
            Get
                Return Me._logicSetupData
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property OffPageTracker() As OffPageCollection
            Get
                Return Me._offPageTracker
            End Get
        End Property
        '*******************************************************************************************
        Public ReadOnly Property OutputConnectorTracker() As LogicBPITracker
            Get
                Return Me._outputConnectorTracker
            End Get
        End Property
        '*******************************************************************************************
        Public Sub New()
            ' Leaves every tracker and collection field Nothing; CopyFromCollection sees the
            ' missing BeanCounter and skips all of its checks for such a document.
            MyBase.New()
        End Sub
        '*******************************************************************************************
        Public Sub New(ByVal logicSetup As LogicSetup)
            MyBase.New()

            ' With MaintainsPartID on, the Go document assigns PartID values to the parts added to
            ' it.
            Me.MaintainsPartID = True
            ' The document name is the device name followed by " Logic", e.g. device name D gives
            ' "D Logic".
            Me.Name = String.Format("{0} Logic", logicSetup.DeviceName)
            ' The BeanCounter is built from the whole setup; its NodeTracker, Totals and
            ' LogicCounterTimerData are what the paste check compares against device limits.
            Me._beanCounter = New BeanCounter(logicSetup)
            Me._hardwareOutputs = New HardwareOutputCollection(logicSetup.DatabasePathandName)
            Me._logicComponents = logicSetup.LogicComponents
            Me._logicElements = logicSetup.LogicElements
            Me._deviceLogicVariableList = logicSetup.DeviceLogicVariableList
            Me._logicLayerMarkers = logicSetup.LogicLayerMarkers
            Me._logicSetupData = logicSetup.LogicSetupData

            ' The feedback tracker starts at the setup's FeedbackStartingBPI, so _logicSetupData
            ' must already be assigned when this line runs.
            Me._feedbackBPITracker = New LogicBPITracker(Me._logicSetupData.FeedbackStartingBPI)
            Me._offPageTracker = New OffPageCollection
            Me._outputConnectorTracker = New LogicBPITracker(0)
        End Sub
        '*******************************************************************************************
        Public Function GetOffPageOutput(ByVal name As String) As OffPageOutput
            ' Walks the document's objects in enumeration order and returns the first
            ' OffPageOutput whose PointName equals name; returns Nothing when none matches.
            Dim existingOutput As OffPageOutput = Nothing
            For Each goObj As GoObject In Me
                If TypeOf goObj Is GoNode Then
                    Dim node As GoNode = CType(goObj, GoNode)
                    If TypeOf node Is OffPageOutput Then
                        Dim out As OffPageOutput = CType(node, OffPageOutput)
                        If out.PointName = name Then
                            existingOutput = out
                            Exit For
                        End If
                    End If
                End If
            Next
            Return existingOutput
        End Function
        '*******************************************************************************************
        Public Sub RenameOffPageInputs(ByVal oldName As String, ByVal newName As String)
            ' Saves the caller's undo setting and turns recording off, so the renames made here
            ' are not undoable; the saved value is put back after the loop.
            Dim holdSkipsUndoManagerState As Boolean = Me.SkipsUndoManager
            Me.SkipsUndoManager = True
            For Each goObj As GoObject In Me
                If TypeOf goObj Is GoNode Then
                    Dim node As GoNode = CType(goObj, GoNode)
                    If TypeOf node Is OffPageInput Then
                        Dim input As OffPageInput = CType(node, OffPageInput)
                        ' Every input named oldName is renamed, not only the first, and each one
                        ' moves one tracker count from oldName to newName: two matching inputs
                        ' mean two removals and two additions.
                        If input.PointName = oldName Then
                            ' The tracker entry is removed before the rename and added after it,
                            ' so once the pair of calls is done the tracker holds the name the
                            ' node now carries.
                            Me._beanCounter.NodeTracker.RemoveOffPageNode(oldName, NodeTrackerCollection.OffPageType.OffPageInput)
                            input.ChangeOffPageName(newName)
                            Me._beanCounter.NodeTracker.AddOffPageNode(newName, NodeTrackerCollection.OffPageType.OffPageInput)
                        End If
                    End If
                End If
            Next
            Me.SkipsUndoManager = holdSkipsUndoManagerState
        End Sub
        ''' <summary>
        ''' Every link in this document carries the link marker its compilers keep their traverse
        ''' counts and feedback in; a link added without one (the shared GraphLink has none) gets a
        ''' new marker, outside the undo history.
        ''' </summary>
        Protected Overrides Sub OnChanged(ByVal evt As GoChangedEventArgs)
            If evt.Hint = GoDocument.InsertedObject AndAlso TypeOf evt.Object Is GraphLink AndAlso Not TypeOf DirectCast(evt.Object, GraphLink).UserObject Is BaslerMarkers.LinkMarker Then
                ' Saves the current undo setting so that a caller who had already turned recording
                ' off keeps it off afterwards.
                Dim skipsUndo As Boolean = SkipsUndoManager
                SkipsUndoManager = True
                DirectCast(evt.Object, GraphLink).UserObject = New BaslerMarkers.LinkMarker()
                SkipsUndoManager = skipsUndo
            End If
            ' The base handler runs only after the new marker is in place.
            MyBase.OnChanged(evt)
        End Sub
        '*******************************************************************************************
		Public Overrides Function CopyFromCollection(ByVal coll As Northwoods.Go.IGoCollection, ByVal copyableOnly As Boolean, ByVal dragging As Boolean, ByVal offset As System.Drawing.SizeF, ByVal env As Northwoods.Go.GoCopyDictionary) As GoCopyDictionary
			'*******************************************************************************************
			Dim errors As ArrayList
			' Screens a copy or paste into this document before any object is copied. Each object
			' in coll is checked by type and the messages are collected, the per-object ones once
			' each; count limits are checked after the loop. Any message rejects the whole
			' collection: a dialog lists them, UserFlags becomes -1 and an empty GoCopyDictionary
			' is returned. With no messages UserFlags becomes 0 and the base copy runs with the
			' same arguments.
			Dim logicTimerCount As Integer
			Dim counterCount As Integer
			Dim latchCount As Integer
			Dim potentialOutputs As SortedList
			Dim potentialRemoteOutputs As SortedList
			Dim potentialLogicCtrlRelayOutputs As SortedList
			Dim potential_61850_ProtoOutputs As SortedList
			Dim error_Message As String

            ' Without a BeanCounter there is no setup data to check against, so the copy always
            ' goes through here.
            If Me._beanCounter Is Nothing Then
                Me.UserFlags = 0
                Return MyBase.CopyFromCollection(coll, copyableOnly, dragging, offset, env)
            End If

			errors = New ArrayList
			' These three tallies count only timers, counters and latches that pass their enabled
			' check, and feed the limit checks after the loop.
			logicTimerCount = 0
			counterCount = 0
			latchCount = 0
            ' Per-point-name tallies of the outputs being pasted, one list per output kind.
            ' AddOutputCount fills them and they are compared with MultiPortGateMaxInputLimit
            ' after the loop.
            potentialOutputs = New SortedList
            potentialRemoteOutputs = New SortedList
            potentialLogicCtrlRelayOutputs = New SortedList
            potential_61850_ProtoOutputs = New SortedList

			' A limit of -1 means no overall node limit. Every item in coll counts here whatever
			' its type; e.g. limit 100, 95 existing logic nodes and 6 pasted items gives 101 >
			' 100. When this fails, the per-object and other limit checks are skipped and only
			' this message is shown.
			If Me._logicSetupData.OverallNodeCountLimit <> -1 AndAlso coll.Count + Me._beanCounter.Totals.LogicNodes > Me._logicSetupData.OverallNodeCountLimit Then
				errors.Add(MLString.ml_string(268, "Maximum number of Logic Nodes exceeded."))
			Else
                error_Message = String.Empty
                ' Branch order matters. LogicTimer, Counter and LogicPriorityLatch are tested
                ' before the general ILogicComponent branch, and the four output kinds before the
                ' general LogicInOutsBase branch. An object matching an earlier branch never
                ' reaches a later one and is never tallied twice. Objects of other types pass
                ' unchecked.
                For Each goSuperClass As GoObject In coll
                    If TypeOf goSuperClass Is LogicTimer Then
                        Dim t As String = CType(goSuperClass, ILogicComponent).ComponentName
                        ' A timer counts only when its component name is in the device's component
                        ' list and its status is none of Disabled, DisabledByDeviceStyleNumber or
                        ' DisabledByPLCCCValue; counters and latches below use the same test.
                        If Me._logicComponents.Contains(t) AndAlso (Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled And Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber And Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Then
                            logicTimerCount += 1
                        Else
                            error_Message = MLString.ml_string(269, "Logic Timers are not enabled in this device.")
                        End If
                    ElseIf TypeOf goSuperClass Is Counter Then
                        Dim t As String = CType(goSuperClass, ILogicComponent).ComponentName
                        If Me._logicComponents.Contains(t) AndAlso (Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled And Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber And Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Then
                            counterCount += 1
                        Else
                            error_Message = MLString.ml_string(270, "Logic Counters are not enabled in this device.")
                        End If
                    ElseIf TypeOf goSuperClass Is LogicPriorityLatch Then
                        Dim t As String = CType(goSuperClass, ILogicComponent).ComponentName
                        If Me._logicComponents.Contains(t) AndAlso (Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.Disabled And Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber And Me._logicComponents(t).EnabledStatus <> LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue) Then
                            latchCount += 1
                        Else
                            error_Message = MLString.ml_string(271, "Logic Latches are not enabled in this device.")
                        End If
                    ElseIf TypeOf goSuperClass Is ILogicComponent Then
                        ' Any other logic component is only checked for being present and enabled;
                        ' it is not counted toward any limit.
                        Dim t As String = CType(goSuperClass, ILogicComponent).ComponentName
                        If Not Me._logicComponents.Contains(t) Then
                            error_Message = String.Format(MLString.ml_string(272, "{0}s are not enabled in this device."), t)
                        Else
                            Dim elementStatus As LogicHelpers.LogicElementEnabledStatusEnum = Me._logicComponents(t).EnabledStatus
                            If elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Then
                                error_Message = String.Format(MLString.ml_string(272, "{0}s are not enabled in this device."), t)
                            End If
                        End If
                    ElseIf TypeOf goSuperClass Is LogicFunctionBlock Then
                        ' A function block must pass four checks in turn, each tried only if the
                        ' ones before it passed. Its name must be supported, and that name and
                        ' version must exist and be enabled. The diagram must not already hold a
                        ' node of that name and version. The active layer's view ID must lie in
                        ' the element's ViewIDField range.
                        Dim fb As LogicFunctionBlock = CType(goSuperClass, LogicFunctionBlock)
                        Dim functionName As String = fb.ElementName
                        Dim functionVersion As Integer = fb.Version
                        If Not Me._logicElements.ElementSupported(functionName) Then
                            error_Message = String.Format(MLString.ml_string(273, "This device does not support the '{0}' logic function."), functionName)
                        Else
                            If error_Message = String.Empty AndAlso Me._logicElements.Contains(functionName, functionVersion) Then
                                Dim elementStatus As LogicHelpers.LogicElementEnabledStatusEnum = Me._logicElements(functionName, functionVersion).EnabledStatus
                                If elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Then
                                    error_Message = String.Format(MLString.ml_string(274, "This device does not support the verison of the '{0}' logic function that you are pasting in."), functionName)
                                End If
                            Else
                                error_Message = String.Format(MLString.ml_string(274, "This device does not support the verison of the '{0}' logic function that you are pasting in."), functionName)
                            End If
                        End If
                        If error_Message = String.Empty Then
                            ' The tracker key joins name and version with a colon, e.g. name F at
                            ' version 2 is looked up as "F:2"; any nonzero count rejects the
                            ' paste, so a paste cannot add a function version the diagram already
                            ' uses.
                            Dim existingCount As Integer = Me._beanCounter.NodeTracker.GetNodeCount(String.Format("{0}:{1}", functionName, functionVersion))
                            If existingCount <> 0 Then
                                error_Message = String.Format(MLString.ml_string(275, "The '{0}' logic function is already used in this logic diagram."), functionName)
                            End If
                        End If
                        If error_Message = String.Empty Then
                            ' The element lookup by name and version is reached only after
                            ' Contains has confirmed that the pair exists, since otherwise
                            ' error_Message would already be set.
                            If LogicHelpers.ViewIDIncludedInViewIDRange(Me._logicLayerMarkers.ActiveLayerViewIDNumber, Me._logicElements(functionName, functionVersion).ViewIDField) = False Then
                                error_Message = String.Format(MLString.ml_string(276, "The {0} logic function can not be pasted onto the {1} view."), functionName, Me._logicLayerMarkers.ActiveLayerDisplayName)
                            End If
                        End If
                    ElseIf TypeOf goSuperClass Is OffPageOutput Then
                        Dim output As OffPageOutput = CType(goSuperClass, OffPageOutput)
                        ' Off-page I/O must be enabled in the setup data; outputs and inputs are
                        ' both rejected when it is not.
                        If Me._logicSetupData.OffPageIOEnabled Then
                            If Me._offPageTracker.ContainsOutput(output.PointName) Then
                                error_Message = String.Format(MLString.ml_string(277, "The Off-Page Output named '{0}' already exists in this logic diagram."), output.PointName)
                            End If
                        Else
                            error_Message = "Off-Page Outputs are not supported in this device."
                        End If
                    ElseIf TypeOf goSuperClass Is OffPageInput Then
                        Dim input As OffPageInput = CType(goSuperClass, OffPageInput)
                        If Me._logicSetupData.OffPageIOEnabled Then
                            ' An input is accepted only when the off-page tracker already holds a
                            ' key with its point name.
                            If Me._offPageTracker.ContainsKey(input.PointName) = False Then
                                error_Message = String.Format(MLString.ml_string(278, "The Off-Page Input named '{0}' can not be added to this logic diagram since an Off-Page Output with the same name does not exist."), input.PointName)
                            End If
                        Else
                            error_Message = "Off-Page Inputs are not supported in this device."
                        End If
                    ElseIf TypeOf goSuperClass Is PhysicalOutput Then
                        ' Physical, Remote, Control Relay and 61850 outputs follow one pattern.
                        ' The point name must be a supported logic variable that is not disabled
                        ' in any of the three ways, and each accepted output adds 1 to its kind's
                        ' tally under that point name.
                        Dim objectInOut As LogicInOutsBase = CType(goSuperClass, LogicInOutsBase)
                        If Me._deviceLogicVariableList.LogicVariableSupported(objectInOut.PointName) Then
                            Dim elementStatus As LogicHelpers.LogicElementEnabledStatusEnum = Me._deviceLogicVariableList(objectInOut.PointName).EnabledStatus
                            If elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                error_Message = String.Format(MLString.ml_string(543, "The Physical Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                            Else
                                AddOutputCount(potentialOutputs, objectInOut.PointName)
                            End If
                        Else
                            error_Message = String.Format(MLString.ml_string(543, "The Physical Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                        End If
                    ElseIf TypeOf goSuperClass Is RemoteOutput Then
                        Dim objectInOut As LogicInOutsBase = CType(goSuperClass, LogicInOutsBase)
                        If Me._deviceLogicVariableList.LogicVariableSupported(objectInOut.PointName) Then
                            Dim elementStatus As LogicHelpers.LogicElementEnabledStatusEnum = Me._deviceLogicVariableList(objectInOut.PointName).EnabledStatus
                            If elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                error_Message = String.Format(MLString.ml_string(544, "The Remote Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                            Else
                                AddOutputCount(potentialRemoteOutputs, objectInOut.PointName)
                            End If
                        Else
                            error_Message = String.Format(MLString.ml_string(544, "The Remote Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                        End If
                    ElseIf TypeOf goSuperClass Is CtrlRelayOutput Then
                        Dim objectInOut As LogicInOutsBase = CType(goSuperClass, LogicInOutsBase)
                        If Me._deviceLogicVariableList.LogicVariableSupported(objectInOut.PointName) Then
                            Dim elementStatus As LogicHelpers.LogicElementEnabledStatusEnum = Me._deviceLogicVariableList(objectInOut.PointName).EnabledStatus
                            If elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                error_Message = String.Format(MLString.ml_string(545, "The Logic Control Relay Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                            Else
                                AddOutputCount(potentialLogicCtrlRelayOutputs, objectInOut.PointName)
                            End If
                        Else
                            error_Message = String.Format(MLString.ml_string(545, "The Logic Control Relay Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                        End If
                    ElseIf TypeOf goSuperClass Is _61850Output Then
                        Dim objectInOut As LogicInOutsBase = CType(goSuperClass, LogicInOutsBase)
                        If Me._deviceLogicVariableList.LogicVariableSupported(objectInOut.PointName) Then
                            Dim elementStatus As LogicHelpers.LogicElementEnabledStatusEnum = Me._deviceLogicVariableList(objectInOut.PointName).EnabledStatus
                            If elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or elementStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                error_Message = String.Format(MLString.ml_string(607, "The 61850 Protocol Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                            Else
                                AddOutputCount(potential_61850_ProtoOutputs, objectInOut.PointName)
                            End If
                        Else
                            error_Message = String.Format(MLString.ml_string(607, "The 61850 Protocol Output with point name '{0}' is not supported in this device."), objectInOut.PointName)
                        End If
                    ElseIf TypeOf goSuperClass Is LogicInOutsBase Then
                        ' Remaining inputs and outputs are only checked for support and enabled
                        ' status, not tallied; messages for FixedInput, PowerUpInitialize and
                        ' SettingGroupChange name only the mnemonic, the others also name the
                        ' point.
                        Dim objectInOut As LogicInOutsBase = CType(goSuperClass, LogicInOutsBase)
                        If Me._deviceLogicVariableList.LogicVariableSupported(objectInOut.PointName) Then
                            Dim status As LogicHelpers.LogicElementEnabledStatusEnum = Me._deviceLogicVariableList(objectInOut.PointName).EnabledStatus
                            If status = LogicHelpers.LogicElementEnabledStatusEnum.Disabled Or status = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue Or status = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                                If TypeOf goSuperClass Is FixedInput Or TypeOf goSuperClass Is PowerUpInitialize Or TypeOf goSuperClass Is SettingGroupChange Then
                                    error_Message = String.Format(MLString.ml_string(281, "The Logic I/O function '{0}' is not supported in this device."), objectInOut.LogicCompMnemonicText)
                                Else
                                    error_Message = String.Format(MLString.ml_string(282, "The Logic I/O function '{0}' with point name '{1}' is not supported in this device."), objectInOut.LogicCompMnemonicText, objectInOut.PointName)
                                End If
                            End If
                        Else
                            If TypeOf goSuperClass Is FixedInput Or TypeOf goSuperClass Is PowerUpInitialize Or TypeOf goSuperClass Is SettingGroupChange Then
                                error_Message = String.Format(MLString.ml_string(281, "The Logic I/O function '{0}' is not supported in this device."), objectInOut.LogicCompMnemonicText)
                            Else
                                error_Message = String.Format(MLString.ml_string(282, "The Logic I/O function '{0}' with point name '{1}' is not supported in this device."), objectInOut.LogicCompMnemonicText, objectInOut.PointName)
                            End If
                        End If
                    End If
                    ' Only non-empty messages not already listed are added, so ten pasted disabled
                    ' timers yield one message; error_Message is then cleared for the next object.
                    If error_Message <> String.Empty AndAlso errors.Contains(error_Message) = False Then errors.Add(error_Message)
                    error_Message = String.Empty
                Next
                ' Check Logic Counter Count
                If Me._beanCounter.NodeTracker.GetNodeCount("Counter") + counterCount > Me._beanCounter.LogicCounterTimerData.TotalCountersAvailable Then
                    errors.Add(MLString.ml_string(283, "Max number of Logic Counters exceeded."))
                End If
                ' Check Latch Count
                If Me._logicSetupData.LogicLatchesAvailable <> -1 AndAlso latchCount + Me._beanCounter.NodeTracker.GetLogicLatchCount() > Me._logicSetupData.LogicLatchesAvailable Then
                    errors.Add(MLString.ml_string(284, "Max number of Logic Latches exceeded."))
                End If
                ' Check Logic Timer Count
                If Me._beanCounter.NodeTracker.GetLogicTimerCount() + logicTimerCount > Me._beanCounter.LogicCounterTimerData.TotalTimersAvailable Then
                    errors.Add(MLString.ml_string(285, "Max number of Logic Timers exceeded."))
                End If
                ' Check Node Connector Usage
                If Me._logicSetupData.MultiPortGateMaxInputLimit <> -1 Then
                    For Each d As DictionaryEntry In potentialOutputs
                        Dim output As OutputItem = CType(d.Value, OutputItem)
                        Dim existingOutputCount As Integer = Me._hardwareOutputs(output.PointName).OutputConnectors.Count
                        If existingOutputCount + output.Count > Me._logicSetupData.MultiPortGateMaxInputLimit Then
                            errors.Add(String.Format(MLString.ml_string(286, "Max number of Physical Outputs with point name {0} exceeded."), output.PointName))
                        End If
                    Next
                    For Each d As DictionaryEntry In potentialRemoteOutputs
                        Dim output As OutputItem = CType(d.Value, OutputItem)
                        Dim existingOutputCount As Integer = Me._hardwareOutputs(output.PointName).OutputConnectors.Count
                        If existingOutputCount + output.Count > Me._logicSetupData.MultiPortGateMaxInputLimit Then
                            errors.Add(String.Format(MLString.ml_string(287, "Max number of Remote Outputs with point name {0} exceeded."), output.PointName))
                        End If
                    Next
                    For Each d As DictionaryEntry In potentialLogicCtrlRelayOutputs
                        Dim output As OutputItem = CType(d.Value, OutputItem)
                        Dim existingOutputCount As Integer = Me._hardwareOutputs(output.PointName).OutputConnectors.Count
                        If existingOutputCount + output.Count > Me._logicSetupData.MultiPortGateMaxInputLimit Then
                            errors.Add(String.Format(MLString.ml_string(546, "Max number of Logic Control Relay Outputs with point name {0} exceeded."), output.PointName))
                        End If
                    Next
                    For Each d As DictionaryEntry In potential_61850_ProtoOutputs
                        Dim output As OutputItem = CType(d.Value, OutputItem)
                        Dim existingOutputCount As Integer = Me._hardwareOutputs(output.PointName).OutputConnectors.Count
                        If existingOutputCount + output.Count > Me._logicSetupData.MultiPortGateMaxInputLimit Then
                            errors.Add(String.Format(MLString.ml_string(608, "Max number of 61850 Protocol Outputs with point name {0} exceeded."), output.PointName))
                        End If
                    Next
                End If
            End If

			' The dialog is shown from inside the copy call, so a rejected paste produces one
			' modal message box listing every reason.
			If errors.Count > 0 Then
				Dim errorMessage As String = String.Empty
				' Messages are joined one per line, each ending in CrLf, below a fixed heading and
				' a blank line.
				For n As Integer = 0 To errors.Count - 1
					errorMessage &= errors(n).ToString() & ControlChars.CrLf
				Next
				MessageBox.Show(MLString.ml_string(288, "The paste operation has failed for the following reasons:") & ControlChars.CrLf & ControlChars.CrLf & errorMessage, MLString.ml_string(289, "Paste Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
				' UserFlags is -1 after a rejected paste and 0 on every other path through this
				' function, so code reading it after the call can tell the outcome.
				Me.UserFlags = -1

				' An empty dictionary means nothing from coll was copied.
				Return New GoCopyDictionary
			Else
				Me.UserFlags = 0
                Return MyBase.CopyFromCollection(coll, copyableOnly, dragging, offset, env)
			End If

		End Function

        ''' <summary>
        ''' Adds one to the tally for pointName, creating an entry with count 1 the first time the
        ''' name is seen; e.g. pasting outputs named P, P and Q leaves P at 2 and Q at 1. The item
        ''' is changed in place, which works because OutputItem is a class held by reference.
        ''' </summary>
        Private Sub AddOutputCount(ByVal outputs As SortedList, ByVal pointName As String)
            If outputs.Contains(pointName) Then
                Dim item As OutputItem = CType(outputs(pointName), OutputItem)
                item.Count += 1
            Else
                Dim output As New OutputItem(pointName, 1)
                outputs.Add(pointName, output)
            End If
        End Sub

        ''' <summary>
        ''' Pairs a point name with how many outputs being pasted use it; its SortedList key is the
        ''' same name.
        ''' </summary>
        Private Class OutputItem
            Public PointName As String
            Public Count As Integer
            Public Sub New(ByVal name As String, ByVal initialCount As Integer)
                Me.PointName = name
                Me.Count = initialCount
            End Sub
        End Class

		'*******************************************************************************************

    End Class
    '***************************************************************************************************
    <Serializable()> _
    Public Class OutputPort
        Inherits BaseOutputPort
        ''' <summary>The child name a node gives its output port.</summary>
        Public Const FIND_CHILD_NAME As String = "OutputPort"
        Public Sub New(ByVal connectionRequired As Boolean)
            MyBase.New(connectionRequired)
        End Sub
        ''' <summary>
        ''' A FixedInput of type AUTOLOGIC_0 or AUTOLOGIC_1 may start at most one link, so this
        ''' returns True only while the port has no links. Other fixed input types and other parents
        ''' use the base rule.
        ''' </summary>
        Public Overrides Function CanLinkFrom() As Boolean
            If TypeOf Me.Parent Is LogicInOuts.FixedInput Then
                Dim inputType As LogicInOuts.FixedInput = CType(Me.Parent, Basler.IXSATRO.LogicLibrary.LogicInOuts.FixedInput)
                If inputType.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_0 Or inputType.FixedType = LogicInOuts.FixedInput.FixedInputType.AUTOLOGIC_1 Then
                    Return Me.LinksCount < 1
                Else
                    Return MyBase.CanLinkFrom()
                End If
            Else
                Return MyBase.CanLinkFrom()
            End If
        End Function
    End Class
    '***************************************************************************************************

End Namespace
