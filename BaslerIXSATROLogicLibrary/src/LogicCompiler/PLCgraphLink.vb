' Defines a diagram link for the logic graph. Each link gets a random number as its middle label,
' which is replaced with a new random number when the link first lands in a document layer. The
' link also holds integer bookkeeping: setting BPI derives Bin and records the previous value, and
' each such record increases a change counter. GetContextMenu builds menu items wired to the
' command handlers. Each handler finds the view from the clicked menu item, picks the stroke
' segment nearest the last input point, edits the stroke inside a view transaction and then
' refreshes the selection handles.
Imports System.Drawing
Imports System.ComponentModel

Imports Northwoods.Go

Namespace LogicCompiler
<Serializable()> Public Class PLCgraphLink
    Inherits Northwoods.Go.GoLabeledLink

    ''' <summary>
    ''' One generator shared by every instance, used for both the constructor ID and the later
    ''' relabel.
    ''' </summary>
    Private Shared myRandom As New Random()

    Public Sub New()
        MyBase.New()

        Dim lab As GoText = New GoText()
        lab.Alignment = GoObject.Middle
        lab.Selectable = False

        ' Next(10000) yields 0 to 9999, so two links can get the same ID.
        Me._labelID = myRandom.Next(10000)
        lab.Text() = Me._labelID.ToString()

        Me.MidLabel = lab
    End Sub

    Protected Overrides Sub OnLayerChanged(ByVal oldlayer As GoLayer, ByVal newlayer As GoLayer, ByVal mainobj As GoObject)
        MyBase.OnLayerChanged(oldlayer, newlayer, mainobj)
        ' Runs only on the move from no layer into a document layer. The shown text then becomes 0
        ' to 99 and no longer matches _labelID.
        If oldlayer Is Nothing AndAlso Not newlayer Is Nothing AndAlso newlayer.IsInDocument Then
            Dim t As GoText = Nothing
            If TypeOf (Me.MidLabel) Is GoText Then
                t = Me.MidLabel
            End If

            If Not t Is Nothing Then
                t.Text() = myRandom.Next(100).ToString()
            End If
        End If
    End Sub

    Private _labelID As Integer

    ''' <summary>
    ''' Divisor used by the BPI setter to derive Bin. The -1 defaults below mark values not yet set.
    ''' </summary>
    Private _binSize As Integer = 32
    Private _bin As Integer = -1
    Private _bpi As Integer = -1
    Private _previousBPI As Integer = -1
    Private _changesToBPI As Integer = 0
    Private _level As Integer = -1
    Private _stealth As Boolean = False

    Public Property Bin() As Integer
        Get
            Return _bin
        End Get
        Set(ByVal Value As Integer)
            _bin = Value
        End Set
    End Property

    Public Property BPI() As Integer
        Get
            Return _bpi
        End Get
        Set(ByVal Value As Integer)
            ' Integer division truncates, so a BPI of 70 gives Bin 2 and -1 gives Bin 0. Setting
            ' Bin directly leaves BPI unchanged.
            _bin = Value \ _binSize
            ' Goes through the PreviousBPI property so the change counter increments. After three
            ' BPI sets, ChangesToBPI is 3, and direct PreviousBPI sets count too.
            Me.PreviousBPI = _bpi
            _bpi = Value
        End Set
    End Property

    Public Property PreviousBPI() As Integer
        Get
            Return _previousBPI
        End Get
        Set(ByVal Value As Integer)
            _previousBPI = Value
            _changesToBPI += 1
        End Set
    End Property

    Public ReadOnly Property ChangesToBPI() As Integer
        Get
            Return _changesToBPI
        End Get
    End Property

    Public Property Level() As Integer
        Get
            Return _level
        End Get
        Set(ByVal Value As Integer)
            _level = Value
        End Set
    End Property

    Public Property Stealth() As Boolean
        Get
            Return _stealth
        End Get
        Set(ByVal Value As Boolean)
            _stealth = Value
        End Set
    End Property

    Public Overrides Function GetContextMenu(ByVal view As Northwoods.Go.GoView) As Northwoods.Go.GoContextMenu
        Dim cm As New Northwoods.Go.GoContextMenu(view)
        If Me.CanDelete() Then cm.MenuItems.Add(New System.Windows.Forms.MenuItem("Delete", New System.EventHandler(AddressOf Delete_Command)))
        ' The separator appears only when Delete was added above it.
        If cm.MenuItems.Count > 0 Then cm.MenuItems.Add(New System.Windows.Forms.MenuItem("-"))
        cm.MenuItems.Add(New System.Windows.Forms.MenuItem("Insert Point", New System.EventHandler(AddressOf InsertPoint_Command)))
        If Me.CanRemovePoint() Then
            cm.MenuItems.Add(New System.Windows.Forms.MenuItem("Remove Segment", New System.EventHandler(AddressOf RemoveSegment_Command)))
        End If

        Return cm
    End Function

    Public Sub Delete_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        If TypeOf (sender) Is System.Windows.Forms.MenuItem Then
            Dim view As Northwoods.Go.GoView = Northwoods.Go.GoContextMenu.FindView(CType(sender, System.Windows.Forms.MenuItem))
            ' EditDelete acts on the view's current selection, not on this link by reference.
            view.EditDelete()
        End If
    End Sub

    Public Sub InsertPoint_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        ' find the view where the command was executed
        Dim view As Northwoods.Go.GoView = Northwoods.Go.GoContextMenu.FindView(CType(Nothing, System.Windows.Forms.MenuItem))
        ' The view found for a null item is kept only when the sender is not a MenuItem; the
        ' handler stops if no view is found.
        If TypeOf (sender) Is System.Windows.Forms.MenuItem Then view = Northwoods.Go.GoContextMenu.FindView(CType(sender, System.Windows.Forms.MenuItem))
        If view Is Nothing Then Exit Sub

        ' get GoLink context
        Dim p As PointF = view.LastInput.DocPoint()
        Dim l As GoStroke = Me.RealLink()
        ' n is the segment from point n to point n+1.
        Dim n As Integer = l.GetSegmentNearPoint(p)

        ' don't allow inserting point adjacent to port
        If l.PointsCount > 3 Then
            ' Keeps insertion off the end segments. With 6 points, n=0 becomes 1 and n=5 becomes
            ' 3, so the new point lands at index 2 or 4.
            If n < 1 Then
                n = 1
            ElseIf n >= l.PointsCount - 2 Then
                n = l.PointsCount - 3
            End If
        End If

        ' do the inserting
        Dim rnear As PointF
        ' Inserts only if the click projects onto segment n. The projected point is then placed
        ' after point n.
        If Northwoods.Go.GoStroke.NearestPointOnLine(l.GetPoint(n), l.GetPoint(n + 1), p, rnear) Then
            view.StartTransaction()
            l.InsertPoint(n + 1, rnear)
            ' need two points if orthogonal
            If Me.Orthogonal Then l.InsertPoint(n + 1, rnear)
            ' Refreshes the handles so the new points can be dragged at once.
            l.AddSelectionHandles(view.Selection(), Me)
            view.FinishTransaction("inserted point into link stroke")
        End If
    End Sub

    Public Function CanRemovePoint() As Boolean
        If Me.Orthogonal Then
            ' An orthogonal removal deletes two points, hence the higher threshold.
            Return (Me.RealLink.PointsCount > 6)
        Else
            Return (Me.RealLink.PointsCount > 2)
        End If
    End Function

    Public Sub RemoveSegment_Command(ByVal sender As Object, ByVal e As System.EventArgs)
        ' find the view where the command was executed
        Dim view As Northwoods.Go.GoView = Northwoods.Go.GoContextMenu.FindView(CType(Nothing, System.Windows.Forms.MenuItem))
        If TypeOf (sender) Is System.Windows.Forms.MenuItem Then view = Northwoods.Go.GoContextMenu.FindView(CType(sender, System.Windows.Forms.MenuItem))
        If view Is Nothing Then Exit Sub

        ' get GoLink context
        Dim p As PointF = view.LastInput.DocPoint()
        Dim l As GoStroke = Me.RealLink()
        Dim n As Integer = l.GetSegmentNearPoint(p)

        view.StartTransaction()
        If Me.Orthogonal Then
            ' remove adjacent points
            n = Math.Max(n, 2)
            ' Clamps n to [2, count-5]. With 8 points, n=6 becomes 3, so points 3 and 4 go.
            n = Math.Min(n, Me.RealLink.PointsCount - 5)
            Dim p1 As PointF = l.GetPoint(n)
            Dim p2 As PointF = l.GetPoint(n + 1)
            l.RemovePoint(n)
            l.RemovePoint(n)
            ' The old point 5 now sits at index n. When p1 and p2 share X, the removed segment was
            ' vertical, so p3 takes p1's Y, which keeps the joined segments at right angles.
            Dim p3 As PointF = l.GetPoint(n)
            If p1.X = p2.X Then
                p3.Y = p1.Y
            Else
                p3.X = p1.X
            End If
            l.SetPoint(n, p3)
        Else
            ' remove one point
            n = Math.Max(n, 1)
            Dim startPort As GoPort = Nothing
            If TypeOf (Me.FromPort) Is GoPort Then startPort = Me.FromPort
            If Not startPort Is Nothing AndAlso startPort.FromSpot <> GoObject.NoSpot Then
                n = Math.Max(n, 2)
            End If
            ' Keeps the last point, and the one before it when the end port has a ToSpot. With 5
            ' points, n=4 becomes 3, or 2 with a ToSpot.
            n = Math.Min(n, Me.RealLink.PointsCount - 2)
            Dim endPort As GoPort = Nothing
            If TypeOf (Me.ToPort) Is GoPort Then endPort = Me.ToPort
            If Not endPort Is Nothing AndAlso endPort.ToSpot <> GoObject.NoSpot Then
                n = Math.Min(n, Me.RealLink.PointsCount - 3)
            End If
            l.RemovePoint(n)
        End If
        l.AddSelectionHandles(view.Selection(), Me)
        view.FinishTransaction("removed point from link stroke")
    End Sub
End Class

End Namespace
