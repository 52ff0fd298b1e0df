' Provides the shared behavior of logic-block output ports, mirroring the input ports. Links may
' only start from them, required ports are coloured by change notifications, and hovering swaps
' the parent node's tooltip for the port's own. Copying a port resets its graph link counter and
' gives the copy its own port marker.
Imports System
Imports System.Drawing
Imports TracerX
Imports Northwoods.Go
Imports Basler.Utilities
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.BaslerMarkers

Namespace BaslerGoObjects

  <Serializable()>
  Public MustInherit Class BaseOutputPort
    Inherits GoPort

    Private ReadOnly _connectionRequired As Boolean
    Private _parentToolTipText As String

    Public Property BinaryPointIndex As Integer = -1

    Public Property GraphLinkCounter As Integer

    Public Property NormalModeToolTip As String
    Public Property TestModeToolTip As String

    Sub New(ByVal connectionRequired As Boolean)
      MyBase.New()

      ' Links may only start from this port, never end on it.
      IsValidTo = False

      Style = GoPortStyle.Ellipse
      AutoRescales = False
      Resizable = False
      Reshapable = False
      Brush = Brushes.Black
      Pen = Pens.Black
      _connectionRequired = connectionRequired
    End Sub

    Public Overrides Sub Changed(ByVal subhint As Integer, ByVal OldI As Integer, ByVal OldVal As Object, ByVal OldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
      MyBase.Changed(subhint, OldI, OldVal, OldRect, newI, newVal, newRect)

      Select Case subhint
        ' Same colouring as input ports: required ports turn red on 1713 and black on 1709, and
        ' red on 1710 only when no links remain.
        Case 1713
          If _connectionRequired Then
            Brush = Brushes.Red
            Pen = Pens.Red
          End If

        Case 1709
          If _connectionRequired Then
            Brush = Brushes.Black
            Pen = Pens.Black
          End If

        Case 1710
          If LinksCount = 0 Then
            If _connectionRequired Then
              Brush = Brushes.Red
              Pen = Pens.Red
            End If
          End If
      End Select
    End Sub

    Public Overrides Function CopyObject(env As GoCopyDictionary) As GoObject
      Dim portcopy As BaseOutputPort = CType(MyBase.CopyObject(env), BaseOutputPort)
      If portcopy IsNot Nothing Then
        ' The copy starts with no counted graph links, whatever the original had counted.
        portcopy.GraphLinkCounter = 0
        If portcopy.UserObject IsNot Nothing AndAlso TypeOf portcopy.UserObject Is PortMarker Then
          portcopy.UserObject = CloneUtils.Clone(CType(portcopy.UserObject, PortMarker)) 'CloneUtils is needed to deep copy the userobject
        End If
      End If
      Return portcopy
    End Function

    Public Overrides Function OnEnterLeave(from As GoObject, [to] As GoObject, View As GoView) As Boolean
      ' Palette views and ports without a normal tooltip leave the parent's tooltip untouched.
      If TypeOf View Is GoPalette Then
        Return False
      End If
      If NormalModeToolTip Is Nothing Then
        Return False
      End If

      If [to] Is Me Then
        ' As with input ports, the parent tooltip is cached on the first entry and written back
        ' when the pointer leaves.
        If _parentToolTipText = String.Empty Then
          _parentToolTipText = CType(Parent, GoNode).ToolTipText
        End If

        If TypeOf Parent Is LogicBlocksBase Then
          Dim parentLogic = CType(Parent, LogicBlocksBase)

          ' Test mode needs both the parent's test mode and a non-null test tooltip; otherwise the
          ' normal tooltip is shown.
          If parentLogic.GetPortToolTipMode = LogicBlocksBase.PortToolTipMode.TestMode And Not TestModeToolTip Is Nothing Then
            CType(parentLogic, BaslerGoNode).ToolTipText = TestModeToolTip
          Else
            CType(parentLogic, BaslerGoNode).ToolTipText = NormalModeToolTip
          End If
        Else
          CType(Parent, GoNode).ToolTipText = NormalModeToolTip
        End If

        Return True
      ElseIf from Is Me Then
        CType(Parent, GoNode).ToolTipText = _parentToolTipText
        Return True
      End If

      Return False
    End Function

  End Class

End Namespace
