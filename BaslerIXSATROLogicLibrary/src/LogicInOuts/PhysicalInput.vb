' Represents a device physical input as a logic source: a box with an output port only, no input
' port and no invisible connecting port, bound to a device logic variable. New elements receive
' the variable item directly, while loaded ones look it up in the device variable list by the
' saved PointName.
Imports System.Xml
Imports System.Drawing
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
Public Class PhysicalInput
    Inherits LogicInOutsBase

#Region " Constructors "

    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      ' The minimum box width is set before Initialize so it is already in place when Initialize
      ' runs.
      LogicBoxMinWidth = 60
      Initialize(logicVariableItem)
    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      Dim logicItem As DeviceLogicVariableList.DeviceLogicVariableItem
      Dim variableName As String

      LogicBoxMinWidth = 60
      variableName = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      ' A missing attribute gives the name *ERROR*, which is then looked up like any other name.
      logicItem = logicVariableList.Item(variableName)
      Initialize(logicItem, node)
    End Sub

#End Region

#Region " Readonly Properties "

    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return Color.LightGreen
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim strArr As String()

      ReDim strArr(0)
      ' Title and tooltip embed the point name through localized format strings.
      strArr(0) = String.Format(MLString.ml_string(366, "Input - {0}"), PointName)

      Return strArr
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return String.Format(MLString.ml_string(365, "Physical Input - {0}"), PointName)
    End Function

    ''' <summary>
    ''' Unlike the pass-thru elements, this element reports a point index from the device.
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
        Return LogicComponentMnemonics.PhysicalInput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Physical Input"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return "Physical Input (" & PointName & ")"
      End Get
    End Property

#End Region

  End Class

End Namespace
