Imports ZedGraph

Partial Public NotInheritable Class CurveUtils

	''' <summary>
	''' Inserts a point after the grid's current row, half way to the next row (to the previous
	''' row when the current one is the last): the arithmetic mean of the two points, or with
	''' UseLogInsertPointRoutine the geometric mean, which is half way on log axes. Table and
	''' point list each get the point, so they stay the same length; RefreshGraph sorts them.
	''' Nothing is added once the table holds MaxNumPts points (when MaxNumPts is set) or when it
	''' holds no point to start from.
	''' </summary>
	Private Shared Sub AddPointHelper(ByVal curveInfo As CurveArgs, _
	 ByVal gridCurrentRowIndex As Integer, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate)

		With curveInfo
			Dim count As Integer = .Table.Rows.Count
			If count = 0 Then Return
			If .MaxNumPts > 0 AndAlso count >= .MaxNumPts Then Return

			Dim r1 As Integer = Math.Max(0, Math.Min(gridCurrentRowIndex, count - 1))
			Dim r2 As Integer = If(r1 < count - 1, r1 + 1, Math.Max(0, r1 - 1))
			Dim x1 As Double = CDbl(.Table.Rows(r1).Item(.XColName))
			Dim y1 As Double = CDbl(.Table.Rows(r1).Item(.YColName))
			Dim x2 As Double = CDbl(.Table.Rows(r2).Item(.XColName))
			Dim y2 As Double = CDbl(.Table.Rows(r2).Item(.YColName))

			Dim x, y As Double
			If .UseLogInsertPointRoutine AndAlso x1 > 0 AndAlso x2 > 0 AndAlso y1 > 0 AndAlso y2 > 0 Then
				x = Math.Sqrt(x1 * x2)
				y = Math.Sqrt(y1 * y2)
			Else
				x = (x1 + x2) / 2
				y = (y1 + y2) / 2
			End If

			Dim newRow As DataRow = .Table.NewRow()
			newRow.Item(.IndexColName) = 0
			newRow.Item(.XColName) = Format(x, .ValueFormat)
			newRow.Item(.YColName) = Format(y, .ValueFormat)
			.Table.Rows.InsertAt(newRow, Math.Max(r1, r2))

			.PointPairList.Add(x, y)
			Sort(.PointPairList)
			.DataDirty = True
		End With
		resizeDataGrid()
	End Sub

End Class
