' Defines the status-input node: a light green box at least 60 wide, with no input port, that
' shows its point name inside. Either constructor sets that width and then passes a variable-list
' item to the base Initialize. The XML path first finds that item by the node's PointName
' attribute. The other overrides supply the title, tooltip and fixed flags the base class asks for
' when drawing and saving the node.
Imports System.Xml

Namespace LogicInOuts

  ''' <summary>
  ''' Status Input Logic Node
  ''' </summary>
  ''' <remarks>Normally no user input</remarks>
  <Serializable()> _
  Public Class StatusInput
    Inherits LogicInOutsBase

#Region "Construction"

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' Set before Initialize, so anything Initialize does already sees the 60-unit minimum.
      LogicBoxMinWidth = 60F
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization from XML file
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="logicVariableList"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      LogicBoxMinWidth = 60F
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      ' A node lacking PointName gives "*ERROR*", which is then used as the lookup key as is.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      logicVariableItem = logicVariableList(pointName)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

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
      ' One title line in either case. With user descriptions on and point name S1, it reads the
      ' ml_string 382 text, " - ", then S1. With them off, the point name is left out.
      If HasUserDescriptions = True Then
        Dim stringFormat As String = "{0} - {1}"
        titleLines(0) = String.Format(stringFormat, ml_string(382, "Status Input"), PointName)
      Else
        titleLines(0) = ml_string(382, "Status Input")
      End If
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      ' The tooltip is the base Description without the point name added.
      Return Me.Description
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
        Return BaslerMarkers.LogicComponentMnemonics.StatusInput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Status Input"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Uses the literal "Status Input", not the ml_string text, so this name stays the same
        ' whatever ml_string returns.
        Return String.Format("{0} ({1})", "Status Input", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
