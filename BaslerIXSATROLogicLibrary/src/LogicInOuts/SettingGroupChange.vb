' Defines the setting-group-change node: a light steel blue box with no input port. It shows the
' ml_string 381 text inside and the ml_string 380 text as its title, so the point name appears
' only in UserPointName. Both constructors call the base Initialize; the XML one first resolves
' the node's PointName attribute in the variable list. The other members return fixed flags and
' the mnemonic for the base class.
Imports System.Xml

Namespace LogicInOuts
  ''' <summary>
  ''' Setting Group Change Logic Block
  ''' </summary>
  ''' <remarks>No user input</remarks>
  <Serializable()> _
  Public Class SettingGroupChange
    Inherits LogicInOutsBase

#Region "Construction"

    ''' <summary>
    ''' Initialization from Go framework
    ''' </summary>
    ''' <param name="logicVariableItem"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' No minimum width is assigned before Initialize, unlike most boxes in this folder, so the
      ' base class's own width setting applies.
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
      ' Without a PointName attribute, the "*ERROR*" default is used as the lookup key.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      logicVariableItem = logicVariableList(pointName)
      Initialize(logicVariableItem, node)
    End Sub

#End Region

    Protected Overrides ReadOnly Property BoxColor() As Color
      Get
        Return Color.LightSteelBlue
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      ' The inside text is fixed rather than the point name that the other boxes in this folder
      ' show.
      Return ml_string(381, "Change")
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String
      titleLines(0) = ml_string(380, "Setting Group")
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      ' The tooltip is the base Description, unchanged.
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
        Return BaslerMarkers.LogicComponentMnemonics.SetGroupChange
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Setting Group Change"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Built from the literal label and the point name; for example, point name G1 gives
        ' "Setting Group Change (G1)".
        Return String.Format("{0} ({1})", "Setting Group Change", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
