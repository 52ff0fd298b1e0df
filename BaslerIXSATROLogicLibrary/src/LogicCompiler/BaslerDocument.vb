Option Strict On
Option Explicit On 
Option Infer Off

Imports Northwoods.Go
Imports Northwoods.Go.Layout
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.NotSupportedException
Imports System.ArgumentNullException
Imports System.SystemException

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls


Namespace LogicCompiler

	''' <summary>
	''' Width is fixed at 50 while height may range from 20 to 250; the setters discard any value,
	''' so these limits cannot be changed.
	''' </summary>
	<Serializable()> Public Class PLCWidthIcon
		Inherits GoNodeIcon

		Public Sub New()
			' This has to exist for the deserializer to work.
		End Sub

		Public Overrides Property MinimumIconSize() As SizeF
			Get
				Return New SizeF(50, 20)
			End Get

			Set(ByVal Value As SizeF)
			End Set
		End Property

		Public Overrides Property MaximumIconSize() As SizeF
			Get
				Return New SizeF(50, 250)
			End Get

			Set(ByVal Value As SizeF)
			End Set
		End Property

    ' Change the handle locations to show proportional sizing and centers
    Public Overloads Overrides Sub AddSelectionHandles(ByVal sel As GoSelection, ByVal selectedObject As GoObject)
      RemoveSelectionHandles(sel) ' make sure any stale handles are removed
      ' If either resizing or reshaping is disabled, only a bounding handle is shown.
      If Not CanResize() Or Not CanReshape() Then
        sel.CreateBoundingHandle(Me, selectedObject)
      Else
        ' Make handles for corners and edges
        Dim selBounds As RectangleF = Bounds
        Dim x1 As Single = selBounds.X
        ' Midpoints, e.g. X 10 and width 50 give x2 = 35.
        Dim x2 As Single = selBounds.X + (selBounds.Width / 2)
        Dim x3 As Single = selBounds.X + selBounds.Width
        Dim y1 As Single = selBounds.Y
        Dim y2 As Single = selBounds.Y + (selBounds.Height / 2)
        Dim y3 As Single = selBounds.Y + selBounds.Height
        sel.CreateResizeHandle(Me, selectedObject, New PointF(x1, y1), 0, False) 'top-left corner
        sel.CreateResizeHandle(Me, selectedObject, New PointF(x3, y1), 0, False) 'top-right corner
        sel.CreateResizeHandle(Me, selectedObject, New PointF(x3, y3), 0, False) 'bottom-right corner
        sel.CreateResizeHandle(Me, selectedObject, New PointF(x1, y3), 0, False) 'bottom-left corner
        ' Only top and bottom edge handles are made, none on the left or right, matching the fixed
        ' width.
        sel.CreateResizeHandle(Me, selectedObject, New PointF(x2, y1), 32, True) 'top edge
        sel.CreateResizeHandle(Me, selectedObject, New PointF(x2, y3), 128, True) 'bottom edge
      End If ' can resize or reshape
    End Sub

  End Class

	''' <summary>
	''' Edited text is made unique only when the label sits on a PLCnode that belongs to a document;
	''' otherwise it is returned unchanged.
	''' </summary>
	<Serializable()> Public Class PLCnodeLabel
		Inherits GoText

		Public Sub New()
			' This has to exist for the deserializer to work.
		End Sub

		''' <summary>
		''' When re-naming nodes, don't allow any 2 nodes to be named the same.
		''' </summary>
		''' <param name="oldtext">The current name.</param>
		''' <param name="newtext">The new name, maybe the same, maybe not.</param>
		''' <returns>The newtext, carefully transformed if necessary.</returns>
		''' <remarks></remarks>
		Public Overrides Function ComputeEdit(ByVal oldtext As String, ByVal newtext As String) As String
			Dim theNode As PLCnode = Nothing
			Dim newName As String

			If TypeOf Parent Is PLCnode Then theNode = CType(Parent, PLCnode)
			If Not (theNode Is Nothing) AndAlso Not (theNode.Document Is Nothing) Then
				newName = theNode.MakeUniqueName(newtext)
			Else
				newName = newtext
			End If
			Return newName

		End Function

	End Class

	<Serializable()> Public Class PLCnodePort
		Inherits GoGeneralNodePort

		''' <summary>
		''' Subhint that ChangeValue matches to restore _maxLinks from the change record on undo or
		''' redo.
		''' </summary>
		Public Const ChangedMaxLinks As Integer = 20011

		''' <summary>
		''' Stays 0 until the Kind setter runs, because the _kind initializer does not call the
		''' setter; while 0, CanLinkFrom and CanLinkTo return False.
		''' </summary>
		Private _maxLinks As Integer
		Public [Virtual] As Boolean = False
		Private _markAsNodeLinking As Boolean
		Private _bpiChanged As Boolean = False
    ''' <summary>
    ''' Starts at -1, so the first non-negative assignment always counts as a change and propagates.
    ''' </summary>
    Private _bpi As Integer = -1
    Private _previousBPI As Integer = -1
    ''' <summary>
    ''' Changing BinSize does not recompute Bin; the new size only applies at the next BPI change.
    ''' </summary>
    Private _binSize As Integer = 32
    Private _bin As Integer = -1
    Private _bufferIndex As Integer
    Private _kind As portType = portType.input
    Private _level As Integer
    Private _markForDeletion As Boolean = False
    Private _DecoupleCanidate As Boolean = False


		Public Sub New()
			' Ports start unfilled; OnLinkChanged fills them once links attach.
			Brush = Nothing
			Size = New SizeF(8, 8)
		End Sub

#Region "Properties"
		Public Property MarkAsNodeLinking() As Boolean
			Get
        Return _markAsNodeLinking
			End Get
			Set(ByVal value As Boolean)
				_markAsNodeLinking = value
			End Set
		End Property

		Public Overrides Function CopyObject(ByVal env As GoCopyDictionary) As GoObject
			Dim newport As PLCnodePort

			newport = CType(MyBase.CopyObject(env), PLCnodePort)
			' The copy starts unfilled like a new port until its own links recolour it.
			If Not (newport Is Nothing) Then
				newport.Brush = Nothing
			End If

			Return newport

		End Function

		Public ReadOnly Property PLCnode() As PLCnode
			Get
				If TypeOf Parent Is PLCnode Then Return CType(Parent, PLCnode) Else Return Nothing
			End Get
		End Property

		''' <summary>
		''' Has this port's BPI been changed?
		''' </summary>
		''' <value>True once the BPI has been set to a new value.</value>
		''' <returns>False until the BPI has been changed.</returns>
		''' <remarks></remarks>
		Public ReadOnly Property BPIchanged() As Boolean
			Get
				Return _bpiChanged
			End Get
		End Property

		''' <summary>
		''' What is this port's BPI value.
		''' </summary>
		''' <value>
		''' <para>Setting a new value marks this port's BPI as changed.</para>
		''' <para>Setting a new value sets the BPI value of all ports adjacent to this port.</para>
		''' </value>
		''' <returns>Current BPI value.</returns>
		''' <remarks>The propagation happens only when the value differs from the current one.</remarks>
		Public Property BPI() As Integer
			Get
				Return _bpi
			End Get
			Set(ByVal Value As Integer)
        Dim adjacentLink As PLCgraphLink
        Dim adjacentPort As PLCnodePort

        ' This equality check is what ends the recursion: a neighbour already holding Value
        ' returns at once, so loops of links terminate instead of overflowing the stack.
        If Value <> _bpi Then
          ' A negative value only beeps; it is still stored and propagated like any other.
          If Value < 0 Then Beep() ' a BPI of -1 should mean the contraints are not sat.
          _bpiChanged = True
          ' Stored before recursing so that when a neighbour walks back over its links to this
          ' port, it already finds the same value and stops.
          _previousBPI = _bpi
          _bpi = Value
          ' Integer division, e.g. BPI 70 with bin size 32 gives bin 2. PreviousBPI keeps the
          ' value held before this set.
          _bin = Value \ _binSize
          ' this recursively goes down the destination links as well
          ' as back up the source links.  Any ending links stop the recursion.

          For Each adjacentLink In Me.DestinationLinks
            ' Every link here must be a PLCgraphLink and every linked port a PLCnodePort, or the
            ' cast throws InvalidCastException partway through propagation.
            adjacentPort = CType(adjacentLink.ToPort, PLCnodePort)
            adjacentPort.BPI = Value
          Next

          For Each adjacentLink In Me.SourceLinks
            adjacentPort = CType(adjacentLink.FromPort, PLCnodePort)
            adjacentPort.BPI = Value
          Next
        End If ' there is a change of value
			End Set
		End Property

    Public ReadOnly Property PreviousBPI() As Integer
      Get
        Return _previousBPI
      End Get
    End Property

    Public Property BinSize() As Integer
      Get
        Return _binSize
      End Get
      Set(ByVal Value As Integer)
        _binSize = Value
      End Set
    End Property

    Public Property Bin() As Integer
      Get
        Return _bin
      End Get
      Set(ByVal Value As Integer)
        _bin = Value
      End Set
    End Property

    Public Property BufferIndex() As Integer
      Get
        Return _bufferIndex
      End Get
      Set(ByVal Value As Integer)
        _bufferIndex = Value
      End Set
    End Property

		Public Property Kind() As portType
			Get
				Return _kind
			End Get
			Set(ByVal value As portType)
				_kind = value
				' Input ports allow 1 link, output ports any number, and every other kind none.
				If _kind = portType.input Then
					_maxLinks = 1	' backward compatibility
				ElseIf _kind = portType.output Then
					_maxLinks = Integer.MaxValue ' allow unlimited fanout
				Else
					_maxLinks = 0	' no links
				End If
			End Set
		End Property

    Public Property Level() As Integer
      Get
        Return _level
      End Get
      Set(ByVal Value As Integer)
        _level = Value
      End Set
    End Property

    ''' <summary>
    ''' When the programmable port is deleted this is used to pass Validate
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MarkForDeletion() As Boolean
      Get
        Return _markForDeletion
      End Get
      Set(ByVal value As Boolean)
        _markForDeletion = value
      End Set
    End Property

    ''' <summary>
    ''' For pre-analyzing: could Explorer say (_DecoupleCanidate) this output has no guardpost input and therefore link
    ''' should not be Guardposted based on node status anyway?
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Could not call this IfRuleAlwaysTrue (with the default logic component operator)
    ''' for only output type ports.</remarks>
    Public Property DecoupleCanidate() As Boolean
      Get
        Return _DecoupleCanidate
      End Get
      Set(ByVal Value As Boolean)
        _DecoupleCanidate = Value
      End Set
    End Property
