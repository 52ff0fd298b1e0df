' Implements a logic block with Set, Reset and Toggle inputs and one Output, built either fresh or
' from a saved XML node. Both constructors set the mnemonic, build the port layout through
' SetupLogicBlockData and then call Initialize. In simulation mode, InputPortLogicStateChanged
' only records input levels and flags a rising edge on Toggle. ProcessNode later applies them: Set
' wins over Reset, and a flagged toggle inverts the remembered output only when neither Set nor
' Reset is high. UpdateBorderColor paints the "LogicBlock" rectangle's border, and
' ValidInternalLogicNode reads that pen color back.
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData

Namespace LogicComponents
    <Serializable()>
    Friend Class ToggleLatch
        Inherits LogicBlocksBase
        Implements IInternalLogicBlock, IInternalLogicNode, ILogicComponent

#Region " Constructors "

        Public Sub New()
            ' The mnemonic is assigned first so it is already in place when SetupLogicBlockData
            ' and Initialize run.
            _logicCompMnemonic = LogicComponentMnemonics.ToggleLatch

            SetupLogicBlockData()
            Initialize()
        End Sub

        Public Sub New(node As XmlNode)
            _logicCompMnemonic = LogicComponentMnemonics.ToggleLatch

            ' SetupLogicBlockData takes PartID, Locked, per-port data and X/Y position from the
            ' node.
            SetupLogicBlockData(node)
            Initialize()
        End Sub

#End Region

#Region " Logic Block Name "

        ReadOnly Property ComponentName As String Implements ILogicComponent.ComponentName
            Get
                Return "Toggle Latch"
            End Get
        End Property

#End Region

#Region " Properties "

        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property OutPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property

#End Region

#Region " Function Overrides "

        ''' <summary>
        ''' Empty override, so double-clicking this block's output text does nothing.
        ''' </summary>
        Public Overrides Sub OutputTextDoubleClick(outputName As String)
        End Sub

#End Region

#Region " Logic Engine Routines "
        ''' <summary>
        ''' These fields are read and written only in simulation mode; the input handler fills them
        ''' and ProcessNode consumes them.
        ''' </summary>
        Private _resetInputState As Boolean
        Private _setInputState As Boolean
        Private _toggleInputState As Boolean
        ''' <summary>
        ''' Pending-toggle flag: set by a rising Toggle edge and cleared by ProcessNode after it is
        ''' handled.
        ''' </summary>
        Private _toggleOutput As Boolean
        ''' <summary>
        ''' Remembers the last level driven on Output so a toggle has a value to invert.
        ''' </summary>
        Private _outputState As Boolean

        Public Overrides Sub InputPortLogicStateChanged(inputName As String, newLogicState As Boolean)
            MyBase.InputPortLogicStateChanged(inputName, newLogicState)
            ' Outside simulation mode, input changes are passed to the base class but not tracked
            ' here.
            If SimulationMode = True Then
                Select Case inputName
                    Case "Set"
                        _setInputState = newLogicState
                    Case "Reset"
                        _resetInputState = newLogicState
                    Case "Toggle"
                        ' Only a False-to-True change sets the flag, so holding Toggle high gives
                        ' a single flip; True-to-True and True-to-False changes only update the
                        ' saved level.
                        If _toggleInputState = False Then '=== on rising edge ===
                            If newLogicState = True Then
                                _toggleOutput = True
                            End If
                        End If
                        'save toggle state
                        _toggleInputState = newLogicState
                End Select
            End If
        End Sub

        Public Overrides Sub ProcessNode()
            If SimulationMode = True Then
                ' Set is tested before Reset, so when both are high the output is driven True;
                ' when neither is high, nothing is driven here and _outputState keeps its value.
                If _setInputState = True Then
                    OutputPortLogicStateChange("Output", True)
                    _outputState = True
                ElseIf _resetInputState = True Then
                    OutputPortLogicStateChange("Output", False)
                    _outputState = False
                End If
                ' Example: output False, Set and Reset low, Toggle rises; the next ProcessNode
                ' drives True, and the following rising edge drives False again.
                If _toggleOutput = True Then
                    ' A toggle that arrives while Set or Reset is high is dropped rather than
                    ' deferred, because the flag is cleared below either way.
                    If _setInputState = False AndAlso _resetInputState = False Then
                        '======================================
                        'Flips the output state
                        '======================================
                        _outputState = Not _outputState

                        OutputPortLogicStateChange("Output", _outputState)
                    End If
                    ' Clearing the flag limits each rising edge to at most one flip.
                    _toggleOutput = False
                End If
            End If
        End Sub

#End Region

