' Defines the target node: a khaki box with no input port that shows its point name inside.
' Neither constructor sets LogicBoxMinWidth, so the base setting applies. Both hand a
' variable-list item to the base Initialize; the XML one resolves it from the node's PointName
' attribute. The remaining overrides supply the title, the tooltip, the mnemonic and the fixed
' flags the base class asks for.
Imports System.Xml

Namespace LogicInOuts

  ''' <summary>
  ''' Target Logic Node
  ''' </summary>
  ''' <remarks>Normally no user input</remarks>
  <Serializable()> _
  Public Class Target
    Inherits LogicInOutsBase

#Region "Construction"

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      Initialize(logicVariableItem, Nothing)
    End Sub

    ''' <summary>
    ''' Initialization from XML file
    ''' </summary>
    ''' <param name="node"></param>
    ''' <param name="logicVariableList"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem
      ' With no PointName attribute, "*ERROR*" is passed to the variable-list lookup unchanged.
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
      ' The title always has one line. With user descriptions on and point name T1, it reads the
      ' ml_string 383 text, " - ", then T1. Otherwise it is that text alone.
      If HasUserDescriptions = True Then
        Dim stringFormat As String = "{0} - {1}"
        titleLines(0) = String.Format(stringFormat, ml_string(383, "Target"), PointName)
      Else
        titleLines(0) = ml_string(383, "Target")
      End If
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      ' The tooltip is the base Description property, unchanged.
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
        Return BaslerMarkers.LogicComponentMnemonics.Target
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Target"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Uses the literal "Target", not the ml_string 383 text; for example, point name T1 gives
        ' "Target (T1)".
        Return String.Format("{0} ({1})", "Target", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