#End Region

#Region "Overrides"
		''' <summary>
		''' This returns False when too many links are already connected to this port.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overrides Function CanLinkFrom() As Boolean
			' so that links cannot be started from this port
			' Don't let there be more than 1 link to input ports.
			If Not (MyBase.CanLinkFrom()) OrElse (LinksCount >= _maxLinks) Then Return False
			Return True
		End Function

		''' <summary>
		''' This returns False when too many entering links are already connected to this port.
		''' </summary>
		''' <returns></returns>
		''' <remarks>For inputPort, allow only one link entering or leaving this port.</remarks>
		Public Overrides Function CanLinkTo() As Boolean
			If Not (MyBase.CanLinkTo()) OrElse (LinksCount >= _maxLinks) Then Return False
			Return True
		End Function

		Public Overrides Function GetContextMenu(ByVal view As GoView) As GoContextMenu
			Dim m As GoContextMenu = New GoContextMenu(view)
			m.MenuItems.Add(New Windows.Forms.MenuItem("Remove Port", New EventHandler(AddressOf RemovePort_Command)))
			Return m
		End Function

		 Private Sub RemovePort_Command(ByVal sender As Object, ByVal e As EventArgs)
			Dim doc As GoDocument = Document
			If Not (doc Is Nothing) AndAlso Not (Parent Is Nothing) Then
				' One transaction, so a single undo restores the removed port. Without a document
				' or parent, nothing happens.
				doc.StartTransaction()
				Parent.Remove(Me)
				doc.FinishTransaction("Remove Port")
			End If
		End Sub

		''' <summary>
		''' When a link's end port changes, color this port by the number of links connected to it.
		''' </summary>
		''' <param name="l">Link that just changed.</param>
		''' <param name="subhint">Hint telling what part changed.</param>
		''' <param name="oldInt">Old value as Integer.</param>
		''' <param name="oldVal">Old value as Object.</param>
		''' <param name="oldRect">Old region.</param>
		''' <param name="newInt">New value as Integer.</param>
		''' <param name="newVal">New value as Object.</param>
		''' <param name="newRect">New region.</param>
		Public Overrides Sub OnLinkChanged(ByVal l As IGoLink, ByVal subhint As Integer, ByVal oldInt As Integer, ByVal oldVal As Object, ByVal oldRect As System.Drawing.RectangleF, ByVal newInt As Integer, ByVal newVal As Object, ByVal newRect As System.Drawing.RectangleF)
			Dim cntlinks As Integer

			' Only these two subhints recolour the port; other link changes leave the brush as it
			' is.
			If (subhint = 1709 Or subhint = 1710) Then
				cntlinks = Me.LinksCount
				' Colour by link count: 0 none, 1 green, 2 orange, 3 or more red.
				If cntlinks >= 3 Then
					BrushColor = Color.Red   ' turn it red to show it is past capacity
				ElseIf cntlinks = 2 Then
					BrushColor = Color.Orange
				ElseIf cntlinks = 1 Then
					BrushColor = Color.Green
				Else
					Brush = Nothing
				End If
			End If ' subhint value

		End Sub ' onlinkchanged

		''' <summary>
		''' GetInt(undo) yields the old value when undoing and the new one when redoing.
		''' </summary>
		Public Overrides Sub ChangeValue(ByVal e As GoChangedEventArgs, ByVal undo As Boolean)
			Select Case e.SubHint
				Case ChangedMaxLinks
					_maxLinks = e.GetInt(undo)
				Case Else
					MyBase.ChangeValue(e, undo)
			End Select ' subhint
		End Sub ' changevalue

#End Region

#Region "PortType enum"
		Public Enum portType
			input = 0      ' input port or var
			output = 1      ' output port or var
			ctNumber = 2    ' constant numeric value
		End Enum
#End Region

	End Class

  Public Class PLEquationStore
    Inherits System.Collections.CollectionBase
    Private Levels As ArrayList = New ArrayList()


#Region "Nested PLEquationItem class"
    Public Class PLEquationItem
      Private _boxNumber As Integer
      Private _boxName As String
      ''' <summary>
      ''' Each item owns its own PLLevel from construction, and the property is read-only, so the
      ''' reference cannot be replaced.
      ''' </summary>
      Private _progLogicLevels As PLLevel = New PLLevel()

      Public Sub New()
      End Sub

      Public Property BoxNumber() As Integer
        Get
          Return _boxNumber
        End Get
        Set(ByVal Value As Integer)
          _boxNumber = Value
        End Set
      End Property

      Public Property BoxName() As String
        Get
          Return _boxName
        End Get
        Set(ByVal Value As String)
          _boxName = Value
        End Set
      End Property

      Public ReadOnly Property ProgLogicLevels() As PLLevel
        Get
          Return _progLogicLevels
        End Get
      End Property

    End Class
#End Region

    Public Sub Add(ByVal aPLbox As PLEquationItem)
      List.Add(aPLbox)
    End Sub

    ''' <summary>
    ''' An index out of range shows a message instead of throwing; the list is left unchanged.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
      ' Check to see if there is an item at the supplied index.
      If index <= Count - 1 And index >= 0 Then
        List.RemoveAt(index)
      Else
        MessageBox.Show(MLString.ml_string(364, "Bad index for PL subLevel removal."))
      End If
    End Sub

    Public Default Property Item(ByVal index As Integer) As PLEquationItem
      Get
        Return CType(List(index), PLEquationItem)
      End Get
      Set(ByVal Value As PLEquationItem)
        List(index) = Value
      End Set
    End Property

    Public Sub Reset()
      List.Clear()
    End Sub
  End Class

  Public Class PLLevel
    Private _boxNumber As Integer
    Private _boxName As String
    Private _levels As ArrayList = New ArrayList()

    Public Sub New()
    End Sub

    Public Property BoxNumber() As Integer
      Get
        Return _boxNumber
      End Get
      Set(ByVal Value As Integer)
        _boxNumber = Value
      End Set
    End Property

    Public Property BoxName() As String
      Get
        Return _boxName
      End Get
      Set(ByVal Value As String)
        _boxName = Value
      End Set
    End Property

    Public ReadOnly Property Levels() As ArrayList
      Get
        Return _levels
      End Get
    End Property
  End Class
End Namespace
