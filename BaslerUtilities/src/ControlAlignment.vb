''' <summary>
''' Moves controls apart so they no longer overlap. Each control is wrapped in a ControlBag that
''' holds its margin-inclusive rectangle and four quadrant rectangles. FixOverlaps compares every
''' pair of bags and records, for each overlapping pair, which bag must follow which: a right bag
''' depends on a left one, or a bottom bag on a top one. Only after all dependencies are recorded
''' does it move controls, first in a horizontal pass sorted by X and then in a vertical pass sorted
''' by Y. Each move places a control a fixed gap past the rectangle of the bag it depends on.
''' </summary>
Public Class ControlAlignment
    ''' <summary>
    ''' Read only by the constructor, so changing it after construction does not affect the bags
    ''' already built.
    ''' </summary>
    Public EdgeTolerance As Integer = 16
    Private _controlBags As List(Of ControlBag) = New List(Of ControlBag)

#Region " Constructor "

    Public Sub New(ctrls As List(Of Control))
        For Each ctrl As Control In ctrls
            _controlBags.Add(New ControlBag(ctrl, EdgeTolerance))
        Next
    End Sub

#End Region

#Region " Methods "

    Public Sub FixOverlaps(horizontalGapSize As Integer, verticalGapSize As Integer)
        For Each cb1 As ControlBag In _controlBags
            For Each cb2 As ControlBag In _controlBags
                ' Comparing rectangles skips a bag paired with itself, and also any two bags with
                ' identical rectangles. Each remaining pair is visited in both orders, but
                ' ProcessIntersect decides left/right and top/bottom from positions, so argument
                ' order does not change the result.
                If Not (cb1.Rect = cb2.Rect) AndAlso (cb1.IntersectsWith(cb2)) Then
                    cb1.ProcessIntersect(cb2, horizontalGapSize, verticalGapSize)
                End If
            Next
        Next

        ' Dependencies are all recorded before any control moves. Each move reads its dependency's
        ' Rect, which UpdateLeft refreshes, so the sort order decides whether a chain of
        ' dependents sees positions that were already moved.
        _controlBags.Sort(AddressOf ControlBag.SortHorizontally)
        For Each cb As ControlBag In _controlBags
            cb.UpdateLeft(horizontalGapSize)
        Next

        _controlBags.Sort(AddressOf ControlBag.SortVertically)
        For Each cb As ControlBag In _controlBags
            cb.UpdateTop(verticalGapSize)
        Next
    End Sub

#End Region

