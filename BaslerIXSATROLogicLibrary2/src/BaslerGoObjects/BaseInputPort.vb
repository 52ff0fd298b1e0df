' Provides the shared behavior of logic-block input ports. Links may only end on them, required
' ports are coloured red or black as change notifications arrive, and hovering swaps the parent
' node's tooltip for the port's own. Switching SimulationMode on loads the logic colours from the
' document and resets the state flag. After that, each LogicState assignment repaints the port and
' reports the new state, keyed by InputChildName, to a parent that is an ISimulationObject.
Imports System
Imports System.Drawing
Imports TracerX
Imports Northwoods.Go
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents

Namespace BaslerGoObjects

  <Serializable()>
  Public MustInherit Class BaseInputPort
    Inherits GoPort

    ''' <summary>
    ''' Set once at construction; Changed only ever paints required ports red.
    ''' </summary>
    Private ReadOnly _connectionRequired As Boolean
    Private _parentToolTipText As String

    Private _logic0Color As Integer
    Private _logic1Color As Integer

#Region "Persistent properties"

    Public Property BinaryPointIndex As Integer = -1

    Public Property InputChildName As String = String.Empty

    Public Property IsMultiPortGateInput As Boolean 'TFS#3903 - Added this option but do not think we're going to use it.

    Public Property LayerIdentifier As String

    Public Property MultiPortGatePartID As Integer = -1

    Public Property NormalModeToolTip As String

    Public Property TestModeToolTip As String

#End Region

#Region "State management for simulation mode"

    ''' <summary>
    ''' Cleared whenever simulation starts, so the first LogicState assignment always repaints and
    ''' notifies, even if the value is unchanged.
    ''' </summary>
    Private _logicStateInitialized As Boolean
    Private _logicState As Boolean
    Private _simulationMode As Boolean

#End Region

    Sub New(ByVal connectionRequired As Boolean)
      MyBase.New()

      IsValidFrom = False

      Style = GoPortStyle.Ellipse
      Resizable = False
      Reshapable = False
      Brush = Brushes.Black
      Pen = Pens.Black
      _connectionRequired = connectionRequired
    End Sub

    Public Overrides Sub Changed(ByVal subhint As Integer, ByVal OldI As Integer, ByVal OldVal As Object, ByVal OldRect As RectangleF, ByVal newI As Integer, ByVal newVal As Object, ByVal newRect As RectangleF)
      MyBase.Changed(subhint, OldI, OldVal, OldRect, newI, newVal, newRect)

      Select Case subhint
        Case 1713
          ' Required ports turn red on subhint 1713 and black on 1709; on 1710 they turn red only
          ' once no links remain.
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

    Public Overrides Function OnEnterLeave(from As GoObject, [to] As GoObject, View As GoView) As Boolean
      If TypeOf View Is GoPalette Then
        Return False
      End If
      If NormalModeToolTip Is Nothing Then
        Return False
      End If

      If [to] Is Me Then
        ' The parent's tooltip is cached on the first entry only and written back on leave, so
        ' later changes to the parent's own tooltip are not picked up.
        If _parentToolTipText = String.Empty Then
          _parentToolTipText = CType(Parent, GoNode).ToolTipText
        End If

        If TypeOf Parent Is LogicBlocksBase Then
          Dim parentLogic = CType(Parent, LogicBlocksBase)

          ' The test tooltip is used only when the parent block reports test mode and a test
          ' tooltip is set; otherwise the normal tooltip is shown.
          If parentLogic.GetPortToolTipMode = LogicBlocksBase.PortToolTipMode.TestMode AndAlso TestModeToolTip IsNot Nothing Then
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

    Private Sub LogicStateChanged()
      ' Outside simulation mode, state changes are stored but neither repaint the port nor notify
      ' the parent.
      If SimulationMode Then
        If LogicState Then
          Brush = New SolidBrush(Color.FromArgb(_logic1Color))
          Pen = New Pen(Color.FromArgb(_logic1Color))
        Else
          Brush = New SolidBrush(Color.FromArgb(_logic0Color))
          Pen = New Pen(Color.FromArgb(_logic0Color))
        End If

        If TypeOf Parent Is ISimulationObject Then
          Dim simObject = CType(Parent, ISimulationObject)
          simObject.InputPortLogicStateChanged(InputChildName, _logicState)
        End If
      End If
    End Sub

#Region "Properties to use for state management"

    ''' <summary>
    ''' Gets or sets the current state of the logical signal running through the port.
    ''' </summary>
    ''' <returns>The current state of the logical signal. </returns>
    Public Property LogicState() As Boolean
      Get
        Return _logicState
      End Get

      Set(ByVal value As Boolean)
        ' Example: the state is False and simulation has just been switched on. Assigning False
        ' still sets the flag, paints the logic-0 colour and notifies the parent; a second False
        ' assignment then does nothing.
        If value <> _logicState OrElse Not _logicStateInitialized Then
          _logicStateInitialized = True
          _logicState = value
          LogicStateChanged()
        End If
      End Set
    End Property

    Public Property SimulationMode As Boolean

      Get
        Return _simulationMode
      End Get

      Set(value As Boolean)
        _simulationMode = value

        If SimulationMode Then
          _logicStateInitialized = False

          ' The port must belong to a BaslerGoDocument here. Colours are read once per switch-on,
          ' so a change to the document's colours shows only at the next switch-on.
          Dim doc As BaslerGoDocument = CType(Document, BaslerGoDocument)
          _logic0Color = doc.Logic0Color
          _logic1Color = doc.Logic1Color
        Else
          ' Leaving simulation paints the port black regardless of its links.
          Brush = Brushes.Black
          Pen = Pens.Black
        End If
      End Set

    End Property

#End Region

  End Class

End Namespace
