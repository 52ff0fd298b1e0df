Option Strict On
Option Explicit On
Option Infer Off

Imports System.Drawing
Imports System.Windows.Forms
Imports Northwoods.Go

Imports Basler.IXSATRO
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers

Namespace LogicComponents

    ''' <summary>
    ''' A diagram block holding one logic counter number drawn from the document's counter tracker.
    ''' It simulates up/down counting against a user-set level and drives the Alarm output.
    ''' </summary>
    <Serializable()> _
    Friend Class Counter
        Inherits LogicBlocksBase
        Implements IInternalLogicBlock, IInternalLogicNode, ILogicComponent

        Private _counterNumber As Integer
        Private _count As Integer
        Private _countLevel As Integer
        Private _countScale As Integer
        Private _inputsInitialized As Boolean

        Public ReadOnly Property CounterNumber() As Integer
            Get
                Return _counterNumber
            End Get
        End Property

#Region " Constructors "

        Public Sub New()
            _counterNumber = -1
            _logicCompMnemonic = LogicComponentMnemonics.Counter
            SetupLogicBlockData()
            Initialize()
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode)
            _counterNumber = -1
            _logicCompMnemonic = LogicComponentMnemonics.Counter
            ' Set -1 before reading the XML so a "Counter" attribute loaded by SetupLogicBlockData
            ' wins, and a node without one still leaves -1 for SetupInitialCounterNumber to
            ' resolve.
            SetupLogicBlockData(node)
            Initialize()
        End Sub

#End Region

#Region " Counter Number Routines "

        ''' <summary>
        ''' Needs the block to be in a BaslerGoDocument. A number of -1, or one the tracker rejects,
        ''' is replaced with the first free counter. Either way the final number is marked in use.
        ''' </summary>
        Public Sub SetupInitialCounterNumber()

            Dim goDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)

            ' If a CounterNumber was not loaded, then just get the next available Counter
            If _counterNumber = -1 Then
                _counterNumber = goDoc.BeanCounter.LogicCounterTimerTracker.GetFirstAvailableCounter()
            Else
                ' A loaded number can clash when the same diagram content is pasted or loaded
                ' twice, so it is checked before being claimed.
                If goDoc.BeanCounter.LogicCounterTimerTracker.CheckCounterNumber(_counterNumber) = False Then
                    ' Number loaded is already in use. Just get the next available Counter
                    _counterNumber = goDoc.BeanCounter.LogicCounterTimerTracker.GetFirstAvailableCounter()
                Else
                    ' else the just loaded CounterNumber is valid and available for use.
                End If

            End If

            goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(_counterNumber, True)
            ' The enabled state follows the tracker's entry for the number just claimed, not the
            ' previous one.
            SetEnabledStatus(goDoc.BeanCounter.LogicCounterTimerTracker.GetCounterEnabledStatus(_counterNumber), False)

        End Sub

#End Region

        ''' <summary>
        ''' Overridden so we can call LogicCounterTimerTracker.MarkCounterStatus whenever the Counter Number changes.
        ''' </summary>
        ''' <param name="e"></param>
        ''' <param name="undo"></param>
        ''' <remarks></remarks>
        Public Overrides Sub ChangeValue(ByVal e As Northwoods.Go.GoChangedEventArgs, ByVal undo As Boolean)

            ' Undo and redo both release the number being left before claiming the one being
            ' restored, so the tracker never holds both numbers for this block.
            If e.SubHint = BaslerSubHints.LogicCounterNumberChanged Then

                Dim goDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
                If undo Then
                    goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(e.NewInt, False)
                    _counterNumber = e.OldInt
                    goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(e.OldInt, True)
                Else
                    goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(e.OldInt, False)
                    _counterNumber = e.NewInt
                    goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(e.NewInt, True)
                End If

            Else
                MyBase.ChangeValue(e, undo)
            End If

        End Sub

        Public Overrides Function GetToolTip(ByVal view As GoView) As String

            If TypeOf view Is GoPalette Then

                Dim goDoc As LogicGoPalette = CType(view.Parent, LogicGoPalette)

                ' We really want to know the number of counters that are available
                ' rather than the number of counters that HAVE been used. 
                ' So, lookup the new value from the representative LogicBlocksBase
                ' object that is actually on the palette.
                If goDoc.GetAvailableCounters() <> 0 Then
                    Return ToolTipText & ControlChars.CrLf & String.Format(MLString.ml_string(269, "{0} counters are available."), goDoc.GetAvailableCounters().ToString())
                Else
                    Return ToolTipText & ControlChars.CrLf & MLString.ml_string(270, "All available Logic Counters are being used.")
                End If

            End If

            Return ToolTipText

        End Function

        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return False
            End Get
        End Property

