' Defines the sender-fail node: a khaki box at least 100 wide, with no input port, whose inside
' shows the point name. Both constructors set that width and then call the base Initialize. The
' diagram path passes no XML node; the XML path passes a saved node whose PointName attribute
' selects the item in the variable list. The remaining members return the fixed answers the base
' class asks for while drawing, describing and saving.
Imports System.Xml

Namespace LogicInOuts
  ''' <summary>
  ''' Sender Fail Logic Block
  ''' </summary>
  ''' <remarks>Normally no user input</remarks>
  <Serializable()> _
  Public Class SenderFail
    Inherits LogicInOutsBase

#Region "Construction"

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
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
      ' A missing PointName yields "*ERROR*", which is passed to the variable-list lookup
      ' unchanged.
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
      ' Unlike the pre-alarm, status-input and target titles, this title never appends the point
      ' name, whatever HasUserDescriptions holds.
      titleLines(0) = ml_string(379, "Sender Fail")
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      ' The tooltip repeats the base Description property without adding the point name.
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
        Return BaslerMarkers.LogicComponentMnemonics.SenderFail
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Sender Fail"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Uses the literal label, not the ml_string 379 text used in the title, so this name does
        ' not follow whatever ml_string returns.
        Return String.Format("{0} ({1})", "Sender Fail", PointName)
      End Get
    End Property

#End Region

  End Class
End Namespace
