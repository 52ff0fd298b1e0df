' Defines the virtual input node: a light green box at least 70 wide, with no input port, showing
' its point name inside, in its title and in its tooltip. Both constructors set that width and
' then call the base Initialize. The diagram path passes Nothing; the XML path passes the saved
' node after finding its PointName attribute in the variable list. The other members return
' display strings and fixed flags to the base class.
Imports System.Xml

Namespace LogicInOuts
  ''' <summary>
  ''' Virtual Input Logic Block, no method is provided to change
  ''' configuration of the block so it serves no user purpose
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable()> _
  Public Class VirtualInput
    Inherits LogicInOutsBase

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' Assigned before Initialize, so the 70-unit minimum is already in place while Initialize
      ' runs.
      LogicBoxMinWidth = 70F
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization from XML file
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="logicVariableList"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      LogicBoxMinWidth = 70F
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      ' A missing PointName becomes "*ERROR*", used unchanged as the lookup key.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      logicVariableItem = logicVariableList(pointName)
      Initialize(logicVariableItem, node)
    End Sub

    Protected Overrides ReadOnly Property BoxColor() As Color
      Get
        Return Color.LightGreen
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String
      ' Shares ml_string entry 366 with RemoteInput, so both titles read the same; only the
      ' tooltip and mnemonic tell the two apart. The entry must keep a {0} slot for the point
      ' name.
      titleLines(0) = String.Format(ml_string(366, "Input - {0}"), PointName)
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(ml_string(386, "Virtual Input - {0}"), PointName)
    End Function

#Region "Self Documentation"

    Public Overrides ReadOnly Property HasBPIFromDevice() As Boolean
      Get
        Return True
      End Get
    End Property

    Protected Overrides ReadOnly Property HasInputPort() As Boolean
      Get
        Return False
      End Get
    End Property

    Public Overrides ReadOnly Property HasInvisibleConnectingPort() As Boolean
      Get
        Return False
      End Get
    End Property

    Protected Overrides ReadOnly Property LogicCompMnemonic() As BaslerMarkers.LogicComponentMnemonics
      Get
        Return BaslerMarkers.LogicComponentMnemonics.VirtualInput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Virtual Input"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Uses the literal "Virtual Input" rather than the ml_string 386 text, so this name does
        ' not follow whatever ml_string returns.
        Return String.Format("{0} ({1})", "Virtual Input", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