#Region " Context Menu Routines "

        ''' <summary>
        ''' Setup context menu on the Counter node.
        ''' </summary>
        ''' <param name="evt"></param>
        ''' <param name="view"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function OnContextClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean

            If TypeOf view Is GoPalette Then
                Return True
            End If

            ' No menu in simulation. True still marks the click as handled.
            If SimulationMode Then Return True

            Dim contextMenu As New GoContextMenu(view)

            Call LogicHelpers.SetupCutCopyContextMenuItems(contextMenu, view)

            ' Select Counter is offered only for a single selection that CanModify allows.
            If view.Selection.Count = 1 Then
                If Me.CanModify Then
                    ' A separator is added only when cut/copy items precede it.
                    If contextMenu.MenuItems.Count > 0 Then
                        contextMenu.MenuItems.Add(New MenuItem("-"))
                    End If

                    contextMenu.MenuItems.Add(New MenuItem(MLString.ml_string(271, "Select Counter"), AddressOf SelectCounter_Command))
                End If
            End If

            Call LogicHelpers.SetupLockUnlockContextMenuItems(contextMenu, view)

            contextMenu.Show(view, evt.ViewPoint)

            Return True
        End Function

        ''' <summary>
        ''' Overridden so we can handle a double-click to initiate a property sheet.
        ''' </summary>
        ''' <param name="evt"></param>
        ''' <param name="view"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overrides Function OnDoubleClick(ByVal evt As GoInputEventArgs, ByVal view As GoView) As Boolean
            If TypeOf view Is GoPalette Then
                Return False
            End If

            ' Returning False leaves the double-click unhandled in the palette and in simulation.
            If SimulationMode Then Return False

            Dim rc As Boolean = False
            If Me.CanModify Then
                Me.SelectNewCounterNumber()
                rc = True
            End If

            Return rc
        End Function

#End Region

        Public Overrides ReadOnly Property OutPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property

        Public Overrides Sub OutputTextDoubleClick(ByVal outputName As String)

        End Sub

#Region " User Setting Routines "

        Public Overrides Sub GetUserChangeableSettings(ByVal list As List(Of LogicLibraryUserSetting), ByVal logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings)
            Dim goDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)

            ' The Name of the Counter can be user changeable.
            Dim setting As LogicLibraryUserSetting = New LogicLibraryUserSetting()
            ' Setting keys are built from the counter number, e.g. counter 3 uses "Counter3Name"
            ' and "Counter3Level". The number must be assigned before this runs.
            setting.SettingName = logicUserSettings(String.Format("Counter{0}Name", _counterNumber)).UserSettingName
            list.Add(setting)

            ' The Count Level of the Counter can be user changeable.
            setting = New LogicLibraryUserSetting()
            setting.SettingName = logicUserSettings(String.Format("Counter{0}Level", _counterNumber)).UserSettingName
            list.Add(setting)
        End Sub

        Public Overrides Sub RefreshUserStrings(ByVal logicUserSettings As Basler.IXSATRO.LogicLibrary2.DeviceData.LogicUserSettings)

            ' Titles are in the definition in reverse order.
            Dim goDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)

            RefreshTitleLine(3, String.Format(MLString.ml_string(272, "Counter ({0})"), _counterNumber.ToString()))
            RefreshTitleLine(2, logicUserSettings(String.Format("Counter{0}Name", _counterNumber)).UserSettingData)
            RefreshTitleLine(1, String.Format(MLString.ml_string(273, "Trigger Count = {0}"), logicUserSettings(String.Format("Counter{0}Level", _counterNumber)).UserSettingData))

        End Sub

