' Defines the pre-alarm node on the logic diagram: a khaki box with no input port that shows its
' point name inside. Either constructor sets the minimum box width and then passes a variable-list
' item to the base Initialize. The XML path first looks that item up by the node's PointName
' attribute. The other overrides supply display text and fixed answers that the base class asks
' for when it draws, describes and saves the node.
Imports System.Xml

Namespace LogicInOuts

  ''' <summary>
  ''' Pre Alarm Logic Node
  ''' </summary>
  ''' <remarks>Normally no user input</remarks>
  <Serializable()> _
  Public Class PreAlarm
    Inherits LogicInOutsBase

#Region "Construction"

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' The width is assigned before Initialize runs, so whatever Initialize does already sees the
      ' 100-unit minimum.
      LogicBoxMinWidth = 100F
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization from XML file
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="logicVariableList"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      LogicBoxMinWidth = 100F
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      ' If the node has no PointName attribute, the result is "*ERROR*", and that string is used
      ' unchanged as the lookup key in the variable list.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      logicVariableItem = logicVariableList(pointName)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

    Protected Overrides ReadOnly Property BoxColor() As Color
      Get
        Return Color.Khaki
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String
      ' The title has exactly one line in either case. With user descriptions on and a point name
      ' of P1, it reads the ml_string 374 text, then " - ", then P1. With them off, it is the
      ' ml_string 374 text alone.
      If HasUserDescriptions = True Then
        Dim stringFormat As String = "{0} - {1}"
        titleLines(0) = String.Format(stringFormat, ml_string(374, "Pre-Alarm"), PointName)
      Else
        titleLines(0) = ml_string(374, "Pre-Alarm")
      End If
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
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
        Return BaslerMarkers.LogicComponentMnemonics.PreAlarm
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Pre-Alarm"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Uses the literal "Pre-Alarm" rather than the ml_string text, so this name does not
        ' follow whatever ml_string returns.
        Return String.Format("{0} ({1})", "Pre-Alarm", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
