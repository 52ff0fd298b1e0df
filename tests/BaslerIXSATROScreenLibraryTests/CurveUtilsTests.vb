Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ZedGraph

''' <summary>
''' Curve editing and curve transfer (CurveUtils): curve files, the tab-delimited clipboard text,
''' inserting points and the point order the curve screens keep.
''' </summary>
Public Class CurveUtilsTests

    Private ReadOnly _messages As New List(Of String)
    Private ReadOnly _errors As New List(Of Exception)

    ''' <summary>
    ''' Points (1, 10), (2, 20), (3, 30) in a table Pt. | X | Y, axes 0..5 by 0..100, 2 to 10 points.
    ''' </summary>
    Private Function NewCurve() As CurveUtils.CurveArgs
        Dim args As New CurveUtils.CurveArgs(Sub(msg, visible) If visible Then _messages.Add(msg),
                                             Sub(ex, trace) _errors.Add(ex),
                                             Sub(pane) Return, Sub() Return, Sub() Return, Sub() Return)
        With args
            .IndexColName = "Pt."
            .XColName = "X"
            .YColName = "Y"
            .Table.Columns.Add(.IndexColName)
            .Table.Columns.Add(.XColName)
            .Table.Columns.Add(.YColName)
            .ValueFormat = "0.0"
            .IsPositiveSlope = True
            .MinNumPts = 2
            .MaxNumPts = 10
            .AxisInfo = New CurveUtils.AxisArgs(5, 0, 100, 0, "Time", "Level")
            For i As Integer = 1 To 3
                .Table.Rows.Add(i.ToString(), i.ToString("0.0"), (10 * i).ToString("0.0"))
                .PointPairList.Add(i, 10 * i)
            Next
        End With
        Return args
    End Function

    Private Shared Function Rows(ByVal text As String) As String()
        Return text.Split(CChar(vbLf))
    End Function

    <Fact>
    Public Sub ACurveFileIsReadBackWithItsPointsAndSlope()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".crv")
        Try
            Dim args = NewCurve()
            args.IsPositiveSlope = True
            ' The file holds what CreateCurveFile stores: the points and the slope direction.
            Using fs As New FileStream(file, FileMode.Create)
                Dim written As New CurveUtils.CurveInfo(CurveUtils.ConvertPointPairListToArrayList(args.PointPairList), True, "Version 1")
                Call New BinaryFormatter().Serialize(fs, written)
            End Using

            Dim read As CurveUtils.CurveInfo = CurveUtils.ReadCurveFile(file, Sub(ex, trace) _errors.Add(ex))
            Assert.Empty(_errors)
            Assert.True(read.IsSlopePositive)
            Assert.Equal("Version 1", read.Version)
            Dim ppl As PointPairList = CurveUtils.ConvertArrayListToPointPairList(read.Points)
            Assert.True(CurveUtils.IsPointListEqual(args.PointPairList, ppl))
        Finally
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub AFileHoldingAnythingButACurveIsRefused()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".crv")
        Try
            Using fs As New FileStream(file, FileMode.Create)
                Call New BinaryFormatter().Serialize(fs, New Hashtable From {{"X", 1}})
            End Using
            Assert.Null(CurveUtils.ReadCurveFile(file, Sub(ex, trace) _errors.Add(ex)))
            Assert.IsType(Of System.Runtime.Serialization.SerializationException)(_errors.Single())

            Assert.Null(CurveUtils.ReadCurveFile(file & ".missing", Sub(ex, trace) _errors.Add(ex)))
            Assert.IsType(Of FileNotFoundException)(_errors(1))
        Finally
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub ClipboardTextIsWrittenAndPastedBackIntoTheTable()
        Dim args = NewCurve()
        Assert.Equal("1" & vbTab & "1.0" & vbTab & "10.0" & vbCrLf & "2" & vbTab & "2.0" & vbTab & "20.0" & vbCrLf & "3" & vbTab & "3.0" & vbTab & "30.0",
                     CurveUtils.CreateTabDelimitedDataString(args, vbCrLf))

        ' Four rows pasted as X, Y pairs (no index): a row is added; X 9 is clamped to the axis
        ' maximum 5 and the user is told.
        Dim pasted = "1.5" & vbTab & "15" & vbCr & vbLf & "2.5" & vbTab & "25" & vbCr & vbLf & "3.5" & vbTab & "35" & vbCr & vbLf & "9" & vbTab & "45"
        Assert.True(CurveUtils.ParseTabDelimitedDataStringHelper(Rows(pasted), 0, vbCr, args, Nothing, Sub() Return))
        Assert.Equal(4, args.Table.Rows.Count)
        Assert.Equal(4, args.PointPairList.Count)
        Assert.Equal("1.5", args.Table.Rows(0)("X"))
        Assert.Equal("15.0", args.Table.Rows(0)("Y"))
        Assert.Equal("5.0", args.Table.Rows(3)("X"))
        Assert.Contains("Points must be between 0 and 5 Time", _messages.Last())
        Assert.Empty(_errors)
    End Sub

    <Fact>
    Public Sub ABadPasteLeavesTheTableAsItWas()
        Dim args = NewCurve()
        Dim before = CurveUtils.CreateTabDelimitedDataString(args, vbCrLf)

        ' A word where a number belongs.
        Assert.False(CurveUtils.ParseTabDelimitedDataStringHelper(Rows("1" & vbTab & "1.5" & vbTab & "15" & vbLf & "2" & vbTab & "abc" & vbTab & "25" & vbLf & "3" & vbTab & "3" & vbTab & "30"), 0, vbCr, args, Nothing, Sub() Return))
        Assert.Contains("'abc' at index 2 is not a positive numeric value", String.Join("|", _messages))
        Assert.Equal(before, CurveUtils.CreateTabDelimitedDataString(args, vbCrLf))

        ' More rows than the curve may hold.
        Dim tooMany = String.Join(vbLf, Enumerable.Range(1, 11).Select(Function(i) i & vbTab & "1"))
        Assert.False(CurveUtils.ParseTabDelimitedDataStringHelper(Rows(tooMany), 0, vbCr, args, Nothing, Sub() Return))
        Assert.Contains("Cannot insert 11 row(s) of data.", _messages.Last())
        Assert.Equal(before, CurveUtils.CreateTabDelimitedDataString(args, vbCrLf))

        ' A single column.
        Assert.False(CurveUtils.ParseTabDelimitedRow(0, "7", args))
        Assert.Contains("Cannot insert 1 column(s) of data.", _messages.Last())
    End Sub

    <Fact>
    Public Sub PointsAreOrderedByXThenByYForEqualX()
        Dim ppl As New PointPairList()
        ppl.Add(2, 3)
        ppl.Add(1, 5)
        ppl.Add(1, 2)
        ppl.Add(0.5, 9)
        CurveUtils.Sort(ppl)
        Assert.Equal(New Double() {0.5, 1, 1, 2}, ppl.Select(Function(p) p.X).ToArray())
        Assert.Equal(New Double() {9, 2, 5, 3}, ppl.Select(Function(p) p.Y).ToArray())
    End Sub

    ''' <summary>
    ''' Adds a point after the first row of a fresh curve shown in a grid; returns the table's
    ''' points as "X,Y" texts.
    ''' </summary>
    Private Function AddPointAfterFirstRow(ByVal useLog As Boolean) As List(Of String)
        Dim args = NewCurve()
        args.UseLogInsertPointRoutine = useLog
        Using form As New Form(), grid As New Basler.IXSATRO.CustomControls.BaslerDataGrid()
            form.Controls.Add(grid)
            grid.BindingContext = form.BindingContext
            grid.DataSource = args.Table
            form.Show()
            grid.CurrentCell = grid.Rows(0).Cells(0)
            CurveUtils.AddPoint(args, grid, Sub() Return)
        End Using
        Assert.Empty(_errors)
        Assert.Equal(4, args.PointPairList.Count)
        Return args.Table.Rows.Cast(Of DataRow)().Select(Function(r) r("X").ToString() & "," & r("Y").ToString()).ToList()
    End Function

    <Fact>
    Public Sub AnAddedPointGoesHalfWayToTheNextPoint()
        ' Linear: half way between (1, 10) and (2, 20).
        Dim points = AddPointAfterFirstRow(False)
        Assert.Equal(4, points.Count)
        Assert.Contains("1.5,15.0", points)
        ' Log: the geometric mean, half way on log axes.
        points = AddPointAfterFirstRow(True)
        Assert.Contains(Math.Sqrt(2).ToString("0.0") & "," & Math.Sqrt(200).ToString("0.0"), points)
    End Sub

    <Fact>
    Public Sub AnEarlierPointMakesWayToTheLeftOfAndBelowTheEditedPoint()
        ' Point 1 at (2, 20) before the edited point 2 on a rising curve.
        Dim pt As PointPair = Nothing
        ' Point 2 moved to X 1.5: point 1 goes just left of it, not to its right.
        Assert.True(CurveUtils.AdjustPoint(1.5, 35, 2, New PointPair(2, 20), 1, True, 0.1, pt, False))
        Assert.Equal(1.4, pt.X, 6)
        Assert.Equal(20.0, pt.Y, 6)
        ' Point 2 moved to Y 20: point 1 goes just below it, not above.
        Assert.True(CurveUtils.AdjustPoint(2.5, 20, 2, New PointPair(2, 20), 1, True, 0.1, pt, False))
        Assert.Equal(2.0, pt.X, 6)
        Assert.Equal(19.9, pt.Y, 6)
    End Sub

End Class