#End Region

#Region " Load / Save Routines "

        Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)

            xmlWriter.WriteStartElement("Node")

            Dim nodeMarker As NodeMarker = CType(Me.UserObject, NodeMarker)
            xmlWriter.WriteAttributeString("Type", CInt(nodeMarker.LogicCompMnemonic).ToString())
            If testMode Then
                xmlWriter.WriteAttributeString("TypeName", nodeMarker.Name)
            End If
            ' Attribute names must match those read in SetupLogicBlockData: PartID, Locked,
            ' Counter, X and Y.
            xmlWriter.WriteAttributeString("Ver", Xml.XmlConvert.ToString(LogicBlockData.Version))
            xmlWriter.WriteAttributeString("Counter", Xml.XmlConvert.ToString(_counterNumber))
            xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(Me.PartID))
            xmlWriter.WriteAttributeString("Locked", Xml.XmlConvert.ToString(Me.IsLocked))
            xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left)))
            xmlWriter.WriteAttributeString("Y", Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Top)))

            ' If a port is on a line, we need to store the PartID's of the Points
            ' that the ends of the line are connected to.

            ' Save the PartID of the points the lines linked to the Input ports are connected.
            For itmIdx As Integer = 0 To Me.LogicBlockData.InputList.Count - 1
                Dim inputItem As LogicElementData.ElementPointData = Me.LogicBlockData.InputList(itmIdx)
                If inputItem.HasGoPort = True Then
                    ' If point was deleted its GoPort is set to Nothing just before
                    ' RemovePointsFromLogicLayer is called.
                    Dim inputPortName As String = String.Format("I-{0}", inputItem.PointName)
                    ' A point with HasGoPort set is expected to have a child named "I-" plus its
                    ' point name. A null result would fail on PartID.
                    Dim inputPort As InputPort = CType(Me.FindChild(inputPortName), InputPort)
                    ' The attribute name is the port name plus "-PartID", for example "I-Count
                    ' Up-PartID".
                    xmlWriter.WriteAttributeString(String.Format("{0}-PartID", inputPortName), Xml.XmlConvert.ToString(inputPort.PartID))
                End If
            Next

            ' Save the PartID of the points the lines linked to the Output ports are connected.
            For itmIdx As Integer = 0 To Me.LogicBlockData.OutputList.Count - 1
                Dim outputItem As LogicElementData.ElementPointData = Me.LogicBlockData.OutputList(itmIdx)
                If outputItem.HasGoPort = True Then
                    ' If point was deleted its GoPort is set to Nothing just before
                    ' RemovePointsFromLogicLayer is called.
                    Dim outputPortName As String = String.Format("O-{0}", outputItem.PointName)
                    Dim outputPort As OutputPort = CType(Me.FindChild(outputPortName), OutputPort)
                    xmlWriter.WriteAttributeString(String.Format("{0}-PartID", outputPortName), Xml.XmlConvert.ToString(outputPort.PartID))
                End If
            Next

            ' XmlWriter needs every attribute written before this element is closed or gets child
            ' content.
            xmlWriter.WriteEndElement()

        End Sub

#End Region

#Region " ILogicInternalNode Members "

#Region " Public Properties "

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                Return String.Format(MLString.ml_string(272, "Counter ({0})"), _counterNumber)
            End Get
        End Property

        Public ReadOnly Property PartID As Integer Implements IInternalLogicBlock.PartID
            Get
                Return MyBase.PartID
            End Get
        End Property

        Public ReadOnly Property LayerName() As String Implements IInternalLogicNode.LayerName
            Get
                Dim layerID As String = Me.Layer.Identifier.ToString()
                Dim doc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
                Return doc.LogicLayers(layerID).Name
            End Get
        End Property

        Public ReadOnly Property NodeName() As String Implements IInternalLogicNode.NodeName
            Get
                Return BaslerGoNode.GetPortNodeName(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
            Get
                Dim rectangle As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)
                ' This reads the pen colour that UpdateBorderColor sets, so black means reachable
                ' from an input node. Changing either colour breaks this test.
                If rectangle.PenColor = Drawing.Color.Black Then Return True
                Return False
            End Get
        End Property