#Region " ControlBag "

    Private Class ControlBag
        Public Ctl As Control
        Public Rect As Rectangle
        ''' <summary>
        ''' Once set, the bag keeps its first horizontal dependency, and later overlaps are ignored
        ''' for that axis. ProcessedVert works the same way for the vertical axis.
        ''' </summary>
        Public ProcessedHorz As Boolean
        Public ProcessedVert As Boolean
        Public HorzDependency As ControlBag = Nothing
        Public VertDependency As ControlBag = Nothing
        ''' <summary>
        ''' Computed once from the rectangle at construction and never refreshed after a move.
        ''' </summary>
        Public Quadrants As List(Of Rectangle)
        Public _edgeTolerance As Integer

        Public Enum Quadrant
            UpperLeft
            UpperRight
            LowerLeft
            LowerRight
        End Enum

        Public Sub New(ctrl As Control, edgetolerance As Integer)
            Ctl = ctrl
            Rect = GetControlRectWMargins(ctrl)
            Quadrants = GetQuadrants(Rect)
            _edgeTolerance = edgetolerance
        End Sub

        Public Function IntersectsWith(cb As ControlBag) As Boolean
            Return Rect.IntersectsWith(cb.Rect)
        End Function

        ''' <summary>
        ''' Horizontal separation wins. A vertical dependency is considered only if this call
        ''' recorded no horizontal one, and each axis is skipped when the two edges lie within the
        ''' edge tolerance. Example: with a tolerance of 16, lefts at 10 and 30 (difference 20) are
        ''' tested for a horizontal overlap, while lefts at 10 and 20 are not.
        ''' </summary>
        Public Sub ProcessIntersect(cb As ControlBag, horzGap As Integer, vertGap As Integer)
            Dim topCb As ControlBag
            Dim bottomCb As ControlBag
            Dim quads As List(Of Quadrant)
            Dim processedhorzontal As Boolean = False

            'First handle horizontal overlaps.
            'If not a perfect vertical edge
            If Math.Abs(Rect.Left - cb.Rect.Left) > _edgeTolerance Then
                ' The edges differ by more than the tolerance here, so the two bags cannot tie and
                ' leftCb and rightCb are always different bags.
                Dim leftCb As ControlBag = If(Rect.Left < cb.Rect.Left, Me, cb)
                Dim rightCb As ControlBag = If(Rect.Left > cb.Rect.Left, Me, cb)
                quads = leftCb.GetIntersectQuadrants(rightCb.Rect)

                'Ok, we have a horizontal problem now handle it.
                If (Not rightCb.ProcessedHorz) AndAlso isOverlapHorizontal(quads) Then
                    rightCb.HorzDependency = leftCb
                    rightCb.ProcessedHorz = True
                    processedhorzontal = True
                End If
            End If

            ' If not a perfect horizontal edge before dealing with vertical edges, if there's a horizontal problem deal with it first
            If Not processedhorzontal AndAlso Math.Abs(Rect.Top - cb.Rect.Top) > _edgeTolerance Then
                topCb = If(Rect.Top < cb.Rect.Top, Me, cb)
                bottomCb = If(Rect.Top > cb.Rect.Top, Me, cb)
                quads = topCb.GetIntersectQuadrants(bottomCb.Rect)
                If (Not bottomCb.ProcessedVert) AndAlso isOverlapVertical(quads) Then
                    bottomCb.VertDependency = topCb
                    bottomCb.ProcessedVert = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Indices follow the order in which GetQuadrants added the rectangles, which matches the
        ''' Quadrant enum values.
        ''' </summary>
        Public Function GetIntersectQuadrants(rect As Rectangle) As List(Of Quadrant)
            Dim quad As List(Of Quadrant) = New List(Of Quadrant)
            For i As Integer = 0 To Quadrants.Count - 1
                If rect.IntersectsWith(Quadrants(i)) Then
                    quad.Add(CType(i, Quadrant))
                End If
            Next
            Return quad
        End Function

        Public Sub UpdateLeft(hGap As Integer)
            If (HorzDependency IsNot Nothing) And ProcessedHorz Then
                ' Example: dependency Rect.Right = 100, hGap = 6, Margin.Left = 3 gives Ctl.Left =
                ' 109, so this bag's margin box starts at 106, which is 6 past the dependency.
                Ctl.Left = HorzDependency.Rect.Right + hGap + Ctl.Margin.Left
                ' Refreshed so that dependents placed later in the same pass measure from the
                ' moved position.
                Rect = GetControlRectWMargins(Ctl)
            End If
        End Sub

        Public Sub UpdateTop(vGap As Integer)
            If (VertDependency IsNot Nothing) And ProcessedVert Then
                Ctl.Top = VertDependency.Rect.Bottom + vGap + Ctl.Margin.Top
                Rect = GetControlRectWMargins(Ctl)
            End If
        End Sub

        ''' <summary>
        ''' True when the other rectangle touches all four quadrants, or both quadrants on one side
        ''' (left or right) of this bag.
        ''' </summary>
        Private Shared Function isOverlapHorizontal(q As List(Of ControlBag.Quadrant)) As Boolean
            If q.Count = 4 Then
                Return True
            ElseIf q.Contains(ControlBag.Quadrant.UpperLeft) And q.Contains(ControlBag.Quadrant.LowerLeft) Then
                Return True
            ElseIf q.Contains(ControlBag.Quadrant.UpperRight) And q.Contains(ControlBag.Quadrant.LowerRight) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' True when the other rectangle touches both upper or both lower quadrants, or exactly one
        ''' quadrant of any kind.
        ''' </summary>
        Private Shared Function isOverlapVertical(q As List(Of ControlBag.Quadrant)) As Boolean
            If q.Contains(ControlBag.Quadrant.UpperLeft) And q.Contains(ControlBag.Quadrant.UpperRight) Then
                Return True
            ElseIf (q.Contains(ControlBag.Quadrant.LowerLeft) And q.Contains(ControlBag.Quadrant.LowerRight)) Then
                Return True
            ElseIf (q.Count = 1) And q.Contains(ControlBag.Quadrant.UpperRight) Then
                Return True
            ElseIf (q.Count = 1) And q.Contains(ControlBag.Quadrant.LowerRight) Then
                Return True
            ElseIf (q.Count = 1) And q.Contains(ControlBag.Quadrant.UpperLeft) Then
                Return True
            ElseIf (q.Count = 1) And q.Contains(ControlBag.Quadrant.LowerLeft) Then
                Return True
            Else
                Return False
            End If
        End Function

        Private Shared Function GetQuadrants(r As Rectangle) As List(Of Rectangle)
            Dim quadrants As List(Of Rectangle) = New List(Of Rectangle)
            ' CInt rounds halves to even. Example: a rectangle 100 wide and 40 high gives
            ' quadrants 49 by 20, with the right-hand quadrants starting at X + 49 and the lower
            ' ones at Y + 20.
            Dim quadSize As Size = New Size(CInt(r.Width / 2) - 1, CInt(r.Height / 2))

            quadrants.Add(New Rectangle(New Point(r.Location.X, r.Location.Y), quadSize))
            quadrants.Add(New Rectangle(New Point(r.X + quadSize.Width, r.Y), quadSize))
            quadrants.Add(New Rectangle(New Point(r.X, r.Y + quadSize.Height), quadSize))
            quadrants.Add(New Rectangle(New Point(r.X + quadSize.Width, r.Y + quadSize.Height), quadSize))
            Return quadrants
        End Function

        Private Shared Function GetControlRectWMargins(ctl As Control) As Rectangle
            ' Expands the control's bounds by its Margin on every side, so gaps are measured
            ' between margins.
            Return New Rectangle(ctl.Left - ctl.Margin.Left, ctl.Top - ctl.Margin.Top, ctl.Margin.Left + ctl.Width + ctl.Margin.Right, ctl.Margin.Top + ctl.Height + ctl.Margin.Bottom)
        End Function

#Region " Sorters "

        ''' <summary>
        ''' Typed as Object but used as the Comparison for List.Sort, and the ordering itself comes
        ''' from ScreenLayoutUtils.XComparer.
        ''' </summary>
        Public Shared Function SortHorizontally(ByVal x As Object, ByVal y As Object) As Integer
            Dim cb1 As ControlBag = CType(x, ControlBag)
            Dim cb2 As ControlBag = CType(y, ControlBag)
            Return (ScreenLayoutUtils.XComparer(cb1.Ctl, cb2.Ctl))
        End Function

        Public Shared Function SortVertically(ByVal x As Object, ByVal y As Object) As Integer
            Dim cb1 As ControlBag = CType(x, ControlBag)
            Dim cb2 As ControlBag = CType(y, ControlBag)
            Return (ScreenLayoutUtils.YComparer(cb1.Ctl, cb2.Ctl))
        End Function

#End Region

    End Class

#End Region

End Class
