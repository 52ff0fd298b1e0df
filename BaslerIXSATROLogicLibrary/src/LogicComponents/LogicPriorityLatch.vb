' Defines an abstract latch block in two flavors, set-priority and reset-priority, which differ
' only in their mnemonic and their captions. Both constructors store the latch type first, because
' the mnemonic, the block data built by SetupLogicBlockData and each name property all branch on
' it. Initialize then runs on the finished block. The XmlNode constructor restores the part ID,
' lock state, port data and position from a saved node, while the plain constructor builds a fresh
' block with defaults. Every latch has one title line, Set and Reset inputs, and a single output.
Option Strict Off
Option Explicit On

Imports System.Xml

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Northwoods.Go
Imports Northwoods.Go.Layout
Namespace LogicComponents
    <Serializable()> _
    Public MustInherit Class LogicPriorityLatch
        Inherits LogicBlocksBase

        Implements ILogicComponent

        ''' <summary>
        ''' Zero is set-priority. Every check in this class tests only for ResetPriorityLatch, so
        ''' any other value is treated as set-priority.
        ''' </summary>
        Public Enum LogicLatchType
            SetPriorityLatch = 0
            ResetPriorityLatch
        End Enum

        Private _latchType As LogicLatchType

        ''' <summary>
        ''' Builds a new latch that has not been saved. _latchType must be assigned before
        ''' SetupLogicBlockData runs, because that method picks the element name and title from it.
        ''' </summary>
        Public Sub New(ByVal latchType As LogicLatchType)
            MyBase.New()

            _latchType = latchType
            If latchType = LogicLatchType.ResetPriorityLatch Then
                _logicCompMnemonic = LogicComponentMnemonics.ResetPriorityLatch
            Else
                _logicCompMnemonic = LogicComponentMnemonics.SetPriorityLatch
            End If
            SetupLogicBlockData()
            ' Runs only after SetupLogicBlockData has assigned MyBase.LogicBlockData, so the base
            ' class sees the complete title and port lists.
            Me.Initialize()
        End Sub

        ''' <summary>
        ''' Loading path: the same type-driven setup, except that the part ID, lock state, port data
        ''' and X/Y position come from the node.
        ''' </summary>
        Public Sub New(ByVal latchType As LogicLatchType, ByVal node As XmlNode)
            MyBase.New()

            _latchType = latchType
            If latchType = LogicLatchType.ResetPriorityLatch Then
                _logicCompMnemonic = LogicComponentMnemonics.ResetPriorityLatch
            Else
                _logicCompMnemonic = LogicComponentMnemonics.SetPriorityLatch
            End If
            SetupLogicBlockData(node)
            Me.Initialize()
        End Sub

        Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Matches the single entry that SetupLogicBlockData adds to OutputList.
        ''' </summary>
        Public Overrides ReadOnly Property OutPortQuantity() As Integer
            Get
                Return 1
            End Get
        End Property
        Public ReadOnly Property ComponentName() As String Implements ILogicComponent.ComponentName
            Get
                If _latchType = LogicLatchType.ResetPriorityLatch Then
                    Return "Reset Priority Latch"
                Else
                    Return "Set Priority Latch"
                End If
            End Get
        End Property

        ''' <summary>
        ''' With no node, PartID and IsLocked keep their LogicElementData defaults and no port data
        ''' is restored. With a node, a missing PartID reads as -1 and a missing Locked reads as
        ''' False.
        ''' </summary>
        Private Sub SetupLogicBlockData(Optional ByVal node As XmlNode = Nothing)
            Dim logicBlockData As New LogicElementData()
            Dim titleLine As LogicElementData.ElementPointData
            Dim inputPointData As LogicElementData.ElementPointData
            Dim outputPointData As LogicElementData.ElementPointData

            If _latchType = LogicLatchType.ResetPriorityLatch Then
                logicBlockData.ElementName = "Reset Priority Latch"
            Else
                logicBlockData.ElementName = "Set Priority Latch"
            End If
            logicBlockData.Version = 1
            ' The position arguments passed to SetupInOutItem below are Set 1, Output 2 and Reset
            ' 3, all within this limit of 3.
            logicBlockData.MaxInOutPositions = 3

            If node IsNot Nothing Then
                logicBlockData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
                logicBlockData.IsLocked = XMLLogicFileRoutines.GetAttribute_Boolean(node, "Locked", False)
            End If

            ' Note:  Title/Caption Lines should be added from bottom to top.
            titleLine = New LogicElementData.ElementPointData()
            If (_latchType = LogicLatchType.ResetPriorityLatch) Then
                titleLine.SetupTitleLine("Reset Priority Latch", MLString.ml_string(311, "Reset Priority Latch"), MLString.ml_string(311, "Reset Priority Latch"), 0, False, String.Empty)
            Else
                titleLine.SetupTitleLine("Set Priority Latch", MLString.ml_string(312, "Set Priority Latch"), MLString.ml_string(312, "Set Priority Latch"), 0, False, String.Empty)
            End If
            logicBlockData.TitleLines.Add(titleLine)

            inputPointData = New LogicElementData.ElementPointData()
            inputPointData.SetupInOutItem("Set", MLString.ml_string(313, "Set"), 1, True, False, 1, -1, -1, String.Empty, False, String.Empty)
            ' Saved port data is merged into each item before that item is added to the list, and
            ' only when loading.
            If (node IsNot Nothing) Then Me.UpdateInputPointData(node, inputPointData)
            logicBlockData.InputList.Add(inputPointData)

            inputPointData = New LogicElementData.ElementPointData()
            inputPointData.SetupInOutItem("Reset", MLString.ml_string(161, "Reset"), 3, True, False, 2, -1, -1, String.Empty, False, String.Empty)
            If (node IsNot Nothing) Then Me.UpdateInputPointData(node, inputPointData)
            logicBlockData.InputList.Add(inputPointData)

            outputPointData = New LogicElementData.ElementPointData()
            outputPointData.SetupInOutItem("Output", MLString.ml_string(314, "Output"), 2, True, False, 1, -1, -1, String.Empty, False, String.Empty)
            If (node IsNot Nothing) Then Me.UpdateOutputPointData(node, outputPointData)
            logicBlockData.OutputList.Add(outputPointData)

            ' The position is restored after the block data is attached. A missing X or Y
            ' attribute puts the block at 0.
            MyBase.LogicBlockData = logicBlockData
            If node IsNot Nothing Then
                Me.Left = XMLLogicFileRoutines.GetAttribute_Single(node, "X", 0.0F)
                Me.Top = XMLLogicFileRoutines.GetAttribute_Single(node, "Y", 0.0F)
            End If
        End Sub

        ''' <summary>
        ''' Combines the localized type caption with the part ID, giving for example "Set Priority
        ''' Latch (7)" when PartID is 7.
        ''' </summary>
        Public Overrides ReadOnly Property UserPointName() As String
            Get
                Dim tempCompName As String = ""
                If _latchType = LogicLatchType.ResetPriorityLatch Then
                    tempCompName = MLString.ml_string(311, "Reset Priority Latch")
                Else
                    tempCompName = MLString.ml_string(312, "Set Priority Latch")
                End If
                Return String.Format("{0} ({1})", tempCompName, Me.PartID)
            End Get
        End Property


    End Class

End Namespace