#End Region

#Region " Public Methods "

        Public Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor

            ' Set a flag for a change in pen color as non-undoable
            Dim wasSkipsUndoManager As Boolean = Me.Document.SkipsUndoManager
            ' The border colour is a status display, so it is kept out of undo history. The
            ' earlier flag value is restored rather than forced to False, so an outer caller's
            ' setting survives.
            Me.Document.SkipsUndoManager = True

            Dim rectangle As GoRectangle = CType(Me.FindChild("LogicBlock"), GoRectangle)
            If reachableFromInputNode Then
                rectangle.PenColor = Drawing.Color.Black
            Else
                rectangle.PenColor = Drawing.Color.Red
            End If

            ' Set the SkipsUndoManager back to the correct setting
            Me.Document.SkipsUndoManager = wasSkipsUndoManager

        End Sub

#End Region

#End Region

#Region " Simulation Routines "

        Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
            Get
                Return "Counter"
            End Get
        End Property

        Public Overrides Property SimulationMode() As Boolean
            Get
                Return MyBase.SimulationMode
            End Get
            Set(ByVal value As Boolean)

                ' The base value is set first because UpdateSimulationMode reads SimulationMode
                ' through the getter.
                MyBase.SimulationMode = value

                UpdateSimulationMode()

            End Set
        End Property

        ''' <summary>
        ''' The base call comes before every early return, so the base sees each input change even
        ''' when not simulating.
        ''' </summary>
        Public Overrides Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean)

            MyBase.InputPortLogicStateChanged(inputName, newLogicState)

            ' Bail out if you aren't simulating
            If SimulationMode = False Then Return

            ' Skip if input is deasserting.
            If newLogicState = False Then Return

            ' Don't count unless we have read the input ports. This way we skip counting for inital condition when block was created.
            If Not _inputsInitialized Then Return

            ' Test the state of input logic state
            Select Case inputName
                Case "CountUp"
                    ' Each asserting edge adds the scale factor. With a scale of 10, three CountUp
                    ' edges give 30.
                    _count += _countScale
                Case "CountDown"
                    _count -= _countScale
                    ' Count never goes below zero. With a count of 5 and a scale of 10, a
                    ' CountDown edge gives 0, not -5.
                    If _count < 0 Then
                        _count = 0
                    End If
                Case "Reset"
                    _count = 0
                Case Else
                    ' Ignore all other input transitions.
            End Select

            ' Update label on diagram
            UpdateCountLabel(_count.ToString())
        End Sub

        Public Overrides Sub ProcessNode()

            ' Bail out if we are not in simulation mode.
            If Not SimulationMode Then Return

            ' OutputPortLogicStateChange takes no target state, so it is called only when Alarm
            ' must change. For example, with level 30 and scale 10, the third CountUp edge raises
            ' Alarm and one CountDown edge back to 20 clears it.
            If _count >= _countLevel Then
                If Not OutputLogicStates("Alarm") Then
                    OutputPortLogicStateChange("Alarm")
                End If
            Else
                If OutputLogicStates("Alarm") Then
                    OutputPortLogicStateChange("Alarm")
                End If
            End If

            ' We are ready to start watching for edges once we have read 1 round of inputs after entering simulation mode.
            _inputsInitialized = True

        End Sub

