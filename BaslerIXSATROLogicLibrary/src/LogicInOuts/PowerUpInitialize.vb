' Represents a power-up initialize source element: a box with no input port and no invisible port,
' bound to a device logic variable that supplies a point index. Its box text and title are fixed
' localized strings, so only the tooltip, through Description, and UserPointName depend on the
' bound variable.
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Namespace LogicInOuts
  <Serializable()> _
Public Class PowerUpInitialize
    Inherits LogicInOutsBase

#Region " Constructors "

    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' Unlike the physical elements, no minimum box width is set before Initialize.
      Initialize(logicVariableItem)
    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      Dim logicItem As DeviceLogicVariableList.DeviceLogicVariableItem
      Dim variableName As String

      variableName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      ' The variable item is found by the saved PointName, with *ERROR* used when the attribute is
      ' missing.
      logicItem = logicVariableList.Item(variableName)
      Initialize(logicItem, node)
    End Sub

#End Region

#Region " Readonly Properties "

    Protected Overrides ReadOnly Property BoxColor() As Color
      Get
        Return Color.LightSteelBlue
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return MLString.ml_string(373, "Power-Up")
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim strArr As String()

      ReDim strArr(0)
      strArr(0) = MLString.ml_string(372, "Initialize")

      Return strArr
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return Description
    End Function

    ''' <summary>
    ''' True sets it apart from the pass-thru elements, which report no point index from the device.
    ''' </summary>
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

    Protected Overrides ReadOnly Property LogicCompMnemonic() As LogicComponentMnemonics
      Get
        Return LogicComponentMnemonics.PowerUpInitialize
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Power Up Initialize"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "Power Up Initialize (" & PointName & ")"
      End Get
    End Property

#End Region

  End Class

End Namespace
