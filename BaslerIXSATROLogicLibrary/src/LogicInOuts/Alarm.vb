' Defines the Alarm block of the logic diagram: a khaki box with no input port, bound to one
' device logic variable chosen by point name. Both constructors set a minimum width of 100 and
' then pass the variable to the base Initialize. When loading, they also pass the saved XmlNode.
' The overrides supply the box colour, inside text, title, tooltip and type identifiers that the
' base class draws and saves.
Option Strict On
Option Explicit On

Imports System.Xml
Imports Basler.Utilities
Imports Northwoods.Go
Imports Northwoods.Go.Layout

Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

Namespace LogicInOuts

  <Serializable()> _
  Public Class Alarm
    Inherits LogicInOutsBase

#Region " Constructors "

    Public Sub New(ByVal logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem)
      MyBase.New()

      LogicBoxMinWidth = 100.0F

      Initialize(logicVariableItem)

    End Sub

    Public Sub New(ByVal node As XmlNode, ByVal logicVariableList As DeviceLogicVariableList)
      MyBase.New()

      LogicBoxMinWidth = 100.0F

      Dim pointName As String = XMLLogicFileRoutines.GetAttribute_String(node, "PointName", "*ERROR*")
      ' When the node has no PointName attribute, the literal "*ERROR*" becomes the lookup key for
      ' the variable list.
      Dim logicVariableItem As DeviceLogicVariableList.DeviceLogicVariableItem = logicVariableList.Item(pointName)

      Initialize(logicVariableItem, node)
    End Sub

#End Region


#Region " Overridden Properties "

    ' Box Color
    Protected Overrides ReadOnly Property BoxColor() As System.Drawing.Color
      Get
        Return System.Drawing.Color.Khaki
      End Get
    End Property

    Protected Overrides Function GetInsideText() As String
      Return PointName
    End Function

    ''' <summary>
    ''' Always returns one line. With user descriptions the point name is appended: if string 124
    ''' reads "Alarm" and PointName is "A1", the line is "Alarm - A1". Otherwise the line is just
    ''' the text of string 124.
    ''' </summary>
    Protected Overrides Function GetTitleLines() As String()
      Dim titleLines(0) As String

      If HasUserDescriptions Then
        Dim formatString As String = "{0} - {1}"
        titleLines(0) = String.Format(formatString, MLString.ml_string(124, "Alarm"), PointName)
      Else
        titleLines(0) = MLString.ml_string(124, "Alarm")
      End If

      Return titleLines
    End Function

    Protected Overrides Function GetToolTipText() As String
      Return Description
    End Function

    ''' <summary>
    ''' True means the block owns a binary point index from the device. Together with HasInputPort
    ''' returning False, this makes the Alarm a pure source with no incoming connection.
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
        Return LogicComponentMnemonics.Alarm
      End Get
    End Property

    Public Overrides ReadOnly Property LogicCompMnemonicText() As String
      Get
        Return "Alarm"
      End Get
    End Property

    ''' <summary>
    ''' With PointName "A1" and the default text, this gives "Alarm Input (A1)".
    ''' </summary>
    Public Overrides ReadOnly Property UserPointName() As String
      Get
        Return String.Format(MLString.ml_string(633, "Alarm Input ({0})"), PointName)
      End Get
    End Property

#End Region

  End Class

End Namespace