#Region " Helper Methods "

        Private Sub UpdateCountLabel(ByVal count As String)
            ' The label exists only while simulating, so a missing label is skipped.
            Dim text As BaslerGoText = CType(FindChild("O-CountDataLabel"), BaslerGoText)
            If text IsNot Nothing Then
                text.Text = String.Format(" {0} ", count)
            End If
        End Sub

        Private Sub UpdateSimulationMode()

            ' Initalize data when going into sim mode.
            If SimulationMode Then

                ' Display Current Count point on Diagram
                ' Setup Current Count point data 
                Dim timeoutData As String = MLString.ml_string(515, "Current Count")
                Dim timeoutPoint As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("CountData", "99999", 2, False, False, -1, -1, timeoutData, False, False)
                DrawOutput(timeoutPoint)

                ' Get Count Level field.
                Dim goDoc As BaslerGoDocument = CType(Document, BaslerGoDocument)
                Dim dialDataStr As String = String.Format("Counter{0}Level", _counterNumber)

                ' The level is read once on entering simulation. CInt throws if the stored setting
                ' is not numeric.
                _countLevel = CInt(goDoc.LogicUserSettings(dialDataStr).UserSettingData)

                ' Set the current Scaling Factor
                _countScale = goDoc.CountScaleFactor

                ' Update value on diagram.
                _count = 0
                UpdateCountLabel(_count.ToString())

                ' Set alarm output state to false
                OutputLogicStates("Alarm") = False
                ' Edges are ignored until the first ProcessNode has read one round of inputs.
                _inputsInitialized = False

            Else
                ' Remove output.
                Dim text As BaslerGoText = CType(FindChild("O-CountDataLabel"), BaslerGoText)
                ' The label is both removed and unnamed, so FindChild no longer finds it and the
                ' next DrawOutput can reuse the name.
                Remove(text)
                RemoveChildName("O-CountDataLabel")
            End If
        End Sub

#End Region

#End Region

#Region " Private Routines "

#Region " Context Menu Handlers "

        Protected Sub SelectCounter_Command(ByVal sender As Object, ByVal e As EventArgs)
            Me.SelectNewCounterNumber()
        End Sub

#End Region

        ''' <summary>
        ''' Editing is blocked only when the block is locked and the document is protected. Either
        ''' one alone still allows it.
        ''' </summary>
        Private Function CanModify() As Boolean
            Dim rc As Boolean = True

            If Me.IsLocked Then
                Dim goDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)

                If goDoc.LogicDocumentProtected Then rc = False
            End If

            Return rc
        End Function

        Private Sub ChangeLogicCounterNumber(ByVal newCounterNumber As Integer, ByVal oldCounterNumber As Integer)
            Dim goDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)
            ' The tracker update and the Changed record sit in one transaction, so a single undo
            ' restores both the number and the tracker's in-use marks.
            goDoc.UndoManager.StartTransaction()

            goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(oldCounterNumber, False)
            _counterNumber = newCounterNumber

            goDoc.BeanCounter.LogicCounterTimerTracker.MarkCounterStatus(newCounterNumber, True)
            ' OldInt carries the old number and NewInt the new one; ChangeValue reads them the
            ' same way when the step is undone or redone.
            Me.Changed(BaslerSubHints.LogicCounterNumberChanged, oldCounterNumber, Nothing, Nothing, newCounterNumber, Nothing, Nothing)

            goDoc.UndoManager.FinishTransaction(String.Format(MLString.ml_string(274, "Change Logic Counter number to {0}"), newCounterNumber))

        End Sub

        Private Sub SelectNewCounterNumber()
            Dim goDoc As BaslerGoDocument = CType(Me.Document, BaslerGoDocument)

            Dim form As LogicCounterTimerSelector = New LogicCounterTimerSelector(LogicCounterTimerSelector.FormModeType.LogicCounters, _
                goDoc.BeanCounter.LogicCounterTimerTracker, goDoc.LogicUserSettings, _counterNumber, 0)

            If form.ShowDialog(Me.View) = Windows.Forms.DialogResult.OK Then
                ' The current number is kept before the change so it can be released and recorded
                ' for undo.
                Dim holdCounterNumber As Integer = _counterNumber
                ChangeLogicCounterNumber(form.SelectedNumber, holdCounterNumber)
            End If

            form.Dispose()
            form = Nothing

        End Sub

        Private Sub SetupLogicBlockData(Optional ByVal node As Xml.XmlNode = Nothing)

            Dim elem As New LogicElementData("Counter", 1) ' Only 1 distinct logicProcessor can run this element

            ' Inputs sit at positions 1, 3 and 5, so the maximum must be at least 5 to fit Reset.
            elem.AdjustMaxInOutPositions(5)

            If Not node Is Nothing Then
                elem.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                elem.IsLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
                ' A missing attribute gives -1, which SetupInitialCounterNumber later turns into a
                ' free number.
                _counterNumber = XMLLogicFileRoutines.GetAttribute_Integer(node, "Counter", -1)
            End If

            ' The first string is used to look up the label in the symbol
            ' The second string is the user modifiable text. It does NOT start out displayed.
            Dim titlePoint As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupTitleLine("Counter", MLString.ml_string(275, "Counter"), MLString.ml_string(276, "Up / Down Counter"), 0, False)  ' Do Not display this line initially
            ' Setup a Counter object
            elem.TitleLines.Add(titlePoint)

            ' DesciptionPoint data is used to setup the "user-changeable" name for this Timer/Counter.
            Dim descriptionPoint As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupTitleLine("Name Holder", "Name Holder", MLString.ml_string(277, "User Counter Name"), 1, False)  ' Do Not display this line initially
            ' Setup a Counter Description object
            elem.TitleLines.Add(descriptionPoint)

            ' DialDataPoint data is used to setup the "user-changeable" or user-setable Count Level for this Counter.
            Dim dialDataPoint As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupTitleLine("Count Holder", "Count Holder", MLString.ml_string(278, "User Count Level"), 2, False)  ' Do Not display this line initially
            ' Setup the Count Level Data object
            elem.TitleLines.Add(dialDataPoint)

