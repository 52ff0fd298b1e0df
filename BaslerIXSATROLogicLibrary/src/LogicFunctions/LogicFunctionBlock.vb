Imports Basler.IXSATRO.LogicLibrary.LogicComponents
Imports System.Xml
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects

Namespace LogicFunctions


#Region "LogicFunctionBlock"

  <Serializable()> _
  Public Class LogicFunctionBlock
    Inherits LogicBlocksBase

    ''' <summary>
    ''' Main constructor for creating a logic function block that is placed manually by the user
    ''' </summary>
    ''' <param name="elementData">data about element</param>
    ''' <remarks>elementData.PartID will be assigned when placed on the document</remarks>
    Sub New(ByVal elementData As LogicElementData)
      ' Works on a clone rather than the catalogue's LogicElementData, which all blocks of this
      ' element would otherwise share.
      MyBase.LogicBlockData = elementData.Clone()
      MyBase.Initialize()
    End Sub

    ''' <summary>
    ''' Create an instance of a LogicFunctionBlock when reading in from a file
    ''' </summary>
    ''' <param name="elementData"></param>
    ''' <param name="node"></param>
    ''' <remarks></remarks>
    Sub New(ByVal elementData As LogicElementData, ByVal node As XmlNode)
      MyBase.LogicBlockData = elementData.Clone()
      ' The saved PartIDs, BPIs and position are applied before Initialize, so Initialize sees the
      ' restored values rather than the catalogue defaults.
      Me.UpdateElementData(MyBase.LogicBlockData, node)
      MyBase.Initialize()
    End Sub


    ''' <summary>
    ''' Update the input and output list BPI from the device file.
    ''' </summary>
    ''' <param name="digitalPointData"></param>
    ''' <param name="useDatabaseBPI"></param>
    ''' <param name="pointNameNotFound"></param>
    ''' <param name="bpiNotFound"></param>
    Public Sub UpdateLogicBlockBPIs(ByVal digitalPointData As BPICollection, ByVal useDatabaseBPI As Boolean, ByVal pointNameNotFound As ArrayList, ByVal bpiNotFound As ArrayList)
      Dim inputName As String
      Dim inputBPI As Integer

      ' Only points with a port are updated. Ports are found by name, "I-" plus the point name,
      ' matching the attribute names used when loading from file.
      For index As Integer = 0 To MyBase.LogicBlockData.InputList.Count - 1
        Dim inputData As LogicElementData.ElementPointData = MyBase.LogicBlockData.InputList(index)

        If (inputData.HasGoPort = True) Then
          ' A point missing from the collection is reported only when a list is passed in; both
          ' report lists may be Nothing.
          If digitalPointData.ContainsPointName(inputData.PointName) Then
            inputName = String.Format("I-{0}", inputData.PointName)
            If useDatabaseBPI = True Then
              inputBPI = digitalPointData.GetByPointName(inputData.PointName).DataBaseData.BinaryPointIndex
            Else
              inputBPI = digitalPointData.GetByPointName(inputData.PointName).DeviceFileData.BinaryPointIndex
            End If

            ' A BPI of 99999 is never written to the port; the point is reported in bpiNotFound
            ' instead.
            If inputBPI <> 99999 Then
              ' A missing port is skipped silently. Only the port's BPI changes; the
              ' BinaryPointIndex in LogicBlockData keeps its previous value.
              Dim foundInputPort As InputPort = CType(Me.FindChild(inputName), InputPort)
              If (foundInputPort IsNot Nothing) Then
                foundInputPort.BinaryPointIndex = inputBPI
              End If
            Else
              If bpiNotFound IsNot Nothing Then
                bpiNotFound.Add(inputData.PointName)
              End If
            End If
          ElseIf pointNameNotFound IsNot Nothing Then
            pointNameNotFound.Add(inputData.PointName)
          End If
        End If
      Next

      Dim outputName As String
      Dim outputBPI As Integer
      For index As Integer = 0 To MyBase.LogicBlockData.OutputList.Count - 1
        Dim outputData As LogicElementData.ElementPointData = MyBase.LogicBlockData.OutputList(index)

        If (outputData.HasGoPort = True) Then
          If digitalPointData.ContainsPointName(outputData.PointName) Then
            outputName = String.Format("O-{0}", outputData.PointName)
            If useDatabaseBPI = True Then
              outputBPI = digitalPointData.GetByPointName(outputData.PointName).DataBaseData.BinaryPointIndex
            Else
              outputBPI = digitalPointData.GetByPointName(outputData.PointName).DeviceFileData.BinaryPointIndex
            End If

            If outputBPI <> 99999 Then
              Dim foundOutputPort As OutputPort = CType(Me.FindChild(outputName), OutputPort)
              If (foundOutputPort IsNot Nothing) Then
                foundOutputPort.BinaryPointIndex = outputBPI
              End If
            Else
              If bpiNotFound IsNot Nothing Then
                bpiNotFound.Add(outputData.PointName)
              End If
            End If
          ElseIf pointNameNotFound IsNot Nothing Then
            pointNameNotFound.Add(outputData.PointName)
          End If
        End If
      Next
    End Sub

    ''' <summary>
    ''' Gets a value indicating whether this block holds a point that can be toggled to get a new BPI from the device
    ''' </summary>
    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
      Get
        ' This is always True for function blocks.
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Get the UserPointName
    ''' </summary>
    ''' <value></value>
    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return MyBase.LogicBlockData.ElementName
      End Get
    End Property

    ''' <summary>
    ''' Updates Input output lists from file xmlNode
    ''' </summary>
    ''' <param name="elementData"> element Data</param>
    ''' <param name="node">File Node to parse</param>
    ''' <remarks></remarks>
    Private Sub UpdateElementData(ByVal elementData As LogicElementData, ByVal node As XmlNode)
      ' A missing PartID attribute gives -1, the same as an unplaced block.
      elementData.PartID = XMLLogicFileRoutines.GetAttribute_Integer(node, "PartID", -1)
      elementData.IsLocked = GetAttribute_Boolean(node, "Locked", False)

      'Load the Input attributes
      'Each input in memory should have a corresponding input in the file
      Dim inputID As Integer
      Dim inputName As String
      For inputIndex As Integer = 0 To elementData.InputList.Count - 1
        Dim inputData As LogicElementData.ElementPointData = elementData.InputList(inputIndex)

        inputName = String.Format("I-{0}", inputData.PointName)
        ' Attribute names combine the port name and a suffix, e.g. point "IN1" reads
        ' "I-IN1-PartID" and "I-IN1-BPI".
        inputData.PartID = GetAttribute_Integer(node, String.Format("{0}-PartID", inputName), -1)
        inputID = GetAttribute_Integer(node, String.Format("{0}-BPI", inputName), -1)
        ' A missing BPI attribute, read as -1, keeps the BPI from the device file.
        If inputID <> -1 Then
          inputData.BinaryPointIndex = inputID
        End If

      Next

      Dim outputID As Integer
      Dim outputName As String
      For outputIndex As Integer = 0 To elementData.OutputList.Count - 1
        Dim outputData As LogicElementData.ElementPointData = elementData.OutputList(outputIndex)

        outputName = String.Format("O-{0}", outputData.PointName)
        outputData.PartID = GetAttribute_Integer(node, String.Format("{0}-PartID", outputName), -1)
        outputID = GetAttribute_Integer(node, String.Format("{0}-BPI", outputName), -1)
        If outputID <> -1 Then
          outputData.BinaryPointIndex = outputID
        End If
      Next

      'Add the Location of the object
      MyBase.Left = GetAttribute_Single(node, "X", 0.0F)
      MyBase.Top = GetAttribute_Single(node, "Y", 0.0F)

    End Sub

  End Class

#End Region

End Namespace