#Region " Implements IInternalLogicNode"

        Public ReadOnly Property PartID() As Integer Implements IInternalLogicBlock.PartID
            Get
                PartID = MyBase.PartID
            End Get
        End Property

        Public ReadOnly Property LayerName() As String Implements IInternalLogicNode.LayerName
            Get
                Dim layerID As String = Layer.Identifier.ToString()
                ' The document's LogicLayers collection is indexed by the layer identifier's
                ' string form to get the display name.
                Return CType(Document, BaslerGoDocument).LogicLayers(layerID).Name
            End Get
        End Property

        Public ReadOnly Property NodeName() As String Implements IInternalLogicNode.NodeName
            Get
                Return BaslerGoNode.GetPortNodeName(Me, Nothing)
            End Get
        End Property

        Public ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
            Get
                ' Validity is inferred from the border pen. Only Black counts as valid, so the
                ' result reflects the last UpdateBorderColor call.
                Dim tmp As Northwoods.Go.GoRectangle = FindChild("LogicBlock")
                If tmp.PenColor = Color.Black Then
                    Return True
                Else
                    Return False
                End If
            End Get
        End Property

        Public Sub UpdateBorderColor(reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor
            ' The undo manager is bypassed so that recoloring is not recorded as an undoable edit.
            ' Its previous setting is restored afterwards.
            Dim lb As Boolean = Document.SkipsUndoManager
            Document.SkipsUndoManager = True

            Dim logicBlockRectangle As Northwoods.Go.GoRectangle = FindChild("LogicBlock")
            If reachableFromInputNode Then
                logicBlockRectangle.PenColor = Color.Black
            Else
                logicBlockRectangle.PenColor = Color.Red
            End If

            Document.SkipsUndoManager = lb
        End Sub

#End Region

#Region " Element Data "

        Private Sub SetupLogicBlockData(Optional node As XmlNode = Nothing)
            '=== Create Logic Block ===
            Dim data As New LogicElementData("Toggle Latch", 1)
            ' 5 matches the largest position number passed to SetupInOutItem below (Set 1, Reset
            ' 3, Toggle 5, Output 2).
            data.AdjustMaxInOutPositions(5)

            If node IsNot Nothing Then
                ' Missing attributes fall back to PartID -1 and unlocked.
                data.PartID = GetAttribute_Integer(node, "PartID", -1)
                data.IsLocked = GetAttribute_Boolean(node, "Locked", False)
            End If

            '=== Create Block Title & Points ===
            '  MLS:  ToggleLatch
            Dim ElementPointData As LogicElementData.ElementPointData
            ElementPointData = LogicElementData.ElementPointData.SetupTitleLine(data.ElementName, MLString.ml_string(528, "Toggle Latch"), MLString.ml_string(528, "Toggle Latch"), 0, False)
            data.TitleLines.Add(ElementPointData)

            '=== Add Input Points ===
            ' MLS:  Set  
            ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Set", MLString.ml_string(410, "Set"), 1, True, False, -1, -1, String.Empty, False, True)
            ' Saved per-port settings are applied only when loading from XML; a new block keeps
            ' the defaults.
            If node IsNot Nothing Then UpdateInputPointData(node, ElementPointData)
            data.InputList.Add(ElementPointData)

            ' MLS:  Reset
            ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Reset", MLString.ml_string(281, "Reset"), 3, True, False, -1, -1, String.Empty, False, True)
            If node IsNot Nothing Then UpdateInputPointData(node, ElementPointData)
            data.InputList.Add(ElementPointData)

            ' MLS:  Toggle
            ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Toggle", MLString.ml_string(529, "Toggle"), 5, True, False, -1, -1, String.Empty, False, True)
            If node IsNot Nothing Then UpdateInputPointData(node, ElementPointData)
            data.InputList.Add(ElementPointData)

            '=== Add Output Points ===
            ' MLS:  Output
            ElementPointData = LogicElementData.ElementPointData.SetupInOutItem("Output", MLString.ml_string(411, "Output"), 2, True, False, -1, -1, String.Empty, False, False)
            If node IsNot Nothing Then UpdateOutputPointData(node, ElementPointData)
            data.OutputList.Add(ElementPointData)

            '==============================================
            LogicBlockData = data

            If node IsNot Nothing Then
                ' Saved X and Y are passed through DiagramScaler before being used as position,
                ' and default to 0 when absent.
                Left = DiagramScaler.GetScaledValue(GetAttribute_Single(node, "X", 0))
                Top = DiagramScaler.GetScaledValue(GetAttribute_Single(node, "Y", 0))
            End If
        End Sub

        Public Overrides ReadOnly Property UserPointName() As String
            Get
                '  MLS:  ToggleLatch
                Dim tmp As String = MLString.ml_string(528, "Toggle Latch")
                ' For example, PartID 7 yields "Toggle Latch (7)" with the localized title.
                Return String.Format("{0} ({1})", tmp, PartID)
            End Get
        End Property

#End Region

    End Class
End Namespace