#Region " Input Ports "

            ' "Count Up" line on the Counter points.
            Dim portPoint As LogicElementData.ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Count Up", MLString.ml_string(279, "Count Up"), 1, True, False, -1, -1, String.Empty, False, True)
            If node IsNot Nothing Then
                UpdateInputPointData(node, portPoint)
            End If
            elem.InputList.Add(portPoint)

            ' "Count Down" line on the Counter points.
            portPoint = LogicElementData.ElementPointData.SetupInOutItem("Count Down", MLString.ml_string(280, "Count Down"), 3, True, False, -1, -1, String.Empty, False, True)
            If node IsNot Nothing Then
                UpdateInputPointData(node, portPoint)
            End If
            elem.InputList.Add(portPoint)

            ' "Reset" line on the Counter points.
            portPoint = LogicElementData.ElementPointData.SetupInOutItem("Reset", MLString.ml_string(281, "Reset"), 5, True, False, -1, -1, String.Empty, False, True)
            If node IsNot Nothing Then
                UpdateInputPointData(node, portPoint)
            End If
            elem.InputList.Add(portPoint)

#End Region

#Region " Output Port "

            ' "Alarm" line on the Counter points.
            portPoint = LogicElementData.ElementPointData.SetupInOutItem("Alarm", MLString.ml_string(189, "Alarm"), 3, True, False, -1, -1, String.Empty, False, False)
            If node IsNot Nothing Then
                UpdateOutputPointData(node, portPoint)
            End If
            elem.OutputList.Add(portPoint)

#End Region

            ' Assigned only after all title, input and output points are added.
            Me.LogicBlockData = elem

            If node IsNot Nothing Then
                ' A missing X or Y places the block at 0. The saved values were written through
                ' DiagramScaler.GetSaveValue.
                Me.Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0))
                Me.Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0))
            End If

        End Sub

#End Region

    End Class

    ''' <summary>
    ''' The Logic DropoutTimer class used to create a dropout timer on the logic diagram. Used for the palette.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()>
    Class DropOutTimer
        Inherits LogicTimer

