' Defines the remote input node: a light green box with no input port that carries its point name
' inside, in its title and in its tooltip. Both constructors fix the minimum width at 60 and then
' call the base Initialize. The diagram path passes Nothing; the XML path passes the saved node
' after resolving its PointName attribute in the variable list. The remaining members feed display
' strings and fixed flags to the base class.
Imports System.Xml

Namespace LogicInOuts

  ''' <summary>
  ''' Remote Input
  ''' </summary>
  ''' <remarks>Allows user to choose an input point</remarks>
  <Serializable()> _
  Public Class RemoteInput
    Inherits LogicInOutsBase

#Region "Construction"

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      LogicBoxMinWidth = 60.0F
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization from XML file
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="logicVariableList"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      LogicBoxMinWidth = 60.0F
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      ' When PointName is absent, the "*ERROR*" default becomes the lookup key unchanged.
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
      ' ml_string entry 366 is used as a format string, so its text must keep a {0} slot for the
      ' point name. VirtualInput uses the same entry for its title.
      titleLines(0) = String.Format(ml_string(366, "Input - {0}"), PointName)
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(ml_string(376, "Remote Input - {0}"), PointName)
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
        Return BaslerMarkers.LogicComponentMnemonics.RemoteInput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Remote Input"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Uses the literal "Remote Input" rather than the ml_string text, so this name does not
        ' follow whatever ml_string returns.
        Return String.Format("{0} ({1})", "Remote Input", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
