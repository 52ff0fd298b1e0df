' Models a latch logic block in a diagram, as either a set-priority or a reset-priority variant.
' The constructors pick the mnemonic and layout for the variant, build the block's input/output
' data (fresh, or from a saved XML node), then call Initialize. In simulation mode, input changes
' are stored in two fields, and ProcessNode drives the single output from them. When neither input
' is true, no output change is sent, so the output holds its last value. The border colour set by
' UpdateBorderColor also serves as the stored validity flag read back by ValidInternalLogicNode.
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports System.Drawing
Imports System.Xml
Imports Northwoods.Go

Namespace LogicComponents
  <Serializable()> Friend MustInherit Class LogicPriorityLatch
    Inherits LogicBlocksBase
    Implements IInternalLogicBlock, IInternalLogicNode, ILogicComponent

    Public Enum LogicLatchType
      SetPriorityLatch = 0
      ResetPriorityLatch = 1
    End Enum

    ''' <summary>
    ''' Fixed at construction; it selects the mnemonic, titles, display names and which input wins
    ''' in ProcessNode.
    ''' </summary>
    Private _latchType As LogicLatchType
    ''' <summary>
    ''' Both input states start False and are only updated while SimulationMode is on.
    ''' </summary>
    Private _resetInputState As Boolean
    Private _setInputState As Boolean

    Public ReadOnly Property LatchType() As LogicLatchType
      Get
        Return _latchType
      End Get
    End Property

    ''' <summary>
    ''' _latchType must be assigned before SetupLogicBlockData, which reads it to choose the title
    ''' line. Initialize runs last, after LogicBlockData exists.
    ''' </summary>
    Public Sub New(ByVal latchType As LogicLatchType)
      _latchType = latchType
      If (latchType = LogicLatchType.ResetPriorityLatch) Then
        _logicCompMnemonic = LogicComponentMnemonics.ResetPriorityLatch
      Else
        _logicCompMnemonic = LogicComponentMnemonics.SetPriorityLatch
      End If
      SetupLogicBlockData()
      Initialize()
    End Sub

    ''' <summary>
    ''' Same order as the other constructor, but the block data and position are restored from the
    ''' saved XML node.
    ''' </summary>
    Public Sub New(ByVal latchType As LogicLatchType, ByVal node As XmlNode)
      _latchType = latchType
      If (latchType = LogicLatchType.ResetPriorityLatch) Then
        _logicCompMnemonic = LogicComponentMnemonics.ResetPriorityLatch
      Else
        _logicCompMnemonic = LogicComponentMnemonics.SetPriorityLatch
      End If
      SetupLogicBlockData(node)
      Initialize()
    End Sub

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

    ' this function does nothing in this class
    Public Overrides Sub OutputTextDoubleClick(ByVal outputName As String)
    End Sub

    Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
      Get
        If (_latchType = LogicLatchType.ResetPriorityLatch) Then
          Return "Reset Priority Latch"
        Else
          Return "Set Priority Latch"
        End If
      End Get
    End Property

    ''' <summary>
    ''' The base class is notified first. Only the exact, case-sensitive names "Set" and "Reset" are
    ''' recorded, and any other input name is ignored.
    ''' </summary>
    Public Overrides Sub InputPortLogicStateChanged(ByVal inputName As String, ByVal newLogicState As Boolean)
      MyBase.InputPortLogicStateChanged(inputName, newLogicState)

      If (SimulationMode) Then
        Select Case (inputName)
          Case ("Set")
            _setInputState = newLogicState
          Case ("Reset")
            _resetInputState = newLogicState
        End Select
      End If
    End Sub

    ''' <summary>
    ''' With both inputs true, a reset-priority latch sends False and a set-priority latch sends
    ''' True. With both false, nothing is sent, which gives the latch its memory.
    ''' </summary>
    Public Overrides Sub ProcessNode()
      If (SimulationMode) Then
        If (_latchType = LogicLatchType.ResetPriorityLatch) Then
          If (_resetInputState) Then
            OutputPortLogicStateChange("Output", False)
          ElseIf (_setInputState) Then
            OutputPortLogicStateChange("Output", True)
          End If
        Else
          If (_setInputState) Then
            OutputPortLogicStateChange("Output", True)
          ElseIf (_resetInputState) Then
            OutputPortLogicStateChange("Output", False)
          End If
        End If
      End If
    End Sub

#Region " IInternalLogicNode Interface Implementations "

    Public Shadows ReadOnly Property PartID() As Integer Implements IInternalLogicBlock.PartID
      Get
        Return MyBase.PartID
      End Get
    End Property

    Public Shadows ReadOnly Property LayerName() As String Implements IInternalLogicNode.LayerName
      Get
        ' The layer's Identifier is the key into the document's LogicLayers. The cast assumes the
        ' block sits in a BaslerGoDocument.
        Return DirectCast(Document, BaslerGoDocument).LogicLayers(Layer.Identifier.ToString()).Name
      End Get
    End Property

    Public Shadows ReadOnly Property NodeName() As String Implements IInternalLogicNode.NodeName
      Get
        Return BaslerGoNode.GetPortNodeName(Me, Nothing)
      End Get
    End Property

    Public ReadOnly Property ValidInternalLogicNode() As Boolean Implements IInternalLogicNode.ValidInternalLogicNode
      Get
        ' Validity is read from the body's pen colour, so it only reflects the last
        ' UpdateBorderColor call (black means reachable).
        Return DirectCast(FindChild("LogicBlock"), GoRectangle).PenColor = Color.Black
      End Get
    End Property

    Public Sub UpdateBorderColor(ByVal reachableFromInputNode As Boolean) Implements IInternalLogicNode.UpdateBorderColor
      Dim myDocument As GoDocument = Document
      ' Undo recording is switched off so the colour change is not an undoable edit. The previous
      ' setting is saved and restored afterwards rather than forced back on.
      Dim skipsUndoManager As Boolean = myDocument.SkipsUndoManager
      myDocument.SkipsUndoManager = True

      Dim body As GoRectangle = DirectCast(FindChild("LogicBlock"), GoRectangle)
      If reachableFromInputNode Then
        body.PenColor = Color.Black
      Else
        body.PenColor = Color.Red
      End If

      myDocument.SkipsUndoManager = skipsUndoManager
    End Sub

#End Region

    ''' <summary>
    ''' When node is Nothing, a fresh block is built. Otherwise PartID (default -1), Locked (default
    ''' False), per-point data and position are read from the node.
    ''' </summary>
    Private Sub SetupLogicBlockData(Optional ByVal node As XmlNode = Nothing)
      Dim logicData As LogicElementData
      If (_latchType = LogicLatchType.ResetPriorityLatch) Then
        logicData = New LogicElementData("Reset Priority Latch", 1)
      Else
        logicData = New LogicElementData("Set Priority Latch", 1)
      End If
      ' Three positions are reserved: Set at 1, Output at 2 and Reset at 3, as passed to
      ' SetupInOutItem below.
      logicData.AdjustMaxInOutPositions(3)
      If (Not (node Is Nothing)) Then
        logicData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
        logicData.IsLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
      End If

      Dim tLine As LogicElementData.ElementPointData
      If (_latchType = LogicLatchType.ResetPriorityLatch) Then
        tLine = LogicElementData.ElementPointData.SetupTitleLine(logicData.ElementName, MLString.ml_string(408, "Reset Priority Latch"), MLString.ml_string(408, "Reset Priority Latch"), 0, False)
      Else
        tLine = LogicElementData.ElementPointData.SetupTitleLine(logicData.ElementName, MLString.ml_string(409, "Set Priority Latch"), MLString.ml_string(409, "Set Priority Latch"), 0, False)
      End If
      logicData.TitleLines.Add(tLine)

      tLine = LogicElementData.ElementPointData.SetupInOutItem("Set", MLString.ml_string(410, "Set"), 1, True, False, -1, -1, String.Empty, False, True)
      ' Each point is created with defaults first and then overwritten from the XML node, if there
      ' is one.
      If (Not (node Is Nothing)) Then UpdateInputPointData(node, tLine)
      logicData.InputList.Add(tLine)

      tLine = LogicElementData.ElementPointData.SetupInOutItem("Reset", MLString.ml_string(281, "Reset"), 3, True, False, -1, -1, String.Empty, False, True)
      If (Not (node Is Nothing)) Then UpdateInputPointData(node, tLine)
      logicData.InputList.Add(tLine)

      tLine = LogicElementData.ElementPointData.SetupInOutItem("Output", MLString.ml_string(411, "Output"), 2, True, False, -1, -1, String.Empty, False, False)
      If (Not (node Is Nothing)) Then UpdateOutputPointData(node, tLine)
      logicData.OutputList.Add(tLine)

      ' The block data is assigned before the position is applied.
      LogicBlockData = logicData
      If (Not (node Is Nothing)) Then
        ' Missing X or Y attributes default to 0 before scaling.
        Left = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0))
        Top = DiagramScaler.GetScaledValue(XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0))
      End If
    End Sub

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Dim latchName As String
        If (_latchType = LogicLatchType.ResetPriorityLatch) Then
          latchName = MLString.ml_string(408, "Reset Priority Latch")
        Else
          latchName = MLString.ml_string(409, "Set Priority Latch")
        End If

        ' For example, a set-priority latch with PartID 5 gives "Set Priority Latch (5)", using
        ' the localized name.
        Return String.Format("{0} ({1})", latchName, PartID)
      End Get
    End Property

  End Class

End Namespace