#Region " Constructors "

        ''' <summary>
        ''' DropoutTimer and DropoutTimer2 differ only in the second argument passed to LogicTimer.
        ''' </summary>
        Public Sub New()
            MyBase.New(LogicTimer.LogicTimerType.DropOutTimer, 1)
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode)
            MyBase.New(LogicTimer.LogicTimerType.DropOutTimer, 1, node)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' The Logic DropoutTimer2 class used to create a dropout timer on the logic diagram. Used for the palette.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Class DropOutTimer2
        Inherits LogicTimer

#Region " Constructors "

        Public Sub New()
            MyBase.New(LogicTimer.LogicTimerType.DropOutTimer, 2)
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode)
            MyBase.New(LogicTimer.LogicTimerType.DropOutTimer, 2, node)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' The Logic Falling Edge class is used for the palette to display a falling edge icon on the logic diagram.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Class FallingEdge
        Inherits LogicEdge

#Region " Constructor "

        Public Sub New()
            MyBase.New(LogicEdge.LogicEdgeType.FallingEdge)
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode)
            MyBase.New(LogicEdge.LogicEdgeType.FallingEdge, node)
        End Sub

#End Region

    End Class

    <Serializable()>
    Class HardwareOrGate
        Inherits LogicGate

        Private _outputName As String = String.Empty

        Public ReadOnly Property OutputName As String
            Get
                Return Me._outputName
            End Get
        End Property

#Region " Constructors "

        Public Sub New(ByVal outputName As String)
            MyBase.New(LogicGateType.HardwareORGate)

            Me._outputName = outputName
            ' Only the new-block constructor calls this. The XML constructor passes the node to
            ' the base constructor instead.
            Call SetupPortCollection()

            SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled)
        End Sub

        Public Sub New(ByVal node As Xml.XmlNode, ByVal symbolType As LogicSymbolType)
            MyBase.New(LogicGateType.HardwareORGate, symbolType, node)

            ' A node without OutputName loads as "*ERROR*" rather than an empty name.
            Me._outputName = XMLLogicFileRoutines.GetAttribute_String(node, "OutputName", "*ERROR*")
            SetEnabledStatus(LogicHelpers.EnabledStatusEnum.Enabled)
        End Sub

#End Region

        Public Overrides Sub SaveObjectState(ByVal xmlWriter As System.Xml.XmlWriter, Optional ByVal testMode As Boolean = False)
            xmlWriter.WriteStartElement("Node")

            Dim nodeMarker As NodeMarker = CType(Me.UserObject, NodeMarker)
            xmlWriter.WriteAttributeString("Type", CInt(nodeMarker.LogicCompMnemonic).ToString())
            If testMode Then
                xmlWriter.WriteAttributeString("TypeName", nodeMarker.Name)
            End If
            xmlWriter.WriteAttributeString("PartID", Xml.XmlConvert.ToString(MyBase.PartID))
            xmlWriter.WriteAttributeString("Locked", Xml.XmlConvert.ToString(MyBase.IsLocked))
            ' Read back by the XML constructor under the same attribute name.
            xmlWriter.WriteAttributeString("OutputName", Me._outputName)

            Dim actPort As GoPort = CType(FindChild("AutoLinkingPort"), GoPort)
            ' Assumes the gate always has a child named "AutoLinkingPort".
            xmlWriter.WriteAttributeString("AutoPartID", Xml.XmlConvert.ToString(actPort.PartID))

            ' Loading sets Left to X and then adds the input ports to its left, as for any gate.
            If Me.InputPorts.Count > 0 Then
                xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left + PortWidth)))
            Else
                xmlWriter.WriteAttributeString("X", Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Left)))
            End If
            xmlWriter.WriteAttributeString("Y", Xml.XmlConvert.ToString(DiagramScaler.GetSaveValue(Me.Top)))

            ' Port data goes inside this Node element, after all of its attributes.
            MyBase.StoreAllPorts(xmlWriter, testMode)

            xmlWriter.WriteEndElement()
        End Sub

    End Class

End Namespace
