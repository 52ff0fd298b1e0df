' Static helpers for ZedGraph charts that find, create, fill, reshape and export curves, set axis
' ranges and scrolling, restyle or recolor a pane, and edit the chart's context menu. Each curve
' is identified by the string in its Tag, and FindCurve resolves those names for every method that
' acts on a single named curve, scanning the pane's curve list from the end. A curve with exactly
' two points that share one rounded X is treated as a cursor and left out of the default curve
' list, which drives export, clearing, Y autosizing and symbol hiding. Axis changes show only
' after Refresh, which recomputes scales with AxisChange and then invalidates the control; some
' setters call it and others leave it to the caller.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Imports System.IO


Public Class ZGphUtils

#Region "Private attributes"
    ' For symbol font-size and line widths.
    Const NormalSymbolSize As Integer = 3
    ''' <summary>
    ''' Bold and UnBold switch a curve between these two pairs, SetSymbol picks the symbol size from
    ''' the current width, and IsBold tests the width against BoldLineWidth, so changing one value
    ''' changes how boldness is detected.
    ''' </summary>
    Const BoldSymbolSize As Integer = 5
    Const NormalLineWidth As Integer = 1
    Const BoldLineWidth As Integer = 3

    ''' <summary>
    ''' FormatGraph passes the copied pane to this delegate and installs whatever pane it returns,
    ''' so an implementation may edit the pane it gets or hand back a different one.
    ''' </summary>
    Public Delegate Function GetStyleDelegate(gphPane As ZedGraph.GraphPane) As ZedGraph.GraphPane

    ''' <summary>
    ''' Receives the exceptions caught in ImportPoints, ExportPoints and Line.AddPoints; the other
    ''' handlers in this file discard theirs.
    ''' </summary>
    Private Shared ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.Utilities.ZGphUtils")

#End Region


    'make sure the scale goes through (0,0)
    Public Shared Sub OffsetYZeroAxis(zGph As ZedGraph.ZedGraphControl, Optional tolerance As Single = 0.001)
        ' Acts only when the Y minimum lies strictly inside plus or minus tolerance; any other
        ' minimum leaves the axis unchanged. Auto-scaling is switched off first so the next
        ' AxisChange in Refresh does not overwrite the new minimum.
        If zGph.GraphPane.YAxis.Scale.Min < tolerance And zGph.GraphPane.YAxis.Scale.Min > -tolerance Then
            SetAutoYMinMax(zGph, False)
            zGph.GraphPane.YAxis.Scale.Min = -(zGph.GraphPane.YAxis.Scale.Max * 0.05)

            Refresh(zGph)
        End If
    End Sub


    ''' <summary>
    ''' Builds one line per point, X and Y separated by a tab, with CRLF between lines and none
    ''' after the last. The list must hold at least one point, because Clipboard.SetText rejects an
    ''' empty string.
    ''' </summary>
    Public Shared Sub PointsToClipboard(pts As List(Of ZGphPoint))
        Dim pt As ZGphPoint
        Dim strPointsToClipboard As String

        strPointsToClipboard = String.Empty

        For Each pt In pts
            ' The string is empty only before the first point is written, since every point adds
            ' at least a tab, so this test puts the line break before every point except the
            ' first.
            If strPointsToClipboard = String.Empty Then
                'skip
            Else
                strPointsToClipboard &= vbCrLf
            End If

            strPointsToClipboard &= CStr(pt.X) & vbTab & CStr(pt.Y)
        Next

        Clipboard.SetText(strPointsToClipboard)
    End Sub


    ''' <summary>
    ''' Returns a new list whose elements come from each point's Copy method, in the same order as
    ''' the input.
    ''' </summary>
    Public Shared Function CopyPoints(pts As List(Of ZGphPoint)) As List(Of ZGphPoint)
        Dim newPoints As List(Of ZGphPoint)

        newPoints = New List(Of ZGphPoint)

        For Each pt As ZGphPoint In pts
            newPoints.Add(pt.Copy)
        Next

        Return newPoints
    End Function


    ''' <summary>
    ''' Rebuilds curves named curve0, curve1, ... from a tab-delimited file in the layout
    ''' ExportPoints writes: one header row, then one row per point index holding an X and a Y
    ''' column for each curve. Returns True on success; any exception is logged and the function
    ''' ends without a Return, so it yields False, with any curves added before the failure left on
    ''' the graph. The xfmt and yfmt arguments are not read.
    ''' </summary>
    Public Shared Function ImportPoints(zGph As ZedGraph.ZedGraphControl, filename As String, Optional xfmt As String = "", Optional yfmt As String = "") As Boolean
        Try
            ' file format ( tab delimited )
            '  point1X, point1Y, -, point2X, point2Y, -, ...
            '  pointNX, pointNY

            RemoveCurve(zGph, "curve")

            Dim c As Integer            'count
            ' an earlier import's curves go first, so the file's curves take their place
            Do While FindCurve(zGph, "curve" & c) IsNot Nothing
                RemoveCurve(zGph, "curve" & c)
                c += 1
            Loop

            Dim strs() As String
            strs = File.ReadAllLines(filename)

            Dim p As New ArrayList
            Dim pts As New List(Of ZGphPoint)
            Dim strX As String
            Dim strY As String


            'get total column count
            Dim strCols() As String
            ' Only the header row sets the column count; data rows are assumed to have at least as
            ' many fields.
            strCols = strs(0).Split(vbTab)
            ' The header ExportPoints writes ends with a tab, so splitting it gives one trailing
            ' empty field, which the minus one drops. Example: two curves give "X1 Y1 X2 Y2" plus
            ' the trailing empty field, 5 fields, ColumnCount 4, so nCurves below is 4/2 - 1 = 1.
            Dim ColumnCount As Integer = strCols.Length - 1

            'get number of curves
            Dim nCurves As Integer = CInt(ColumnCount / 2) - 1


            ' The loop bound is inclusive, so nCurves + 1 curves are read: with nCurves 1, curve0
            ' and curve1.
            Dim cv% = 0
            'loop through curve count but, last column holds the count so subtract 1
            For cv = 0 To nCurves
                'loop through rows
                For r = 1 To strs.Length - 1
                    ' Row 0 is the header, so data starts at row 1.
                    Dim str As String = strs(r)
                    Dim items() As String = strs(r).Split(vbTab)

                    ' Curve cv owns columns 2*cv and 2*cv+1; for cv = 1 those are columns 2 and 3.
                    strX = items(cv * 2)
                    strY = items(cv * 2 + 1)

                    ' ExportPoints pads shorter curves with empty cells, so rows past the end of a
                    ' curve are skipped instead of parsed. CSng parses the text with the current
                    ' culture's number format.
                    If strX <> "" And strY <> "" Then
                        pts.Add(New ZGphPoint(CSng(strX), CSng(strY)))
                    End If

                Next

                ' add points to grid
                Line.AddPoints(zGph, pts, "curve" & cv)
                ' AddPoints copies the X and Y values into the curve, so the same list can be
                ' emptied and reused for the next curve.
                pts.Clear()

            Next

            Return True

        Catch ex As System.Exception
            ' No Return follows, so the function falls through and returns the Boolean default,
            ' False.
            log.Error(ex)
        End Try

    End Function

    ''' <summary>
    ''' Writes every non-cursor curve as a pair of tab-separated columns, with a header row "X1 Y1
    ''' X2 Y2 ..." and one row per point index up to the longest curve. X and Y go through
    ''' String.Format with xfmt or yfmt when given, otherwise CStr. Returns True on success and
    ''' False after logging an exception. The curveName argument is not read.
    ''' </summary>
    Public Shared Function ExportPoints(zGph As ZedGraph.ZedGraphControl, filename As String,
                             Optional xfmt As String = "", Optional yfmt As String = "",
Optional curveName As String = "curve") As Boolean

        ' file format ( tab delimited )
        '  point1X, point1Y, -, point2X, point2Y, -, ...
        '  pointNX, pointNY

        Dim sw As StreamWriter = Nothing
        Dim row As String
        Dim curves As List(Of ZedGraph.CurveItem)
        Dim i As Integer            'index
        Dim c As Integer            'count

        Try
            ' Deleting first and then appending makes AppendText create a fresh file, so the
            ' export never adds to an older one.
            If File.Exists(filename) Then File.Delete(filename)

            sw = File.AppendText(filename)

            'q: ?is this unique based on the curve key?
            curves = GetCurveList(zGph)

            If curves IsNot Nothing Then
                Dim nRowCount As Integer

                ' Label axes
                row = String.Empty
                For i = 0 To curves.Count - 1
                    ' Each pass appends the pair for curve i+1 to the text built so far; for two
                    ' curves the row becomes "X1<tab>Y1<tab>X2<tab>Y2<tab>", ending in a tab.
                    row = String.Format("{0}X{1}{2}Y{1}{2}", row, CStr(i + 1), vbTab)
                    ' The row count is the point count of the longest curve; shorter curves get
                    ' empty cells in the later rows.
                    nRowCount = Math.Max(nRowCount, curves(i).Points.Count)
                Next i
                sw.WriteLine(row)

                ' Write rows
                For r = 0 To nRowCount - 1
                    row = String.Empty
                    For i = 0 To curves.Count - 1
                        ' True while curve i still has a point at row r; a curve with 3 points
                        ' fills rows 0 to 2 and is padded from row 3 on.
                        If (curves(i).Points.Count - 1) >= r Then
                            If (xfmt <> String.Empty) Then
                                ' xfmt is a composite format string with a {0} placeholder; for
                                ' example "{0:0.00}" writes 1.234 as 1.23.
                                row = row & String.Format(xfmt, curves(i).Points(r).X) & vbTab
                            Else
                                row = row & CStr(curves(i).Points(r).X) & vbTab
                            End If

                            If (yfmt <> String.Empty) Then
                                row = row & String.Format(yfmt, curves(i).Points(r).Y) & vbTab
                            Else
                                row = row & CStr(curves(i).Points(r).Y) & vbTab
                            End If
                        Else
                            ' Write empty tabs
                            row &= vbTab & vbTab
                        End If
                    Next i

                    ' Each data row also ends with a tab, matching the header, so every column
                    ' keeps its position and ImportPoints can read the file back.
                    sw.WriteLine(row)
                Next r

                ' Setting the writer to Nothing after closing keeps the Catch block from closing
                ' it a second time.
                sw.Close() : sw = Nothing

            End If

            Return True

        Catch ex As System.Exception
            log.Error(ex)

            ' Closes the partly written file so it is not left locked after a failure.
            If sw IsNot Nothing Then sw.Close()

            Return False

        End Try
    End Function

    ''' <summary>
    ''' Orders points by ascending X, the order FindXInfo, InterpolateY and GetXSnapPoint rely on.
    ''' List.Sort is not stable, so points with equal X may change their relative order.
    ''' </summary>
    Public Shared Sub Sort(lst As List(Of ZGphPoint))
        lst.Sort(Function(p1, p2) p1.X.CompareTo(p2.X))
    End Sub

    'scroll if past max
    Public Shared Sub AutoScrollX(zGph As ZedGraph.ZedGraphControl, x As Single)
        ' Slides the X window right just far enough to show x, keeping its width; no refresh is
        ' done here.
        Dim xMax As Single
        Dim xOffset As Single

        xMax = CSng(zGph.GraphPane.XAxis.Scale.Max)

        ' Example: a window of 0 to 100 and x = 105 gives an offset of 5 and a new window of 5 to
        ' 105. Values at or below the current maximum change nothing.
        If x > xMax Then
            xOffset = x - xMax

            zGph.GraphPane.XAxis.Scale.Max = x
            zGph.GraphPane.XAxis.Scale.Min += xOffset
        End If
    End Sub


    ''' <summary>
    ''' When x is off-screen, the window is moved so x sits in its center with the same width; an x
    ''' already in view leaves the range alone, but the graph is refreshed either way.
    ''' </summary>
    Public Shared Sub ScrollXIntoView(zGph As ZedGraph.ZedGraphControl, x As Single)
        With zGph.GraphPane.XAxis.Scale
            Dim rng As Single = CSng(.Max - .Min)

            'if outside the visible range, center on x

            If x < .Min Or x > .Max Then
                ' Example: a window of 0 to 10 and x = 25 gives a range of 10 and a new window of
                ' 20 to 30.
                .Max = x + rng / 2
                .Min = x - rng / 2
            End If
        End With

        Refresh(zGph)
    End Sub

    ''' <summary>
    ''' Brings y into view with the current window height, clamped to the bounds min and max: near
    ''' the bottom the window starts at min, near the top it ends at max, otherwise y is centered.
    ''' The graph is refreshed even when y was already visible.
    ''' </summary>
    Public Shared Sub ScrollYIntoView(zGph As ZedGraph.ZedGraphControl, y As Single, min As Single, max As Single)
        With zGph.GraphPane.YAxis.Scale
            Dim rng As Single = CSng(.Max - .Min)

            'if lower than min
            '  if outside rng  of min : move min
            'if > than max
            '   if outside rng of max : move max

            If y < .Min Or y > .Max Then
                ' The low-end test compares y against half the window height itself. Example: a
                ' window of 0 to 10, bounds 0 to 100: y = 4 gives 0 to 10, y = 95 reaches max - 5
                ' and gives 90 to 100, and y = 50 is centered to 45 to 55.
                If y <= rng / 2 Then
                    .Min = min
                    .Max = min + rng
                ElseIf y >= (max - rng / 2) Then
                    .Max = max
                    .Min = max - rng
                Else
                    .Max = y + rng / 2
                    .Min = y - rng / 2
                End If
            End If
        End With

        Refresh(zGph)
    End Sub


    ''' <summary>
    ''' Each value becomes a point whose X is its index in the list: 0, 1, 2 and so on. Every
    ''' element must convert to Single through CSng.
    ''' </summary>
    Public Shared Function Parse(pts As List(Of Object)) As List(Of ZGphPoint)
        Dim zGphPts As New List(Of ZGphPoint)
        For Each pt In pts
            ' The output count before the add equals the input index, so it serves as the X value.
            zGphPts.Add(New ZGphPoint(zGphPts.Count, CSng(pt)))
        Next
        Return zGphPts
    End Function

    Public Shared Function Parse(pts As List(Of Single), xStartPos As Integer) As List(Of ZGphPoint)

        Dim xPos As Integer = xStartPos
        Dim zGphPts As New List(Of ZGphPoint)
        For Each pt In pts
            zGphPts.Add(New ZGphPoint(xPos, CSng(pt)))
            xPos += 1
        Next

        Return zGphPts

    End Function

    ''' <summary>
    ''' X is xStartPos plus the index, times xMultiplier. Example: a start of 2 and a multiplier of
    ''' 0.5 give X values 1.0, 1.5, 2.0, ...
    ''' </summary>
    Public Shared Function Parse(pts As List(Of Single), xStartPos As Integer, xMultiplier As Single) As List(Of ZGphPoint)
        Dim xPos As Integer = xStartPos
        Dim zGphPts As New List(Of ZGphPoint)

        For Each pt In pts
            zGphPts.Add(New ZGphPoint(xPos * xMultiplier, CSng(pt)))
            xPos += 1
        Next

        Return zGphPts
    End Function

    ''' <summary>
    ''' The single-value form of the overload above: one point at X = xStartPos * xMultiplier with Y
    ''' = val.
    ''' </summary>
    Public Shared Function Parse(val As Double, xStartPos As Integer, xMultiplier As Single) As ZGphPoint
        Dim xPos As Integer = xStartPos
        Return New ZGphPoint(xPos * xMultiplier, CSng(val))
    End Function

    ''' <summary>
    ''' Copies each pair from a ZedGraph point list into a new ZGphPoint list, in index order.
    ''' </summary>
    Public Shared Function ConvertPoints(zgpts As ZedGraph.IPointList) As List(Of ZGphPoint)
        Dim pts As New List(Of ZGphPoint)

        For idx As Integer = 0 To zgpts.Count - 1
            pts.Add(New ZGphPoint(zgpts(idx).X, zgpts(idx).Y))
        Next

        Return pts
    End Function

    ''' <summary>
    ''' The rolling list is sized to exactly the number of points given, so it starts full; any
    ''' later Add on it pushes out the oldest point.
    ''' </summary>
    Public Shared Function ConvertPointsToRollingPointPairList(zgpts As List(Of ZGphPoint)) As ZedGraph.IPointList
        Dim pts As New ZedGraph.RollingPointPairList(zgpts.Count)

        For idx As Integer = 0 To zgpts.Count - 1
            pts.Add(zgpts(idx).X, zgpts(idx).Y)
        Next

        Return pts
    End Function

    ''' <summary>
    ''' Returns the named curve's points from index nStart to the end; an unknown name returns an
    ''' empty list, and an nStart at or past the count returns an empty list as well.
    ''' </summary>
    Public Shared Function GetPoints(zGph As ZedGraph.ZedGraphControl, name As String, Optional nStart As Integer = 0) As List(Of ZGphPoint)
        Dim pl As ZedGraph.CurveItem

        Dim pts As New List(Of ZGphPoint)

        pl = FindCurve(zGph, name)
        If pl Is Nothing Then Return pts

        For i As Integer = nStart To pl.Points.Count - 1
            pts.Add(New ZGphPoint(CSng(pl(i).X), CSng(pl(i).Y)))
        Next

        Return pts
    End Function


    ''' <summary>
    ''' Curves are matched on Tag.ToString() with an exact, case-sensitive comparison, not on their
    ''' legend label. Returns Nothing when no curve matches.
    ''' </summary>
    Public Shared Function FindCurve(zGph As ZedGraph.ZedGraphControl, name As String) As ZedGraph.CurveItem
        With zGph
            If .GraphPane.CurveList Is Nothing Then Return Nothing
            ' Walking backwards means that when two curves share a tag, the one added later is
            ' returned.
            For i As Integer = .GraphPane.CurveList.Count - 1 To 0 Step -1
                With .GraphPane.CurveList(i)
                    ' Curves without a Tag can never be found by name.
                    If .Tag IsNot Nothing Then
                        If .Tag.ToString() = name Then
                            Return zGph.GraphPane.CurveList(i)
                        End If
                    End If
                End With
            Next

        End With

        Return Nothing
    End Function

    ''' <summary>
    ''' Removes only the match FindCurve returns, so of several curves sharing a name only the last
    ''' added goes.
    ''' </summary>
    Public Shared Sub RemoveCurve(zGph As ZedGraph.ZedGraphControl, name As String)
        Dim cv As ZedGraph.CurveItem
        cv = FindCurve(zGph, name)
        If cv IsNot Nothing Then
            zGph.GraphPane.CurveList.Remove(cv)
        End If
    End Sub


    'note: call prior to adding points to the line!  else nothing will show in the scrollbar
    Public Shared Sub InitHScroll(zGph As ZedGraph.ZedGraphControl, xScrollMin As Single, xScrollMax As Single)
        ' Sets a fixed horizontal scroll range for the control.
        zGph.IsShowHScrollBar = True
        zGph.ScrollMinX = xScrollMin
        zGph.ScrollMaxX = xScrollMax
        ' With this off, ZedGraph keeps the ScrollMin and ScrollMax values set above instead of
        ' taking the scroll range from the data. The flag is shared with InitVScroll.
        zGph.IsAutoScrollRange = False
    End Sub

    ''' <summary>
    ''' The vertical form of InitHScroll; it clears the same IsAutoScrollRange flag, so either call
    ''' fixes both ranges.
    ''' </summary>
    Public Shared Sub InitVScroll(zGph As ZedGraph.ZedGraphControl, vScrollMin As Single, vScrollMax As Single)
        zGph.IsShowVScrollBar = True
        zGph.ScrollMinY = vScrollMin
        zGph.ScrollMaxY = vScrollMax
        zGph.IsAutoScrollRange = False
    End Sub

    ''' <summary>
    ''' This is an instance member, unlike the rest of the class, so it needs a ZGphUtils object to
    ''' call it.
    ''' </summary>
    Public Sub SetScrollGrace(zGph As ZedGraph.ZedGraphControl, Optional grace As Single = 0.1)
        zGph.ScrollGrace = grace
    End Sub

    ''' <summary>
    ''' Sets horizontal zoom and pan on their own; the vertical ones are untouched.
    ''' </summary>
    Public Shared Sub SetHZoomPan(zGph As ZedGraph.ZedGraphControl, hZoom As Boolean, hPan As Boolean)
        zGph.IsEnableHPan = hPan
        zGph.IsEnableHZoom = hZoom
    End Sub

    Public Shared Sub SetVZoomPan(zGph As ZedGraph.ZedGraphControl, vZoom As Boolean, vPan As Boolean)
        zGph.IsEnableVPan = vPan
        zGph.IsEnableVZoom = vZoom
    End Sub

    ''' <summary>
    ''' Sets both limits on whatever axis is passed in and refreshes. Auto-scaling is not switched
    ''' off here, so an axis still in auto mode can have these values replaced by the AxisChange
    ''' inside Refresh.
    ''' </summary>
    Public Shared Sub SetMinMax(zGph As ZedGraph.ZedGraphControl, axis As ZedGraph.Axis, minVal As Double, maxVal As Double)
        axis.Scale.Min = minVal
        axis.Scale.Max = maxVal
        Refresh(zGph)
    End Sub

    ''' <summary>
    ''' The Double overload refreshes the graph; the Single overload further down sets the same
    ''' values without refreshing, and which one runs depends on the argument types.
    ''' </summary>
    Public Shared Sub SetXMinMax(zGph As ZedGraph.ZedGraphControl, minVal As Double, maxVal As Double)
        With zGph
            .GraphPane.XAxis.Scale.Min = minVal
            .GraphPane.XAxis.Scale.Max = maxVal
        End With

        Refresh(zGph)
    End Sub

    ''' <summary>
    ''' Same as SetXMinMax for the primary Y axis, including the refresh.
    ''' </summary>
    Public Shared Sub SetYMinMax(zGph As ZedGraph.ZedGraphControl, minVal As Double, maxVal As Double)
        With zGph
            .GraphPane.YAxis.Scale.Min = minVal
            .GraphPane.YAxis.Scale.Max = maxVal
        End With

        Refresh(zGph)
    End Sub

    ''' <summary>
    ''' Same for the secondary Y axis.
    ''' </summary>
    Public Shared Sub SetY2MinMax(zGph As ZedGraph.ZedGraphControl, minVal As Double, maxVal As Double)
        With zGph
            .GraphPane.Y2Axis.Scale.Min = minVal
            .GraphPane.Y2Axis.Scale.Max = maxVal
        End With

        Refresh(zGph)
    End Sub

    ''' <summary>
    ''' Treats any value within 1e-11 of zero as zero; GetScaleFactor uses it to avoid dividing by a
    ''' near-zero spread.
    ''' </summary>
    Public Shared Function IsZero(val As Double) As Boolean
        Return Math.Abs(val) < 0.00000000001
    End Function

    ''' <summary>
    ''' AxisChange runs first so the scales and layout are recomputed before the repaint that
    ''' Invalidate requests; reversing the two would paint the old scale.
    ''' </summary>
    Public Shared Sub Refresh(zGph As ZedGraph.ZedGraphControl)
        With zGph
            .GraphPane.AxisChange()
            .Invalidate()
        End With
    End Sub

    ''' <summary>
    ''' Sets the text only; the change shows at the next repaint.
    ''' </summary>
    Public Shared Sub SetTitle(zGph As ZedGraph.ZedGraphControl, title As String)
        zGph.GraphPane.Title.Text = title
    End Sub

    ''' <summary>
    ''' Both bounds are inclusive, so a value exactly on the visible minimum or maximum counts as in
    ''' view; the same holds for the Y2 and X forms below.
    ''' </summary>
    Public Shared Function IsYValueInView(zGph As ZedGraph.ZedGraphControl, Y As Single) As Boolean
        Return (Y >= zGph.GraphPane.YAxis.Scale.Min And Y <= zGph.GraphPane.YAxis.Scale.Max)
    End Function

    Public Shared Function IsY2ValueInView(zGph As ZedGraph.ZedGraphControl, Y As Single) As Boolean
        Return (Y >= zGph.GraphPane.Y2Axis.Scale.Min And Y <= zGph.GraphPane.Y2Axis.Scale.Max)
    End Function

    Public Shared Function IsXValueInView(zGph As ZedGraph.ZedGraphControl, X As Single) As Boolean
        Return (X >= zGph.GraphPane.XAxis.Scale.Min And X <= zGph.GraphPane.XAxis.Scale.Max)
    End Function

    ''' <summary>
    ''' Sets both auto flags together, so an axis is left either fully automatic or fully manual.
    ''' </summary>
    Public Shared Sub SetAutoMinMax(axis As ZedGraph.Axis, bOn As Boolean)
        axis.Scale.MinAuto = bOn
        axis.Scale.MaxAuto = bOn
    End Sub

    ''' <summary>
    ''' These auto flags take effect at the next AxisChange, which Refresh performs.
    ''' </summary>
    Public Shared Sub SetAutoXMinMax(zGph As ZedGraph.ZedGraphControl, bOn As Boolean)
        With zGph
            .GraphPane.XAxis.Scale.MinAuto = bOn
            .GraphPane.XAxis.Scale.MaxAuto = bOn
        End With
    End Sub


    Public Shared Sub SetAutoYMinMax(zGph As ZedGraph.ZedGraphControl, bOn As Boolean)
        With zGph
            .GraphPane.YAxis.Scale.MinAuto = bOn
            .GraphPane.YAxis.Scale.MaxAuto = bOn
        End With
    End Sub

    Public Shared Sub SetAutoY2MinMax(zGph As ZedGraph.ZedGraphControl, bOn As Boolean)
        With zGph
            .GraphPane.Y2Axis.Scale.MinAuto = bOn
            .GraphPane.Y2Axis.Scale.MaxAuto = bOn
        End With
    End Sub

    ''' <summary>
    ''' Called with Single arguments, this overload sets the X range without a refresh, unlike the
    ''' Double one.
    ''' </summary>
    Public Shared Sub SetXMinMax(zGph As ZedGraph.ZedGraphControl, min As Single, max As Single)
        With zGph
            .GraphPane.XAxis.Scale.Min = min
            .GraphPane.XAxis.Scale.Max = max
        End With
    End Sub

    ''' <summary>
    ''' No refresh; AutoSizeYAxis passes Single values and so binds to this overload.
    ''' </summary>
    Public Shared Sub SetYMinMax(zGph As ZedGraph.ZedGraphControl, min As Single, max As Single)
        With zGph
            .GraphPane.YAxis.Scale.Min = min
            .GraphPane.YAxis.Scale.Max = max
        End With
    End Sub

    ''' <summary>
    ''' Removes every curve, cursors included, and only invalidates, so the axis scales are not
    ''' recomputed.
    ''' </summary>
    Public Shared Sub ClearAll(zGph As ZedGraph.ZedGraphControl)
        With zGph
            .GraphPane.CurveList.Clear()
            .Invalidate()
        End With
    End Sub

    ''' <summary>
    ''' Removes the curves named by GetCurveNames; with excludeCursors True the cursor curves stay,
    ''' and curves without a Tag are never listed, so they stay too.
    ''' </summary>
    Public Shared Sub Clear(zGph As ZedGraph.ZedGraphControl, excludeCursors As Boolean, Optional resetXAxis As Boolean = True)
        Dim curveNames As List(Of String)

        ' The names are gathered into a list before anything is removed, so the pane's curve list
        ' is not changed while it is being read.
        curveNames = GetCurveNames(zGph, excludeCursors)

        For Each cn As String In curveNames
            RemoveCurve(zGph, cn)
        Next

        If resetXAxis = True Then
            Dim rng As Double

            ' The current width is kept while the window moves to start at zero: 50 to 150 becomes
            ' 0 to 100.
            rng = zGph.GraphPane.XAxis.Scale.Max - zGph.GraphPane.XAxis.Scale.Min
            SetXMinMax(zGph, 0, rng)
        End If
    End Sub


    ''' <summary>
    ''' Returns 0 both for an unknown name and for an empty curve.
    ''' </summary>
    Public Shared Function GetPointCount(zGph As ZedGraph.ZedGraphControl, name As String) As Integer
        Dim cv As ZedGraph.CurveItem

        cv = FindCurve(zGph, name)
        If cv Is Nothing Then
            Return 0
        Else
            Return cv.Points.Count
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the curve is missing or has no points; otherwise a new point copied
    ''' from the last pair.
    ''' </summary>
    Public Shared Function GetLastPoint(zGph As ZedGraph.ZedGraphControl, name As String) As ZGphPoint
        Dim cv As ZedGraph.CurveItem

        cv = FindCurve(zGph, name)
        If cv Is Nothing Then Return Nothing
        If cv.Points.Count = 0 Then Return Nothing

        Return New ZGphPoint(cv.Points(cv.Points.Count - 1).X, cv.Points(cv.Points.Count - 1).Y)
    End Function

    ''' <summary>
    ''' Returns 0 for a missing or empty curve, which a caller cannot tell apart from a first Y
    ''' value of 0; GetCurveXStart below behaves the same.
    ''' </summary>
    Public Shared Function GetCurveYStart(zGph As ZedGraph.ZedGraphControl, name As String) As Single
        Dim cv As ZedGraph.CurveItem
        Dim val As Single


        cv = FindCurve(zGph, name)
        If cv Is Nothing Then Return 0
        If cv.Points.Count = 0 Then Return 0

        val = CSng(cv(0).Y)

        Return val
    End Function

    Public Shared Function GetCurveXStart(zGph As ZedGraph.ZedGraphControl, name As String) As Single
        Dim cv As ZedGraph.CurveItem
        Dim val As Single

        cv = FindCurve(zGph, name)
        If cv Is Nothing Then Return 0
        If cv.Points.Count = 0 Then Return 0

        val = CSng(cv(0).X)

        Return val
    End Function


    ''' <summary>
    ''' Curves without a Tag are left out, so the result can be shorter than the curve list it came
    ''' from.
    ''' </summary>
    Public Shared Function GetCurveNames(zGph As ZedGraph.ZedGraphControl, Optional excludeCursors As Boolean = True) As List(Of String)
        Dim curveNames As New List(Of String)
        Dim curves As List(Of ZedGraph.CurveItem)

        curves = GetCurveList(zGph, excludeCursors)

        For Each cv As ZedGraph.CurveItem In curves
            If cv.Tag IsNot Nothing Then
                curveNames.Add(CStr(cv.Tag))
            End If
        Next

        Return curveNames
    End Function

    ''' <summary>
    ''' Always returns a new list, never Nothing; excludeCursors picks between the two private
    ''' builders below.
    ''' </summary>
    Public Shared Function GetCurveList(zGph As ZedGraph.ZedGraphControl, Optional excludeCursors As Boolean = True) As List(Of ZedGraph.CurveItem)
        If excludeCursors = True Then
            Return GetCurveListWOCursors(zGph)
        Else
            Return GetCurveListWCursors(zGph)
        End If
    End Function

    ''' <summary>
    ''' Sets the primary Y range from the Y values near the end of each non-cursor curve, padded by
    ''' 10% of each limit's magnitude. The curves are handled in turn and each one overwrites the
    ''' range, so the last curve in the list sets the final range. MinMaxZero is only ever set to
    ''' True here, never reset.
    ''' </summary>
    Public Shared Sub AutoSizeYAxis(zGph As ZedGraph.ZedGraphControl, PointsFromEnd As Integer, Optional ByRef MinMaxZero As Boolean = False)
        Dim ci As ZedGraph.CurveItem
        Dim min As Single
        Dim max As Single
        Dim offset As Single
        Dim nPoints As Integer


        ' The default curve list skips cursors, so the vertical cursor lines do not take part in
        ' the sizing.
        For Each ci In GetCurveList(zGph)
            If ci IsNot Nothing Then
                nPoints = PointsFromEnd
                If PointsFromEnd = 0 Then
                    nPoints = ci.Points.Count
                ElseIf ci.Points.Count - PointsFromEnd < 0 Then
                    nPoints = ci.Points.Count
                End If
                ' PointsFromEnd of 0, or more than a curve holds, means all of that curve's points
                ' are scanned.
                Line.GetYMinMax(ci, nPoints, min, max, offset)
                ' The padding uses magnitudes so both limits move outward whatever their sign.
                ' Example: min 2 and max 10 become 1.8 and 11; min -5 becomes -5.5.
                min = min - CSng(Math.Abs(min) * 0.1)
                max = max + CSng(Math.Abs(max) * 0.1)
                ' Only a padded range of almost zero width is replaced. A flat curve at 0 gives 0
                ' and 0, which becomes -1 to 1 with MinMaxZero set, while a flat curve at 5
                ' becomes 4.5 to 5.5 and is kept.
                If Math.Abs(max - min) < 0.0000000000001 Then
                    min = -1F
                    max = 1F
                    MinMaxZero = True
                End If
                ' The Single arguments select the overload that does not refresh, so the new range
                ' shows only after the next Refresh.
                SetYMinMax(zGph, min, max)
            End If
        Next ci
    End Sub

    ''' <summary>
    ''' Copies every curve on the pane, cursors included, into a new list; FormatGraph and
    ''' Line.Refresh use it to snapshot the curve list before rebuilding it.
    ''' </summary>
    Private Shared Function GetCurveListWCursors(zGph As ZedGraph.ZedGraphControl) As List(Of ZedGraph.CurveItem)
        Dim curves As New List(Of ZedGraph.CurveItem)

        With zGph
            For idx As Integer = 0 To .GraphPane.CurveList.Count - 1
                curves.Add(.GraphPane.CurveList(idx))
            Next

        End With

        Return curves
    End Function

    ''' <summary>
    ''' Copies the pane's curves but leaves out any curve taken to be a cursor: exactly two points
    ''' whose X values are the same once formatted with "{0:00}".
    ''' </summary>
    Private Shared Function GetCurveListWOCursors(zGph As ZedGraph.ZedGraphControl) As List(Of ZedGraph.CurveItem)
        Dim curves As New List(Of ZedGraph.CurveItem)
        With zGph
            For idx As Integer = 0 To .GraphPane.CurveList.Count - 1
                Dim ci As ZedGraph.CurveItem
                ci = DirectCast(.GraphPane.CurveList(idx), ZedGraph.CurveItem)
                ' Formatting rounds each X to a whole number, so 12.3 and 12.4 both give "12" and
                ' the curve is skipped, while 12.4 and 12.6 give "12" and "13" and it is kept.
                If ci.Points.Count = 2 Then
                    If String.Format("{0:00}", ci.Points(0).X) = String.Format("{0:00}", ci.Points(1).X) Then
                        Continue For 'skip this one
                    End If
                End If
                curves.Add(DirectCast(.GraphPane.CurveList(idx), ZedGraph.CurveItem))
            Next

        End With

        Return curves
    End Function

    ''' <summary>
    ''' Fills the pane with clr and applies the style delegate, without the color inversion that the
    ''' next overload adds.
    ''' </summary>
    Public Shared Sub FormatGraph(zGph As ZedGraph.ZedGraphControl, clr As Color, styleDelegate As GetStyleDelegate)
        FormatGraph(zGph, New ZedGraph.Fill(clr), styleDelegate, False)
    End Sub

    ''' <summary>
    ''' Fills the pane with clr and then recolors axes, grid, border and text with InvertColor(clr),
    ''' so a black fill gets white axes and labels.
    ''' </summary>
    Public Shared Sub FormatGraph(zGph As ZedGraph.ZedGraphControl, clr As Color)
        Dim fill As New ZedGraph.Fill(clr)
        FormatGraph(zGph, fill, Nothing, False)
        InvertGraphColors(zGph, clr)
    End Sub

    ''' <summary>
    ''' Sets the axis lines, scale labels, chart border and grid colors of the X and Y axes to the
    ''' inverse of clr. Titles are recolored only when they have text and the legend only when it is
    ''' visible; of the Y2 axis only the title is changed.
    ''' </summary>
    Public Shared Sub InvertGraphColors(zGph As ZedGraph.ZedGraphControl, clr As Color)
        Dim gphPane As ZedGraph.GraphPane
        Dim fs As ZedGraph.FontSpec

        With zGph
            gphPane = .GraphPane

            'Invert axis label
            gphPane.XAxis.Color = InvertColor(clr)
            gphPane.YAxis.Color = InvertColor(clr)

            'Invert axis font colors
            gphPane.XAxis.Scale.FontSpec.FontColor = InvertColor(clr)
            gphPane.YAxis.Scale.FontSpec.FontColor = InvertColor(clr)

            'Invert chart border
            gphPane.Chart.Border.Color = InvertColor(clr)

            'Invert grid line colors
            gphPane.XAxis.MajorGrid.Color = InvertColor(clr)
            gphPane.XAxis.MinorGrid.Color = InvertColor(clr)
            gphPane.XAxis.MinorTic.Color = InvertColor(clr)
            gphPane.YAxis.MajorGrid.Color = InvertColor(clr)
            gphPane.YAxis.MinorGrid.Color = InvertColor(clr)

            'Invert label colors
            If gphPane.Title.Text <> String.Empty Then
                ' The new FontSpec is built from the current one, so font face, size and style
                ' carry over and only the color changes.
                fs = New ZedGraph.FontSpec(gphPane.Title.FontSpec)
                fs.FontColor = InvertColor(clr)
                gphPane.Title.FontSpec = fs
            End If

            If gphPane.XAxis.Title.Text <> String.Empty Then
                fs = New ZedGraph.FontSpec(gphPane.XAxis.Title.FontSpec)
                fs.FontColor = InvertColor(clr)
                gphPane.XAxis.Title.FontSpec = fs
            End If

            If gphPane.YAxis.Title.Text <> String.Empty Then
                fs = New ZedGraph.FontSpec(gphPane.YAxis.Title.FontSpec)
                fs.FontColor = InvertColor(clr)
                gphPane.YAxis.Title.FontSpec = fs
            End If

            If gphPane.Y2Axis.Title.Text <> String.Empty Then
                fs = New ZedGraph.FontSpec(gphPane.Y2Axis.Title.FontSpec)
                fs.FontColor = InvertColor(clr)
                gphPane.Y2Axis.Title.FontSpec = fs
            End If

            If gphPane.Legend.IsVisible Then
                fs = New ZedGraph.FontSpec(gphPane.Legend.FontSpec)
                fs.FontColor = InvertColor(clr)
                gphPane.Legend.FontSpec = fs
            End If

            ' Repaints so the new colors show at once.
            Refresh(zGph)

        End With

    End Sub

    ''' <summary>
    ''' Rebuilds the pane with a new fill: a copy of the current pane gets the fill, the chart
    ''' background setting and the optional style, is installed on the control, and then gets the
    ''' curves captured at the start. The legend background takes the same fill as the pane.
    ''' </summary>
    Public Shared Sub FormatGraph(zGph As ZedGraph.ZedGraphControl, fill As ZedGraph.Fill, styleDelegate As GetStyleDelegate, Optional ChartBackgroundIsVisible As Boolean = False)
        Dim newPane As ZedGraph.GraphPane
        Dim curves As List(Of ZedGraph.CurveItem)

        Try

            ' The curves are captured before the copy so the same curve objects can be put back on
            ' whatever pane ends up installed.
            curves = GetCurveListWCursors(zGph)

            newPane = New ZedGraph.GraphPane(zGph.GraphPane)
            newPane.Fill = fill

            ' False by default, so the chart area stays unfilled and the pane fill shows through
            ' it.
            newPane.Chart.Fill.IsVisible = ChartBackgroundIsVisible

            If styleDelegate IsNot Nothing Then
                ' The delegate may return a different pane; that one is used from here on.
                newPane = styleDelegate.Invoke(newPane)
            End If

            'Setting pane legend fill to match the pane fill (which matches the FORM BACKGROUND FILL)
            newPane.Legend.Fill = fill

            ' Measured on the graph's own window (ZedGraph makes it in its constructor): making the parent's
            ' here, before its form shows, left a hidden tab page under Mono without its graphs' windows. Any
            ' failure in this method is swallowed and leaves the old pane in place if it happens before the
            ' assignment below.
            Using g As System.Drawing.Graphics = zGph.CreateGraphics()
                newPane.AxisChange(g)
            End Using

            ' Once the new pane is installed, a later failure in this method leaves it in place
            ' with its curve list partly rebuilt.
            zGph.GraphPane = newPane

            zGph.Invalidate()
            ' Refresh repaints right away, while Invalidate above only requests a repaint.
            zGph.Refresh()

            'restore curves
            ClearAll(zGph)
            ' The list was emptied just above, so each captured curve appears once, in its
            ' original order.
            For Each curve As ZedGraph.CurveItem In curves
                zGph.GraphPane.CurveList.Add(curve)
            Next
            Refresh(zGph)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The test is inclusive at both ends: for val 128 and delta 10, every value from 118 to 138
    ''' passes.
    ''' </summary>
    Private Shared Function InDeltaRange(valTest As Integer, val As Integer, delta As Integer) As Boolean
        Return (valTest <= (val + delta) And valTest >= (val - delta))
    End Function

    ''' <summary>
    ''' Inverts each RGB channel as 255 minus its value and returns an opaque color, with black in
    ''' place of results near mid grey. Example: white gives black and (200, 50, 0) gives (55, 205,
    ''' 255).
    ''' </summary>
    Public Shared Function InvertColor(clr As Color) As Color
        Dim red As Byte, blu As Byte, grn As Byte
        Dim newRed As Byte, newGrn As Byte, newBlu As Byte

        red = clr.R : grn = clr.G : blu = clr.B

        'black if clr is the same as the
        newRed = CType(Color.White.R - red, Byte)
        newGrn = CType(Color.White.G - grn, Byte)
        newBlu = CType(Color.White.B - blu, Byte)

        ' When every inverted channel lands in 118 to 138, the inverse would be almost the same
        ' grey as the input and unreadable on it; (128, 128, 128) inverts to (127, 127, 127), so
        ' black is returned.
        If InDeltaRange(newRed, 128, 10) And InDeltaRange(newGrn, 128, 10) And InDeltaRange(newBlu, 128, 10) Then
            'use computed black because calculated black causes problems for the legend when displaying the z-order
            ' Parent.VB.ZOrderEnum.ZOrder_First.  Legend will show up white.
            'Since black colors do not change, use a black font.
            Return Color.Black
        End If

        'calculate the color invert
        Return Color.FromArgb(newRed, newGrn, newBlu)
    End Function

    ' this may need to be replaced by a GetXInfo function that returns an object
    ' otherwise there are too many passed parameters
    'Find the first match based on x.
    ' if no match returns -1 as the matchType.
    '
    ' if we are finding x=1 in an array that contains x0=0, x1=1 and x2=2:
    ' xprev and xnext will be 1  (same value)
    ' prevPos and nextPos will be 1  (same value/point)
    ' matchType will be 0 (match)
    '
    ' when x is not a match: ex. x=1.5
    ' xPrev and xNext are x values 1 and 2 respectively
    ' prevPos and nextPos are 1 and 2 respectively
    ' matchType is set to 1 (no match)
    ' 
    '
    'x values can be altered to find matches within a user-supplied tolerance
    Public Shared Sub FindXInfo(pts As List(Of ZGphPoint), x As Single,
                                ByRef xPrev As Single, ByRef xNext As Single,
                                ByRef prevPos As Integer, ByRef nextPos As Integer,
                                ByRef matchType As Integer,
                                Optional matchTolerance As Single = 0.000000001)

        ' A single linear pass that assumes pts is sorted by ascending X. At each index an exact
        ' match within tolerance wins first; otherwise, past index 0, a bracket with the previous
        ' point is tested. An empty list or an x outside the first and last X falls through to
        ' matchType -1.
        For i As Integer = 0 To pts.Count - 1
            If IsMatch(x, pts(i).X, matchTolerance) Then
                'match
                xPrev = pts(i).X
                xNext = pts(i).X
                prevPos = i
                nextPos = i
                matchType = 0
                Return
            ElseIf i <> 0 Then
                ' Both comparisons are strict, so an x equal to a point's X that fails the
                ' tolerance test is not bracketed by that point.
                If x > pts(i - 1).X And x < pts(i).X Then
                    'no match, but found x in between values
                    xPrev = pts(i - 1).X
                    xNext = pts(i).X
                    prevPos = i - 1
                    nextPos = i
                    matchType = 1
                    Return
                End If
            End If
        Next i

        'not found
        xPrev = 0
        ' Zero positions here do not point at a found point; callers must check matchType before
        ' using them.
        xNext = 0
        prevPos = 0
        nextPos = 0
        matchType = -1
    End Sub


    ''' <summary>
    ''' The interval is open, so a tolerance of 0 or below never matches. Example: with tolerance
    ''' 0.01, 1.005 matches 1 and 1.01 does not.
    ''' </summary>
    Public Shared Function IsMatch(val As Single, valCompare As Single, tolerance As Single) As Boolean
        Return (val > (valCompare - tolerance)) AndAlso (val < (valCompare + tolerance))
    End Function

    ''' <summary>
    ''' Linear interpolation between pts(nX1) and pts(nX2), written back through y. The indexes are
    ''' usually the prevPos and nextPos from FindXInfo, and X may lie outside the segment, which
    ''' extrapolates.
    ''' </summary>
    Public Shared Sub InterpolateY(pts As List(Of ZGphPoint), X As Single, nX1 As Integer, nX2 As Integer, ByRef y As Single)
        Dim y1 As Single, y2 As Single
        Dim x1 As Single, x2 As Single

        'get values: x1, x2, y1, y2
        y1 = pts(nX1).Y : y2 = pts(nX2).Y : x1 = pts(nX1).X : x2 = pts(nX2).X

        ' Equal X values would divide by zero, so y2 is used as is; after an exact FindXInfo match
        ' both indexes point at the same point.
        If ((x2 - x1) = 0) Then
            y = y2
        Else
            ' Example: points (1, 10) and (3, 30) with X = 2 give 10 + 1 * 20 / 2 = 20.
            y = y1 + ((X - x1) * (y2 - y1) / (x2 - x1))
        End If
    End Sub


    'given a left-to-right ratio "ratio" of the total "width" (of the grid)
    'return the respective x value.
    Public Shared Function GetXBasedOnRectRatio(zGph As ZedGraph.ZedGraphControl, ratio As Single, ByRef x As Single) As Boolean
        ' Converts a fraction of the chart width into an X value: 0 is the left edge of the chart
        ' rectangle and 1 the right. Returns False and leaves x unchanged when the computed pixel
        ' falls in no chart rectangle.
        Dim frt, fp As PointF, gphPane As ZedGraph.GraphPane, xx As Double, yy As Double
        Dim hd As Single, wd As Single


        'figure out the px value that is a ratio of the total width
        wd = CSng(zGph.GraphPane.Chart.Rect.Width)
        ' Example: a chart 400 pixels wide and a ratio of 0.25 put the pixel 100 pixels right of
        ' the chart's left edge.
        hd = CSng(ratio * wd)

        ' The pixel's height is the chart bottom minus the pane's bottom margin, so the point
        ' stays above the bottom edge of the chart rectangle.
        fp = New PointF(zGph.GraphPane.Chart.Rect.Left + hd, zGph.GraphPane.Chart.Rect.Bottom - zGph.GraphPane.Margin.Bottom)
        ' FindChartRect returns the pane whose chart rectangle contains the point, and
        ' ReverseTransform then maps that pixel back to axis values.
        gphPane = zGph.MasterPane.FindChartRect(fp)
        If gphPane IsNot Nothing Then
            gphPane.ReverseTransform(fp, xx, yy)

            x = CSng(xx)

            Return True
        End If

        Return False

    End Function

    'given a coordinate value X, find the % it is to the right.
    Public Shared Function GetXRectRatio(zGph As ZedGraph.ZedGraphControl, x As Single) As Single

        ' Inverse of GetXBasedOnRectRatio: the pixel distance from the axis minimum to x divided
        ' by the chart width. Values outside the visible range give results below 0 or above 1,
        ' and a zero width gives an infinite or NaN result from the Single division.
        Dim wd As Single = zGph.GraphPane.Chart.Rect.Width
        Dim frt As PointF
        Dim fp As PointF

        'get start point (of X-axis)
        frt = zGph.GraphPane.GeneralTransform((zGph.GraphPane.XAxis.Scale.Min), 0, ZedGraph.CoordType.AxisXYScale)
        ' Both points are transformed with Y = 0 since only their horizontal pixel positions are
        ' compared. Example: the minimum at pixel 50, x at pixel 150 and a width of 400 give 0.25.
        fp = zGph.GraphPane.GeneralTransform((x), 0, ZedGraph.CoordType.AxisXYScale)

        'get pcnt to from total width
        Return (CSng(fp.X - frt.X) / wd)
    End Function

    '"snap" value to closest point returned (x value).  If outside x values, point to the point outside x value.
    'points can be a subset of the points being displayed.  It is highly recommended for the caller to pass in the list of
    'points MINUS those points "above" the current x location (so it has consists of past points only)
    'the points should be sorted (ascending)
    'closest = 0, next = 1, prev = -1
    Public Shared Function GetXSnapPoint(pts As List(Of ZGphPoint), x As Single, Optional snapType As Integer = 0) As Single
        ' pts must hold at least one point and be sorted ascending; the out-of-range cases below
        ' index into it directly.
        Dim posPrev As Integer, posNext As Integer, matchType As Integer
        Dim xPrev As Single, xNext As Single
        Dim posClosest As Integer = -1

        ' The very small tolerance makes only nearly exact X values count as a match.
        FindXInfo(pts, x, xPrev, xNext, posPrev, posNext, matchType, 0.000000001)

        If matchType > 0 Then
            Select Case snapType
                Case 0 'CLOSEST
                    ' With neighbors at 1 and 2 the middle is 1.5: x = 1.4 snaps to 1 and x = 1.6
                    ' to 2. An x exactly on the middle fails the less-than test and snaps to the
                    ' next point.
                    Dim xMiddle As Single = xPrev + ((xNext - xPrev) / 2)
                    posClosest = CInt(IIf(x < xMiddle, posPrev, posNext))
                    Return pts(posClosest).X

                Case 1 'NEXT
                    Return pts(posNext).X

                Case -1 'PREV
                    Return pts(posPrev).X
            End Select

            ' A snapType other than 0, 1 or -1 returns x unchanged.
            Return x
        End If

        'match or out of range: point to the next point, or to the last one when x is past them all
        If matchType < 0 AndAlso x > pts(pts.Count - 1).X Then Return pts(pts.Count - 1).X
        ' After an exact match posNext is the matched index; for an x before the first point
        ' FindXInfo sets posNext to 0, so the first X is returned.
        Return pts(posNext).X
    End Function

    ''' <summary>
    ''' Opens the axis scale dialog for axis 0 (X), 1 (Y) or 2 (Y2) and applies the result; any
    ''' other axisType leaves ax Nothing and the property access below throws. Cancelling the dialog
    ''' changes nothing.
    ''' </summary>
    Public Shared Sub SetGraphScale(zGph As ZedGraph.ZedGraphControl, axisType As Integer, Optional options As Integer = 0)
        'this is where it gets to be a mess
        'open a new form, and initialize and pass in the starting values
        'process return values

        Dim ax As ZedGraph.Axis = Nothing
        Dim minStart As Single
        Dim maxStart As Single

        Dim scaleForm As ZGphAxisScale

        Select Case axisType
            Case 0
                ax = zGph.GraphPane.XAxis
            Case 1
                ax = zGph.GraphPane.YAxis
            Case 2
                ax = zGph.GraphPane.Y2Axis
        End Select

        ' The dialog starts from the axis's current limits, turned into text with the current
        ' culture by ToString.
        minStart = CSng(ax.Scale.Min)
        maxStart = CSng(ax.Scale.Max)

        scaleForm = New ZGphAxisScale
        scaleForm.Init(GetGraphScaleMode(ax), minStart.ToString(), maxStart.ToString())

        If scaleForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If scaleForm.ScalingOptionResult = ZGphAxisScale.ScalingOption.Automatic Then
                ' For Automatic, AutoSizeYAxis then resizes the primary Y axis whichever axis was
                ' chosen, using every point of each non-cursor curve.
                SetAutoMinMax(ax, True)

                'Parameters with zero and false are to fit them into the method. They do not represent anything and
                'the next call after calling this method, sets them to false.
                AutoSizeYAxis(zGph, 0, False)

                If options = 1 Then 'for Sparkchart game only. If uncheck and recheck, the game did not refresh to 
                    'the correct chart format. So means "Default" button is not the same as "Automatic".
                    Refresh(zGph)
                    SetAutoMinMax(ax, False)
                    Refresh(zGph)
                Else
                    Return
                End If
            Else
                ' For manual input, auto-scaling is switched off before the values are set so the
                ' AxisChange inside SetMinMax keeps them.
                SetAutoMinMax(ax, False)
                SetMinMax(zGph, ax, CDbl(scaleForm.MinResult), CDbl(scaleForm.MaxResult))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Automatic only when both limits are automatic; an axis with just one automatic limit reports
    ''' Manual.
    ''' </summary>
    Public Shared Function GetGraphScaleMode(axis As ZedGraph.Axis) As ZGphAxisScale.ScalingOption
        If axis.Scale.MinAuto And axis.Scale.MaxAuto Then
            Return ZGphAxisScale.ScalingOption.Automatic
        End If

        Return ZGphAxisScale.ScalingOption.Manual
    End Function

    ''' <summary>
    ''' Passes the control's current pane to the overload below.
    ''' </summary>
    Public Shared Sub SetGraphFontSize(zGph As ZedGraph.ZedGraphControl, size As Integer)
        SetGraphFontSize(zGph.GraphPane, size)
    End Sub

    ''' <summary>
    ''' Gives the pane title, both axis titles and both axis scale labels the same point size; the
    ''' legend and Y2 axis fonts keep theirs.
    ''' </summary>
    Public Shared Sub SetGraphFontSize(gphPane As ZedGraph.GraphPane, size As Integer)
        'using ZGraph recommends scaleFontSize to be false  IsFontsScaled = False
        gphPane.IsFontsScaled = False

        With gphPane
            .YAxis.Scale.FontSpec.Size = size
            .XAxis.Scale.FontSpec.Size = size
            .XAxis.Title.FontSpec.Size = size
            .YAxis.Title.FontSpec.Size = size
            .Title.FontSpec.Size = size
        End With
    End Sub

    ''' <summary>
    ''' With auto on, Refresh has AxisChange compute a range that fits the data; turning auto off
    ''' and refreshing again keeps that range as fixed limits, so later points do not rescale the
    ''' axes.
    ''' </summary>
    Public Shared Sub SetScaleToDefault(zGph As ZedGraph.ZedGraphControl)
        SetAutoXMinMax(zGph, True)
        SetAutoYMinMax(zGph, True)

        Refresh(zGph)

        SetAutoXMinMax(zGph, False)
        SetAutoYMinMax(zGph, False)

        Refresh(zGph)
    End Sub

    ''' <summary>
    ''' Copies X and Y only; point labels are not carried over.
    ''' </summary>
    Public Shared Function ToPointPairList(pts As List(Of ZGphPoint)) As ZedGraph.PointPairList
        Dim zpl As New ZedGraph.PointPairList
        For Each pt As ZGphPoint In pts
            zpl.Add(pt.X, pt.Y)
        Next
        Return zpl
    End Function

    ''' <summary>
    ''' Per-curve operations, each addressing a curve by its Tag name through FindCurve in the outer
    ''' class. Inside this class the bare name Refresh means Line.Refresh, so calls meant for the
    ''' outer method are written as ZGphUtils.Refresh.
    ''' </summary>
    Public Class Line

        ''' <summary>
        ''' Overwrites the X and Y of each existing point in place, and only when the counts match.
        ''' An unknown name makes the count check throw, and the empty Catch turns that into a
        ''' silent no-op.
        ''' </summary>
        Public Shared Sub UpdatePoints(zGph As ZedGraph.ZedGraphControl, pts As List(Of ZGphPoint), name As String)
            Dim ln As ZedGraph.CurveItem
            Try
                ln = FindCurve(zGph, name)

                If ln.Points.Count <> pts.Count Then
                    Return
                End If

                For idx As Integer = 0 To pts.Count - 1
                    ln.Points(idx).Y = pts(idx).Y
                    ln.Points(idx).X = pts(idx).X
                Next

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Uses black and no symbol when the curve has to be created.
        ''' </summary>
        Public Shared Sub AddPoints(zGph As ZedGraph.ZedGraphControl, pts As List(Of ZGphPoint), name As String, Optional winsize As Integer = 0)
            Call AddPoints(zGph, pts, name, Drawing.Color.Black, ZedGraph.SymbolType.None, winsize)
        End Sub

        '       <param name="winsize">use a RollingPointPairList with this buffer size</param>
        Public Shared Sub AddPoints(zGph As ZedGraph.ZedGraphControl, pts As List(Of ZGphPoint), name As String, clr As Color, symbol As ZedGraph.SymbolType, Optional winsize As Integer = 0)
            ' Appends pts to the named curve, creating it through DefaultCurve first if it does
            ' not exist; color, symbol and winsize apply only at creation and are ignored for an
            ' existing curve.
            Dim ln As ZedGraph.CurveItem

            Try
                ln = FindCurve(zGph, name)
                If ln Is Nothing Then
                    ' If creation fails the points are dropped and nothing is logged, since
                    ' DefaultCurve handles its own exception.
                    If DefaultCurve(zGph, name, clr, symbol, winsize) = False Then
                        Return
                    End If
                    ' DefaultCurve returns only success, so the new curve is fetched again by
                    ' name.
                    ln = FindCurve(zGph, name)
                End If

                If ln Is Nothing Then Return

                For idx As Integer = 0 To pts.Count - 1
                    ln.AddPoint(pts(idx).X, pts(idx).Y)
                Next

            Catch ex As Exception
                log.Error(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Removes the first size points, or every point when the curve holds fewer.
        ''' </summary>
        Public Shared Sub TrimPointsBeginning(zGph As ZedGraph.ZedGraphControl, name As String, size As Integer)
            Dim ln As ZedGraph.CurveItem   'LineItem
            Dim min As Integer

            ln = FindCurve(zGph, name)
            If ln Is Nothing Then Return

            ' Example: 10 points and size 3 give min(2, 9) = 2, so indexes 0 to 2 run and three
            ' points go; 2 points and size 5 give 1, removing both. A size of 0 gives -1 and
            ' removes nothing.
            min = Math.Min(size - 1, ln.Points.Count - 1)

            For idx = 0 To min
                ln.RemovePoint(0)
            Next
        End Sub

        ''' <summary>
        ''' Shifts every X left by the first point's X rounded to a whole number, so the curve
        ''' starts at or near 0. The curve must hold at least one point, since the first one is read
        ''' without a check.
        ''' </summary>
        Public Shared Sub NormalizePointsToZero(zGph As ZedGraph.ZedGraphControl, name As String)
            Dim ln As ZedGraph.CurveItem   'LineItem
            Dim min As Single

            ln = FindCurve(zGph, name)
            If ln Is Nothing Then Return

            ' CInt rounds to the nearest integer, with halves going to the even neighbor: first X
            ' values of 100.4 and 101.4 become 0.4 and 1.4.
            min = CInt(ln.Points(0).X)

            For idx As Integer = 0 To ln.Points.Count - 1
                ln.Points(idx).X -= min
            Next
        End Sub

        ''' <summary>
        ''' Adds an empty line curve with the given color and symbol and tags it with name; with
        ''' winsize above 0 its points go into a RollingPointPairList of that size instead of a
        ''' growing list. Returns False on any exception, adding nothing.
        ''' </summary>
        Public Shared Function DefaultCurve(zGph As ZedGraph.ZedGraphControl, name As String, clr As Color, symbol As ZedGraph.SymbolType, Optional winsize As Integer = 0) As Boolean
            Dim li As ZedGraph.LineItem = Nothing

            Try
                'create a new one
                If winsize > 0 Then
                    Dim rollingPoints = New ZedGraph.RollingPointPairList(winsize, True)
                    li = zGph.GraphPane.AddCurve(String.Empty, rollingPoints, clr)
                Else
                    Dim pairPoints As New ZedGraph.PointPairList
                    li = zGph.GraphPane.AddCurve(String.Empty, pairPoints, clr)
                End If

                ' The Tag, not the empty legend label, is what FindCurve matches later.
                li.Tag = name
                li.Symbol.Type = symbol

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' The same name ImportPoints clears and ExportPoints takes as its default.
        ''' </summary>
        Public Shared Function GetDefaultCurveName() As String
            Return "curve"
        End Function

        ''' <summary>
        ''' Replaces the named curve with a new line built from pts, with no symbol and with label
        ''' as the legend text. Returns the new curve, or Nothing on an exception.
        ''' </summary>
        Public Shared Function Show(zGph As ZedGraph.ZedGraphControl, pts As List(Of ZGphPoint), linecolor As Color, name As String, Optional label As String = "") As ZedGraph.CurveItem
            Dim lineItem As ZedGraph.LineItem
            Dim ptPairs As ZedGraph.PointPairList
            Try
                'cleanup
                With zGph
                    ' Only one curve with this name is removed before the new one is added.
                    RemoveCurve(zGph, name)
                    ptPairs = New ZedGraph.PointPairList
                    For idx As Integer = 0 To pts.Count - 1
                        ' Each point's Label is carried into the pair.
                        ptPairs.Add(pts(idx).X, pts(idx).Y, pts(idx).Label)
                    Next
                    lineItem = .GraphPane.AddCurve(label, ptPairs, linecolor)
                    lineItem.Tag = name
                    lineItem.Symbol.Type = ZedGraph.SymbolType.None
                    Return lineItem
                End With

            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' The name must resolve to an existing LineItem, since the result is used without a check.
        ''' The symbol is filled with the line's own color and sized to match its bold state.
        ''' </summary>
        Public Shared Sub SetSymbol(zGph As ZedGraph.ZedGraphControl, name As String, symbol As ZedGraph.SymbolType)
            Dim line As ZedGraph.LineItem

            line = CType(FindCurve(zGph, name), ZedGraph.LineItem)
            line.Symbol.Type = symbol
            line.Symbol.Fill = New ZedGraph.Fill(line.Color)

            If IsBold(line) Then
                line.Symbol.Size = BoldSymbolSize
            Else
                line.Symbol.Size = NormalSymbolSize
            End If
        End Sub

        ''' <summary>
        ''' Width is rounded to an integer before the comparison, so a width of 3.2 still counts as
        ''' bold.
        ''' </summary>
        Public Shared Function IsBold(li As ZedGraph.LineItem) As Boolean
            Return CInt(li.Line.Width) = BoldLineWidth
        End Function

        ''' <summary>
        ''' The named curve must be a LineItem; the cast and the work are done by SetType.
        ''' </summary>
        Public Shared Sub SetLineType(zGph As ZedGraph.ZedGraphControl, name As String, lineType As LineType)
            Dim line As ZedGraph.LineItem

            line = CType(FindCurve(zGph, name), ZedGraph.LineItem)
            SetType(zGph, line, lineType)

        End Sub


        ''' <summary>
        ''' Every call first resets the line to visible, non-stepped and unsmoothed, so switching
        ''' from one type to another never leaves an earlier setting in place.
        ''' </summary>
        Public Shared Sub SetType(zGph As ZedGraph.ZedGraphControl, curveItem As ZedGraph.CurveItem, lineType As LineType)
            CType(curveItem, ZedGraph.LineItem).Line.IsVisible = True
            CType(curveItem, ZedGraph.LineItem).Line.StepType = ZedGraph.StepType.NonStep
            CType(curveItem, ZedGraph.LineItem).Line.IsSmooth = False

            Select Case lineType
                Case LineType.None
                    CType(curveItem, ZedGraph.LineItem).Line.IsVisible = False
                    Return

                Case LineType.StepR
                    CType(curveItem, ZedGraph.LineItem).Line.StepType = ZedGraph.StepType.RearwardStep
                    Return

                Case LineType.StepF
                    CType(curveItem, ZedGraph.LineItem).Line.StepType = ZedGraph.StepType.ForwardStep
                    Return

                Case LineType.Smooth
                    CType(curveItem, ZedGraph.LineItem).Line.IsSmooth = True
                    ' Smooth lines use a fixed tension of 0.5.
                    CType(curveItem, ZedGraph.LineItem).Line.SmoothTension = CType(0.5, Single)
                    Return

                Case LineType.Normal
                    Return
            End Select

        End Sub

        'used by CS
        'for use when u want 2 lines to be the same scale
        Public Shared Function GetScaleFactor(zGph As ZedGraph.ZedGraphControl, name As String, yScaleOffset As Integer) As Double
            ' Returns yScaleOffset divided by the curve's largest Y distance from its first point,
            ' so multiplying those distances by the factor makes the largest one equal
            ' yScaleOffset. A missing or empty curve returns Nothing, which as a Double is 0; a
            ' flat curve keeps the factor 1.
            Dim ln As ZedGraph.CurveItem 'LineItem
            Dim num As Double
            Dim minVal As Double
            Dim maxVal As Double
            Dim offset As Double
            Dim scaleMax As Double

            ln = FindCurve(zGph, name)
            If ln Is Nothing OrElse ln.Points.Count = 0 Then
                Return Nothing
            End If

            'get num offset number
            num = 1

            'get min and max for line
            minVal = 0
            maxVal = 0
            offset = 0
            ' GetYMinMaxD returns the first Y as offset along with the minimum and maximum over
            ' the whole curve.
            GetYMinMaxD(ln, minVal, maxVal, offset)

            'get scale # based on value farthest from offset
            scaleMax = CType(IIf((maxVal - offset > offset - minVal), (maxVal - offset), (offset - minVal)), Double)

            'get number we want to scale to.  1 x yOffset equals a change of 1 y-axis scale.
            If IsZero(scaleMax) = False Then
                ' Example: first Y 10, minimum 4 and maximum 13 give distances 3 and 6, so
                ' scaleMax is 6, and a yScaleOffset of 3 gives 0.5.
                num = yScaleOffset / (scaleMax)
            End If

            Return num

        End Function

        ''' <summary>
        ''' Uses -1 for both yOffset and yScaleOffset.
        ''' </summary>
        Public Shared Function MoveAndScaleVertical(zGph As ZedGraph.ZedGraphControl, name As String, ByRef scaleFactor As Double) As List(Of ZGphPoint)
            Return MoveAndScaleVertical(zGph, name, -1, -1, scaleFactor)
        End Function

        'scale based the point farthest from the offset (which is the first point value)
        '   can use the return value as the scale factor for another line
        Public Shared Function MoveAndScaleVertical(zGph As ZedGraph.ZedGraphControl, name As String, yOffset As Single, yScaleOffset As Integer, ByRef scaleFactor As Double) As List(Of ZGphPoint)
            ' Rewrites the curve's Y values in place so its first point sits at yOffset and every
            ' other point keeps its distance from the first, multiplied by scaleFactor. Returns a
            ' copy of the moved points, or Nothing for a missing or empty curve; the graph is not
            ' refreshed.
            Dim ln As ZedGraph.CurveItem 'LineItem

            ln = FindCurve(zGph, name)
            If ln Is Nothing OrElse ln.Points.Count = 0 Then
                Return Nothing
            End If

            ' A factor of zero is computed here and handed back ByRef, so it can be passed in for
            ' a second curve to scale both curves alike.
            If scaleFactor = 0 Then
                scaleFactor = GetScaleFactor(zGph, name, yScaleOffset)
            End If

            ' The first Y is saved before the loop because the loop overwrites it at index 0.
            Dim offsetY As Single = CType(ln.Points(0).Y, Single)
            Dim i As Integer

            'loop through list and update 
            For i = 0 To ln.Points.Count - 1
                If i = 0 Then
                    ln.Points(i).Y = yOffset
                Else
                    Dim val As Double
                    ' Continuing the GetScaleFactor example with factor 0.5 and yOffset 100: a Y
                    ' of 13 becomes 101.5 and a Y of 4 becomes 97.
                    val = (ln.Points(i).Y - offsetY) * scaleFactor
                    ln.Points(i).Y = val + yOffset
                End If
            Next

            Dim pts As New List(Of ZGphPoint)
            For j As Integer = 0 To ln.Points.Count - 1
                pts.Add(New ZGphPoint(CSng(ln.Points(j).X), CSng(ln.Points(j).Y)))
            Next j

            Return pts
        End Function

        ''' <summary>
        ''' Covers only non-cursor curves, and each must be a LineItem for the typed For Each.
        ''' </summary>
        Public Shared Sub HideAllSymbols(zGph As ZedGraph.ZedGraphControl)
            Dim curveItems As List(Of ZedGraph.CurveItem)
            curveItems = GetCurveList(zGph)
            For Each ci As ZedGraph.LineItem In curveItems
                ci.Symbol.Type = ZedGraph.SymbolType.None
            Next ci
        End Sub

        ''' <summary>
        ''' Empties the curve list and adds the same curve objects back in their order before a
        ''' normal refresh, unlike ZGphUtils.Refresh, which only rescales and repaints.
        ''' </summary>
        Public Shared Sub Refresh(zGph As ZedGraph.ZedGraphControl)
            Dim curves As List(Of ZedGraph.CurveItem)

            curves = GetCurveListWCursors(zGph)

            'restore curves
            ClearAll(zGph)
            For Each curve As ZedGraph.CurveItem In curves
                zGph.GraphPane.CurveList.Add(curve)
            Next

            ZGphUtils.Refresh(zGph)
        End Sub

        ''' <summary>
        ''' Widens the named line; its symbol is enlarged only when one is shown. Unknown names are
        ''' ignored.
        ''' </summary>
        Public Shared Sub Bold(zGph As ZedGraph.ZedGraphControl, name As String)
            Dim ln As ZedGraph.CurveItem  '(LineItem)

            ln = FindCurve(zGph, name)
            If ln IsNot Nothing Then
                With CType(ln, ZedGraph.LineItem)
                    .Line.Width = BoldLineWidth
                    If .Symbol.Type <> ZedGraph.SymbolType.None Then
                        .Symbol.Size = BoldSymbolSize
                    End If
                End With
            End If

        End Sub

        ''' <summary>
        ''' The reverse of Bold, using the normal width and symbol size.
        ''' </summary>
        Public Shared Sub UnBold(zGph As ZedGraph.ZedGraphControl, name As String)
            Dim ln As ZedGraph.CurveItem  '(LineItem)

            ln = FindCurve(zGph, name)
            If ln IsNot Nothing Then
                With CType(ln, ZedGraph.LineItem)
                    .Line.Width = NormalLineWidth
                    If .Symbol.Type <> ZedGraph.SymbolType.None Then
                        .Symbol.Size = NormalSymbolSize
                    End If
                End With
            End If

        End Sub


        ''' <summary>
        ''' Resets every tagged curve, cursors included, to normal width; untagged curves are
        ''' skipped.
        ''' </summary>
        Public Shared Sub UnBoldAllLines(zGph As ZedGraph.ZedGraphControl)
            Dim ln As ZedGraph.LineItem

            With zGph
                For idx As Integer = 0 To .GraphPane.CurveList.Count - 1
                    ' Every curve on the pane must be a LineItem, or this cast throws.
                    ln = CType(.GraphPane.CurveList(idx), ZedGraph.LineItem)
                    If ln.Tag IsNot Nothing Then
                        With ln
                            .Line.Width = NormalLineWidth
                            If .Symbol.Type <> ZedGraph.SymbolType.None Then
                                .Symbol.Size = NormalSymbolSize
                            End If
                        End With
                    End If
                Next

            End With

        End Sub

        ''' <summary>
        ''' Scans the whole curve, since a PointsFromEnd of 0 means all points.
        ''' </summary>
        Public Shared Sub GetYMinMax(ci As ZedGraph.CurveItem, ByRef min As Single, ByRef max As Single, ByRef offset As Single)
            GetYMinMax(ci, 0, min, max, offset)
        End Sub

        '       find the min and max for the curve item based on the number of points from the end
        Public Shared Sub GetYMinMax(ci As ZedGraph.CurveItem, PointsFromEnd As Integer, ByRef min As Single, ByRef max As Single, ByRef offset As Single)
            ' Returns the minimum and maximum Y over the last PointsFromEnd points; offset is set
            ' to the first Y only when the scan starts at index 0. On an empty curve the loop
            ' never runs and all three ByRef values keep what the caller passed in.
            Dim i As Integer            'index
            Dim nStart As Integer
            Dim bFound As Boolean

            ' A count smaller than PointsFromEnd would give a negative start, so it is clamped to
            ' 0 and the whole curve is scanned.
            nStart = ci.Points.Count - PointsFromEnd
            bFound = False

            'process parameters
            If nStart < 0 Then nStart = 0
            If PointsFromEnd = 0 Then nStart = 0

            Try
                'find the min and max for the line K based on the number of points from the end
                For i = nStart To ci.Points.Count - 1 Step 1
                    ' Example: Y values 5, 3, 8, 1 with PointsFromEnd 2 start at index 2 and scan
                    ' 8 and 1, giving min 1 and max 8 with offset untouched; with PointsFromEnd 0
                    ' offset becomes 5.
                    If i = 0 Then
                        offset = CSng(ci.Points(i).Y)
                        min = CSng(ci.Points(i).Y)
                        max = min
                        bFound = True
                    ElseIf bFound = False Then
                        ' Seeds min and max from the first scanned point when the scan does not
                        ' start at index 0.
                        min = CSng(ci.Points(i).Y)
                        max = CSng(ci.Points(i).Y)
                        bFound = True
                    ElseIf CSng(ci.Points(i).Y) < min Then
                        min = CSng(ci.Points(i).Y)
                    ElseIf CSng(ci.Points(i).Y) > max Then
                        max = CSng(ci.Points(i).Y)
                    End If
                Next

            Catch ex As Exception
                ' Any failure during the scan reports a range of 0 to 0.
                min = 0 : max = 0

            End Try

        End Sub

        ''' <summary>
        ''' Double form of GetYMinMax over the whole curve, with offset always the first Y; on an
        ''' empty curve the ByRef values are left as passed.
        ''' </summary>
        Public Shared Sub GetYMinMaxD(ci As ZedGraph.CurveItem, ByRef min As Double, ByRef max As Double, ByRef offset As Double)
            For i As Integer = 0 To ci.Points.Count - 1 Step 1
                If i = 0 Then
                    offset = CDbl(ci.Points(i).Y)
                    min = CDbl(ci.Points(i).Y)
                    max = min
                ElseIf CDbl(ci.Points(i).Y) < min Then
                    min = CDbl(ci.Points(i).Y)
                ElseIf CDbl(ci.Points(i).Y) > max Then
                    max = CDbl(ci.Points(i).Y)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Replaces only the Y values, and only when the counts match; X values stay as they are.
        ''' </summary>
        Public Shared Sub UpdatePointYValues(zGph As ZedGraph.ZedGraphControl, name As String, pts As List(Of ZGphPoint))

            Dim i As Integer
            Dim ln As ZedGraph.CurveItem ' LineItem
            Dim ptPairs As ZedGraph.PointPairList

            ln = FindCurve(zGph, name)
            ' A missing curve or a count mismatch returns without changing anything.
            If ln Is Nothing OrElse ln.Points.Count <> pts.Count Then Return

            ptPairs = New ZedGraph.PointPairList

            'update y-values
            For i = 0 To ln.Points.Count - 1
                ln.Points(i).Y = pts(i).Y
            Next


        End Sub

        ''' <summary>
        ''' Writes pts' Y values onto the named curve by index, with no count check: pts must be at
        ''' least as long as the curve, and extra entries are ignored. X values are not changed.
        ''' </summary>
        Public Shared Sub UpdatePointValues(zGph As ZedGraph.ZedGraphControl, name As String, pts As List(Of ZGphPoint))
            Dim i As Integer
            Dim ln As ZedGraph.CurveItem ' LineItem
            Dim ptPairs As ZedGraph.PointPairList

            ln = FindCurve(zGph, name)
            If ln Is Nothing Then Return

            ptPairs = New ZedGraph.PointPairList

            'update y-values
            For i = 0 To ln.Points.Count - 1
                ln.Points(i).Y = pts(i).Y

            Next

        End Sub

        ''' <summary>
        ''' Adds a text object per point showing its X and Y rounded to whole numbers, for example
        ''' "13,3" for (12.6, 3.2), placed one X unit to the right of the point. Earlier labels are
        ''' not removed, so a second call adds a second set, and the curve must exist.
        ''' </summary>
        Public Shared Sub SetLabels(zGph As ZedGraph.ZedGraphControl, name As String)
            Dim ln As ZedGraph.LineItem

            ln = CType(FindCurve(zGph, name), ZedGraph.LineItem)

            'for each point...
            For i As Integer = 0 To ln.Points.Count - 1
                Dim pt As ZedGraph.PointPair
                Dim txt As ZedGraph.TextObj
                pt = ln.Points(i)

                txt = New ZedGraph.TextObj(CStr(CInt(pt.X)) & "," & CStr(CInt(pt.Y)), pt.X + 1, pt.Y + 0, ZedGraph.CoordType.AxisXYScale, ZedGraph.AlignH.Left, ZedGraph.AlignV.Center)
                txt.ZOrder = ZedGraph.ZOrder.A_InFront
                txt.FontSpec.Border.IsVisible = False
                txt.FontSpec.Fill.IsVisible = False
                ' The labels live in the pane's GraphObjList rather than on the curve, so removing
                ' the curve leaves them on the chart.
                zGph.GraphPane.GraphObjList.Add(DirectCast(txt, ZedGraph.GraphObj))
            Next i
        End Sub

        ''' <summary>
        ''' Only major grid lines are switched; minor grids keep their setting.
        ''' </summary>
        Public Shared Sub ShowGridLines(zGph As ZedGraph.ZedGraphControl, visible As Boolean)
            zGph.GraphPane.XAxis.MajorGrid.IsVisible = visible
            zGph.GraphPane.YAxis.MajorGrid.IsVisible = visible
            ZGphUtils.Refresh(zGph)
        End Sub

        ''' <summary>
        ''' Showing puts a circle on every curve on the pane, cursors included, through SetSymbol by
        ''' tag, while hiding goes through HideAllSymbols, which covers only non-cursor curves.
        ''' </summary>
        Public Shared Sub ShowSymbols(zGph As ZedGraph.ZedGraphControl, visible As Boolean)

            If visible Then
                For Each ci As ZedGraph.CurveItem In zGph.GraphPane.CurveList
                    ' Each curve needs a string Tag, and SetSymbol then finds it by that tag.
                    SetSymbol(zGph, CType(ci.Tag, String), ZedGraph.SymbolType.Circle)
                Next
            Else
                HideAllSymbols(zGph)
            End If

            ZGphUtils.Refresh(zGph)

        End Sub

        ''' <summary>
        ''' Unknown names are ignored; no refresh is done.
        ''' </summary>
        Public Shared Sub SetColor(zGph As ZedGraph.ZedGraphControl, name As String, clr As Color)
            Dim ln As ZedGraph.CurveItem

            ln = FindCurve(zGph, name)
            If ln IsNot Nothing Then
                ln.Color = clr
            End If

        End Sub


        ''' <summary>
        ''' Returns points on a circle of radius r around (xc, yc), about increment segments apart,
        ''' followed by a copy of the starting point so a line through them closes.
        ''' </summary>
        Public Shared Function CreateCircle(xc As Double, yc As Double, r As Double, increment As Integer) As ZedGraph.PointPairList
            Dim ptlst As New ZedGraph.PointPairList

            Dim fStep As Double
            fStep = 2 * Math.PI / increment

            ' The angle advances by 2π / increment in floating point, so whether an angle of
            ' exactly 2π is produced depends on rounding; the closing point is added afterwards in
            ' either case.
            For idx As Double = 0 To 2 * Math.PI Step fStep
                ptlst.Add(New ZedGraph.PointPair(Math.Cos(idx) * r + xc, Math.Sin(idx) * r + yc))
            Next

            ptlst.Add(New ZedGraph.PointPair(Math.Cos(0.0) * r + xc, Math.Sin(0.0) * r + yc))

            Return ptlst
        End Function

        ''' <summary>
        ''' SetType maps each value to a ZedGraph line setting: None hides the line, Smooth turns on
        ''' smoothing, StepR and StepF select rearward and forward steps, and Normal keeps a plain
        ''' line.
        ''' </summary>
        Public Enum LineType As Integer
            None = 0
            Normal = 1
            Smooth = 2
            StepR = 3
            StepF = 4
        End Enum

        ''' <summary>
        ''' Has the same signature as DefaultCurve, so that method fits this delegate.
        ''' </summary>
        Public Delegate Function DelegateCreateCurve(zGph As ZedGraph.ZedGraphControl, name As String, clr As Color, symbol As ZedGraph.SymbolType, winsize As Integer) As Boolean

    End Class

    ''' <summary>
    ''' Reads cursor positions, taking a cursor's X from the first point of its curve.
    ''' </summary>
    Public Class Cursor

        ''' <summary>
        ''' Returns the cursor's X, or -1 when that X lies outside the visible X range; a missing or
        ''' empty cursor returns Nothing, which as a Double is 0.
        ''' </summary>
        Public Shared Function GetCursorCenterX(zGph As ZedGraph.ZedGraphControl, cursorName As String) As Double
            Dim cursor As ZedGraph.CurveItem
            Dim x As Double
            Dim min As Double
            Dim max As Double
            Dim bound As Double
            Dim sc As ZedGraph.Scale

            cursor = FindCurve(zGph, cursorName)
            If cursor Is Nothing OrElse cursor.Points.Count = 0 Then Return Nothing

            x = cursor.Points(0).X

            'scale
            sc = zGph.GraphPane.XAxis.Scale

            ' The bounds are inclusive, so a cursor exactly on the axis edge still counts as
            ' visible.
            If (x < sc.Min Or x > sc.Max) Then
                'out of scale range
                min = -1 : max = -1

                Return -1
            Else
                min = CType(sc.Min, Single)
                max = CType(sc.Max, Single)
                bound = CSng(max - min)
            End If

            sc = Nothing

            Return x

        End Function

        ''' <summary>
        ''' Returns the cursor's X whether or not it is in view; a missing or empty cursor returns
        ''' 0.
        ''' </summary>
        Public Shared Function GetCursorX(zGph As ZedGraph.ZedGraphControl, cursorName As String) As Double
            Dim cursor As ZedGraph.CurveItem

            cursor = FindCurve(zGph, cursorName)
            If cursor Is Nothing OrElse cursor.Points.Count = 0 Then Return Nothing

            Return cursor.Points(0).X

        End Function


    End Class

    ''' <summary>
    ''' Helpers for context menus: items added here carry the tag "menu_" plus their numeric id, and
    ''' the lookups match on that tag; the ZedGraph-specific members match the tags ZedGraph gives
    ''' its built-in menu items.
    ''' </summary>
    Public Class Menu

        ''' <summary>
        ''' Returns Nothing when no leaf item has the tag for id.
        ''' </summary>
        Public Shared Function GetToolStripMenuItem(id As Integer, menuStrip As System.Windows.Forms.ContextMenuStrip) As ToolStripMenuItem
            Dim foundItem As ToolStripMenuItem = Nothing

            FindSubMenu(menuStrip.Items, id, foundItem)

            Return foundItem
        End Function


        ''' <summary>
        ''' Depth-first search that sets foundItem and returns True at the first leaf whose Tag is
        ''' "menu_" plus id; items that have a drop-down are searched into but never matched
        ''' themselves.
        ''' </summary>
        Public Shared Function FindSubMenu(tsi As ToolStripItemCollection, id As Integer, ByRef foundItem As ToolStripMenuItem) As Boolean
            ' A foundItem passed in already set ends the search at once, so the caller must start
            ' with Nothing.
            If foundItem IsNot Nothing Then
                Return True
            End If

            For Each o As Object In tsi
                ' Separators and other non-menu entries are skipped.
                If TypeOf o Is System.Windows.Forms.ToolStripMenuItem Then
                    Dim tsMenuItem As System.Windows.Forms.ToolStripMenuItem = DirectCast(o, System.Windows.Forms.ToolStripMenuItem)
                    If tsMenuItem.DropDownItems.Count = 0 Then
                        If tsMenuItem.Tag Is Nothing Then
                            Continue For
                        End If
                        If String.Format("menu_{0}", id) <> CType(tsMenuItem.Tag, String) Then
                            Continue For 'bypass it
                        End If

                        foundItem = tsMenuItem
                        Return True
                    Else
                        ' A hit anywhere below stops the search at this level too, so the first
                        ' match in menu order wins.
                        If FindSubMenu(tsMenuItem.DropDownItems, id, foundItem) = True Then
                            Return True
                        End If
                    End If
                End If
            Next

            Return False

        End Function

        Public Shared Sub CheckToolStripMenuItem(menuStrip As System.Windows.Forms.ContextMenuStrip, id As Integer, check As Boolean)
            Dim tsMenuItem As ToolStripMenuItem

            tsMenuItem = GetToolStripMenuItem(id, menuStrip)
            If tsMenuItem IsNot Nothing Then
                tsMenuItem.Checked = check
            End If

        End Sub

        ''' <summary>
        ''' Takes the item out of the top-level Items collection; the lookup itself also searches
        ''' submenus.
        ''' </summary>
        Public Shared Sub RemoveToolStripMenuItem(menuStrip As System.Windows.Forms.ContextMenuStrip, id As Integer)
            Dim tsMenuItem As ToolStripMenuItem

            tsMenuItem = GetToolStripMenuItem(id, menuStrip)
            If tsMenuItem IsNot Nothing Then
                menuStrip.Items.Remove(tsMenuItem)
            End If

        End Sub


        ''' <summary>
        ''' Removes the first top-level item whose Tag equals tagTitle.
        ''' </summary>
        Public Shared Sub RemoveZedGraphMenu(menuStrip As System.Windows.Forms.ContextMenuStrip, tagTitle As String)
            For Each obj As Object In menuStrip.Items
                Dim tsMenuItem As System.Windows.Forms.ToolStripMenuItem = TryCast(obj, System.Windows.Forms.ToolStripMenuItem)
                If tsMenuItem IsNot Nothing Then
                    If CStr(tsMenuItem.Tag) = tagTitle Then
                        menuStrip.Items.Remove(tsMenuItem)
                        ' Leaving the loop right after Remove avoids going on with an enumeration
                        ' of a collection that has just changed.
                        Exit For
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Takes a ToolStrip, so a ContextMenuStrip also works; only top-level items are searched
        ''' and only the first match is renamed.
        ''' </summary>
        Public Shared Sub UpdateZedGraphMenuTitle(menuStrip As System.Windows.Forms.ToolStrip, tagTitle As String, caption As String)
            For Each obj As Object In menuStrip.Items
                Dim tsMenuItem As System.Windows.Forms.ToolStripMenuItem = TryCast(obj, System.Windows.Forms.ToolStripMenuItem)
                If tsMenuItem IsNot Nothing Then
                    If CStr(tsMenuItem.Tag) = tagTitle Then
                        tsMenuItem.Text = caption
                        Exit For
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Fetches the caption for each built-in ZedGraph item through MLString.ml_string with a
        ''' numeric id and a fallback text, and writes it onto the item with the matching tag; items
        ''' not on the menu are skipped.
        ''' </summary>
        Public Shared Sub LocalizeZedGraphMenus(menuStrip As System.Windows.Forms.ToolStrip)
            Dim lang As String

            lang = MLString.ml_string(118, "Copy")
            UpdateZedGraphMenuTitle(menuStrip, "copy", lang)

            lang = MLString.ml_string(119, "Save As...")
            UpdateZedGraphMenuTitle(menuStrip, "save_as", lang)

            lang = MLString.ml_string(120, "Page Setup...")
            UpdateZedGraphMenuTitle(menuStrip, "page_setup", lang)

            lang = MLString.ml_string(121, "Print...")
            UpdateZedGraphMenuTitle(menuStrip, "print", lang)

            lang = MLString.ml_string(122, "Show Values")
            UpdateZedGraphMenuTitle(menuStrip, "show_val", lang)

            lang = MLString.ml_string(123, "UnZoom")
            UpdateZedGraphMenuTitle(menuStrip, "unzoom", lang)

            lang = MLString.ml_string(124, "Undo All")
            UpdateZedGraphMenuTitle(menuStrip, "undo_all", lang)

            lang = MLString.ml_string(125, "Set Default")
            UpdateZedGraphMenuTitle(menuStrip, "set_default", lang)

        End Sub

        ''' <summary>
        ''' Reaches the private click event list of each top-level menu item through reflection and
        ''' removes the handler stored under the Control class's private EventClick key. Reflection
        ''' failures are swallowed by the empty Catch.
        ''' </summary>
        Public Shared Sub RemoveContextMenu(menuStrip As System.Windows.Forms.ContextMenuStrip)
            If menuStrip Is Nothing Then
                Return
            End If

            Try
                'remove events
                For Each o As Object In menuStrip.Items
                    If TypeOf o Is System.Windows.Forms.ToolStripMenuItem Then
                        ' The field is static, so the object passed to GetValue plays no part in
                        ' the lookup.
                        Dim EventClickKey As Object = GetType(System.Windows.Forms.Control).GetField("EventClick", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Static).GetValue(o)
                        'Get the EventHandlerList for the Click event and remove all handlers.

                        Dim eventHandlerList As System.ComponentModel.EventHandlerList = DirectCast(o.[GetType]().GetProperty("Events", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).GetValue(o, Nothing), System.ComponentModel.EventHandlerList)
                        ' Removing the combined delegate stored under the key drops all handlers
                        ' attached there at once; an item with none stored is unaffected.
                        eventHandlerList.RemoveHandler(EventClickKey, eventHandlerList(EventClickKey))
                    End If
                Next

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Creates a top-level item whose Name and Tag are "menu_" plus contextMenuId (id 7 gives
        ''' "menu_7"), so GetToolStripMenuItem can find it later. The handler is attached only when
        ''' given.
        ''' </summary>
        Public Shared Function AddContextMenu(menuStrip As System.Windows.Forms.ContextMenuStrip, title As String, ByRef evnt As System.EventHandler, contextMenuId As Integer, Optional checked As Boolean = False) As ToolStripMenuItem
            Dim tsMenuItem As ToolStripMenuItem

            tsMenuItem = New ToolStripMenuItem()
            tsMenuItem.Name = String.Format("menu_{0}", contextMenuId)
            ' The Tag, not the Name, is what FindSubMenu compares.
            tsMenuItem.Tag = String.Format("menu_{0}", contextMenuId)
            tsMenuItem.Text = title
            If evnt IsNot Nothing Then AddHandler tsMenuItem.Click, evnt
            menuStrip.Items.Add(tsMenuItem)
            tsMenuItem.Checked = checked

            Return tsMenuItem
        End Function

        ''' <summary>
        ''' Same as above but adds the item to a submenu; FindSubMenu still finds it there, as it is
        ''' a leaf.
        ''' </summary>
        Public Shared Function AddContextMenu(toolsStrip As System.Windows.Forms.ToolStripMenuItem, title As String, ByRef evnt As System.EventHandler, contextMenuId As Integer, Optional checked As Boolean = False) As ToolStripMenuItem
            Dim tsMenuItem As ToolStripMenuItem

            tsMenuItem = New ToolStripMenuItem()
            tsMenuItem.Name = String.Format("menu_{0}", contextMenuId)
            tsMenuItem.Tag = String.Format("menu_{0}", contextMenuId)
            tsMenuItem.Text = title
            If evnt IsNot Nothing Then AddHandler tsMenuItem.Click, evnt
            toolsStrip.DropDownItems.Add(tsMenuItem)
            tsMenuItem.Checked = checked

            Return tsMenuItem
        End Function

        ''' <summary>
        ''' Separators are not ToolStripMenuItems, so the menu searches above skip them.
        ''' </summary>
        Public Shared Sub AddContextMenuSeparator(menuStrip As System.Windows.Forms.ContextMenuStrip)
            Dim tsSeparator As New System.Windows.Forms.ToolStripSeparator()

            menuStrip.Items.Add(tsSeparator)
        End Sub

        Public Shared Sub AddContextMenuSeparator(toolStrip As System.Windows.Forms.ToolStripMenuItem)
            Dim tsSeparator As New System.Windows.Forms.ToolStripSeparator()
            toolStrip.DropDownItems.Add(tsSeparator)
        End Sub

        ''' <summary>
        ''' Reduces ZedGraph's built-in menu to copy, save, page setup and print; "undo_all" stays
        ''' only while some zoom or pan is enabled on the control.
        ''' </summary>
        Public Shared Sub SetMenuToPrintCopyAndSave(menuStrip As System.Windows.Forms.ContextMenuStrip)
            'remove unwanted menus
            RemoveZedGraphMenu(menuStrip, "show_val")
            RemoveZedGraphMenu(menuStrip, "set_default")
            RemoveZedGraphMenu(menuStrip, "unzoom")
            ' The menu's SourceControl must be a ZedGraphControl here, or the cast throws.
            With CType(menuStrip.SourceControl, ZedGraph.ZedGraphControl)
                If .IsEnableHZoom Or .IsEnableHPan Or .IsEnableVZoom Or .IsEnableVPan Then
                    'do nothing
                Else
                    'no zooming
                    RemoveZedGraphMenu(menuStrip, "undo_all")
                End If
            End With

        End Sub


    End Class


End Class
