' Defines the Logic Control Relay input block, a green-yellow box with no input port, bound to one
' device logic variable by point name. Each constructor sets an 80 minimum width before calling
' Initialize. It then either binds a given variable or restores the block from a saved XmlNode,
' whose PointName attribute selects the variable.
Option Strict On
Option Explicit On

Imports System.Xml
Imports Basler.Utilities
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
  Public Class CtrlRelayInput
    Inherits LogicInOutsBase

#Region " Constructors "

    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      MyBase.New()

      LogicBoxMinWidth = 80.0F

      Initialize(logicVariableItem)

    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      MyBase.New()

      LogicBoxMinWidth = 80.0F

      ' A missing PointName attribute yields the key "*ERROR*" for the variable list lookup.
      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList.Item(pointName)

      Initialize(logicVariableItem, node)
    End Sub

#End Region


#Region " Overridden Properties "

    ' Box Color
    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return System.Drawing.Color.GreenYellow
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String
      ' The title never includes the point name. The name appears inside the box and in the
      ' tooltip instead.
      titleLines(0) = MLString.ml_string(536, "LCR Input")
      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      ' With PointName "R1", this gives "Logic Control Relay Input - R1" when string 537 keeps its
      ' default text.
      Return String.Format(MLString.ml_string(537, "Logic Control Relay Input - {0}"), PointName)
    End Function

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
        Return LogicComponentMnemonics.CtrlRelayInput
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Logic Control Relay Input"
      End Get
    End Property

    Public Overrides ReadOnly Property UserPointName() As String
      Get
        ' Built from a fixed format string rather than through MLString, unlike the title and
        ' tooltip. PointName "R1" gives "Logic Control Relay Input (R1)".
        Return String.Format("Logic Control Relay Input ({0})", PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
