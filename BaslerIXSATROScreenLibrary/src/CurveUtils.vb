Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Drawing.Printing
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
Imports ZedGraph

''' <summary>
''' Contains utilities that are used for curve screens            
''' </summary>
''' <remarks></remarks>
Partial Public NotInheritable Class CurveUtils

#Region " Classes "

	''' <summary>
	''' Contains axis information for a curve.  
	''' </summary>
	''' <remarks></remarks>
	Public Class AxisArgs
		Implements ICloneable

		Public XAxisMax As Double = 0 'Used for the maximum x scale
		Public XAxisMin As Double = 0 'Used for the minimum x scale
		Public YAxisMax As Double = 0 'Used for the maximum y scale
		Public YAxisMin As Double = 0 'Used for the minimum y scale
		Public XAxisLbl As String 'Used for the x axis label
		Public YAxisLbl As String 'Used for the y axis label

		Public Sub New()
		End Sub

		Public Sub New(ByVal xAxisMax As Double, ByVal xAxisMin As Double, ByVal yAxisMax As Double, ByVal yAxisMin As Double, ByVal xAxisLbl As String, ByVal yAxisLbl As String)
			Me.XAxisMax = xAxisMax
			Me.XAxisMin = xAxisMin
			Me.YAxisMax = yAxisMax
			Me.YAxisMin = yAxisMin
			Me.XAxisLbl = xAxisLbl
			Me.YAxisLbl = yAxisLbl
		End Sub

		Public Function Clone() As Object Implements System.ICloneable.Clone
			' Every field is a value or a string, so the copy shares nothing that can change.
			Return New AxisArgs(XAxisMax, XAxisMin, YAxisMax, YAxisMin, XAxisLbl, YAxisLbl)
		End Function
	End Class

	''' <summary>
	''' Contains curve information for graph, graph pane, memory, database, grid, months, reset rates, etc   
	''' </summary>
	''' <remarks></remarks>
	Public Class CurveArgs

		Public MaxNumPts As Integer = 0 'Used for the maximum number of points that are on the graph and grid
		Public MinNumPts As Integer = 0 'Used for the minimum number of points that are on the graph and grid
		''' <summary>
		''' The paste and restore code expects column 0 to be the index and columns 1 and 2 to
		''' hold the values.
		''' </summary>
		Public Table As New DataTable 'Contains curve information
		Public PointPairList As New PointPairList 'Contains point information that is used for graphing
		Public OtherPointPairLists As New List(Of PointPairList) 'Contains point information that is used for graphing
		Public IsPositiveSlope As Boolean 'Variable for whether the slope is positive or negative
		Public AutoAdjust As Boolean 'Variable for whether the points are adjusted on the graph so that the line meets the requirement of the slope.  For example, if the user puts in a negative value while the slope is positive, then the negative value will be adjusted to meet the requirement of the positive slope
		Public UseLogInsertPointRoutine As Boolean 'Variable for which insert routine is used.  True will use the log insert routine, false will use the linear insert routine
		Public ChangeMsgLbl As ChangeMsgLblDelegate 'Used for the message label, which provides information to the user during graphing
		Public AxisInfo As New AxisArgs 'Contains the axis information
		Public ValueFormat As String 'Format that is needed for each point value
		''' <summary>
		''' ValueInc is also the minimum spacing kept between neighbouring points and from the
		''' axis edges.
		''' </summary>
		Public ValueInc As Double = 0 'Contains the value to increase X if the user specifies a negative value while points are going to the right, or a value to decrease X if the user specifies a value greater than the maximum possible value
		Public ExceptionHandler As ExceptionDelegate 'Used to trace unexpected errors
		Public ScaleAxis As ScaleAxisDelegate 'Contains the scale axis function
		Public GetPointsFromMemory As GetPointsFromMemoryDelegate 'Used to get the points from memory
		Public RefreshControls As RefreshControlsDelegate 'Used to refresh controls on the curve screen
		Public RefreshGraph As RefreshGraphDelegate 'Contains the refresh graph function
		Public GraphPane As New GraphPane 'The graph pane item of the graph
		Public SlopeDirection As String 'Contains the slope direction of the curve (decreasing, negative, etc)
		Public XColName As String 'Contains the X column name
		Public YColName As String 'Contains the Y column name
		Public IndexColName As String 'Contains the index column name
		Public ShowXValuesInDecreasingOrder As Boolean 'Show the X values in decreasing order
		Public IsDeleting As Boolean 'Flag that checks if we are currently deleting a point    
		Public SetMinZero As Boolean 'Flag that determines if the minimum axis values on the graph are zero
		''' <summary>
		''' When True, slope enforcement moves only X and never changes Y.
		''' </summary>
		Public AllowYValuesToIncreaseAndDecrease As Boolean = True 'holds the value of whether or not Y values can be altered
		Public LineColor As Color 'gets the line color of the graph
		Public DataDirty As Boolean  'Flag that is set if the user has modified the data grid, memory, or the database

		Public Sub New(ByVal changeMsgLbl As ChangeMsgLblDelegate, _
		 ByVal exceptionHandler As ExceptionDelegate, _
		 ByVal scaleAxis As ScaleAxisDelegate, _
		 ByVal getPointsFromMemory As GetPointsFromMemoryDelegate, _
		 ByVal refreshControls As RefreshControlsDelegate, _
		 ByVal refreshGraph As RefreshGraphDelegate, _
		 Optional ByVal allowYValuesToIncreaseAndDecrease As Boolean = True)

			Me.ChangeMsgLbl = changeMsgLbl
			Me.ExceptionHandler = exceptionHandler
			Me.ScaleAxis = scaleAxis
			Me.GetPointsFromMemory = getPointsFromMemory
			Me.RefreshControls = refreshControls
			Me.RefreshGraph = refreshGraph
			AllowYValuesToIncreaseAndDecrease = allowYValuesToIncreaseAndDecrease
		End Sub

		''' <summary>
		''' Reports whether the curve pointpairlist differs from the curve table.
		''' No values are compared, so this always returns False.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function CheckDataDirty() As Boolean
		End Function

		''' <summary>
		''' Checks to see if the x and y values lists are different
		''' then sets the DataDirty flag and saves the point.
		''' </summary>            
		''' <remarks></remarks>
		Public Sub SavePoint(ByVal index As Integer, ByVal x As Double, ByVal y As Double)

			' DataDirty is set only when a value actually changes. Saving identical values
			' leaves it as it was.
			If PointPairList(index).X <> x Then
				PointPairList(index).X = x
				DataDirty = True
			End If

			If PointPairList(index).Y <> y Then
				PointPairList(index).Y = y
				DataDirty = True
			End If

		End Sub

	End Class

	''' <summary>
	''' Used to print curve images
	''' </summary>
	''' <remarks></remarks>
	Public Class CurvePrintDocument
		Inherits PrintDocument

#Region " Properties "
		'Gets or sets the image that is being printed
		Private _image As Image
		Public Property Image() As Image
			Get
				Return _image
			End Get
			Set(ByVal Value As Image)
				_image = Value
			End Set
		End Property
#End Region
		''' <summary>
		''' Constructor for CurvePrintDocument
		''' </summary>
		''' <param name="image"></param>
		''' <remarks></remarks>
		Public Sub New(ByVal image As Image)
			_image = image
		End Sub
	End Class

	''' <summary>
	''' Stores point information on the curve
	''' </summary>
	''' <remarks></remarks>
	<Serializable()>
	Public Structure CurvePoint
		Public X As Double
		Public Y As Double

		Public Sub New(ByVal X As Double, ByVal Y As Double)
			Me.X = X
			Me.Y = Y
		End Sub
	End Structure

	''' <summary>
	''' Contains curve info to be saved into a file
	''' </summary>
	''' <remarks></remarks>
	<Serializable()>
	Public Class CurveInfo
		''' <summary>
		''' BinaryFormatter stores these fields by name, so renaming a field here or in
		''' CurvePoint stops existing curve files from loading.
		''' </summary>
		Public Points As New ArrayList
		Public IsSlopePositive As Boolean
		Public Version As String

		Public Sub New(ByVal points As ArrayList, ByVal isSlopePositive As Boolean, ByVal Version As String)
			Me.Points = points
			Me.IsSlopePositive = isSlopePositive
			Me.Version = Version
		End Sub
	End Class

	''' <summary>
	''' Limits the types that can be read from a curve file
	''' </summary>
	''' <remarks></remarks>
	Private NotInheritable Class CurveFileBinder
		Inherits SerializationBinder

		Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
			' Types are matched on full name only, and the assembly name is ignored. Object()
			' is listed because an ArrayList stores its items in an Object array.
			For Each allowedType As Type In New Type() {GetType(CurveInfo), GetType(CurvePoint), GetType(ArrayList), GetType(Object())}
				If typeName = allowedType.FullName Then Return allowedType
			Next
			' Any other type makes Deserialize fail, so ReadCurveFile reports the error and
			' returns Nothing.
			Throw New SerializationException(String.Format("The type {0} is not allowed in a curve file.", typeName))
		End Function
	End Class

	''' <summary>
	''' This class contains the arguments needed for graph dragging
	''' </summary>
	''' <remarks></remarks>
	Public Class DragArgs

		Public Startpt As PointF
		Public StartX As Double
		Public StartY As Double
		Public IsDragPoint As Boolean
		Public DragCurve As CurveItem
		Public DragIndex As Integer
		Public StartPair As PointPair
		Public DragTurnedOn As Boolean = True
		Public StartPoints As PointPairList


#Region " Constructors "

		Public Sub New(ByVal startpt As PointF, ByVal startX As Double, ByVal startY As Double, ByVal startY2 As Double, ByVal isDragPoint As Boolean, ByVal dragCurve As CurveItem, ByVal dragIndex As Integer, ByVal startPair As PointPair, ByVal dragTurnedOn As Boolean, ByVal startPoints As PointPairList)
			Me.Startpt = startpt
			Me.StartX = startX
			Me.StartY = startY
			Me.IsDragPoint = isDragPoint
			Me.DragCurve = dragCurve
			Me.DragIndex = dragIndex
			Me.StartPair = startPair
			Me.DragTurnedOn = dragTurnedOn
			Me.StartPoints = startPoints
		End Sub

		Public Sub New(Optional ByVal dragTurnedOn As Boolean = True)
			Startpt = Nothing
			StartX = 0
			StartY = 0
			IsDragPoint = False
			DragIndex = 0
			StartPair = New PointPair
			Me.DragTurnedOn = dragTurnedOn
			StartPoints = New PointPairList
		End Sub
#End Region
	End Class

#End Region

#Region " Constants "
	Private Const NEAREST_TOT As Double = 0.1
	''' <summary>
	''' Bounds the recursion in ModifyPoints.
	''' </summary>
	Private Const MAX_MODIFY_POINTS_ITERATION As Integer = 300
#End Region


#Region " Delegates "
	Public Delegate Sub AutoScrollPositionDelegate(ByVal p As Drawing.Point)
	Public Delegate Sub ChangeMsgLblDelegate(ByVal msg As String, ByVal visible As Boolean)
	Public Delegate Sub ExceptionDelegate(ByVal ex As Exception, ByVal addStackTrace As Boolean)
	Public Delegate Sub GetPointsFromMemoryDelegate()
	Public Delegate Sub RefreshControlsDelegate()
	Public Delegate Sub RefreshGraphDelegate()
	Public Delegate Sub ResizeDataGridDelegate()
	Public Delegate Sub ScaleAxisDelegate(ByVal pane As GraphPane)
#End Region

	''' <summary>
	''' Only shared members are used, so no instance can be created.
	''' </summary>
	Private Sub New()

	End Sub

#Region " Print Methods "
	''' <summary>
	''' Prints an image
	''' </summary>
	''' <param name="image"></param>
	''' <remarks></remarks>
	Public Shared Sub Print(ByVal image As Image)
		Dim p1 As New CurvePrintDocument(image)

		Using PrintDialog1 As New PrintDialog

			'Adds the print dialog handler
			AddHandler p1.PrintPage, AddressOf CurveUtils.PrintPageHandler
			' A new document is created and handled per call, so handlers do not build up.
			PrintDialog1.Document = p1
			PrintDialog1.UseEXDialog = True

			If PrintDialog1.ShowDialog() = DialogResult.OK Then
				p1.Print()
			End If
		End Using
	End Sub

	''' <summary>
	''' Prints the page
	''' </summary>
	''' <remarks></remarks>
	Private Shared Sub PrintPageHandler(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

		Dim image As Image = DirectCast(sender, CurvePrintDocument).Image

		'Set the x,y,width, and height for the picture
		Dim p As Integer = e.MarginBounds.X + (e.MarginBounds.Width - image.Width) \ 2
		Dim n As Integer = e.MarginBounds.Y + (e.MarginBounds.Height - image.Height) \ 2

		e.Graphics.DrawImage(image, p, n)
		' Always a single page.
		e.HasMorePages = False
	End Sub
#End Region

	''' <summary>
	''' Allow only digits, backspace, Enter, and a minus 
	''' sign as the initial character, a decimal point if
	''' not already present.
	''' </summary>        
	''' <remarks></remarks>
	Public Overloads Shared Sub DataGridKeyPress( _
	 ByVal sender As Object, _
	 ByVal e As System.Windows.Forms.KeyPressEventArgs, _
	 ByVal allowDecimalPoint As Boolean, _
	 ByVal allowNegativeSign As Boolean)

		' The separator follows the regional settings, so a comma may be the decimal key.
		Dim decimalSeparator As Char = FormatUtils.GetRegionalDecimalSeparator(0)
		Dim textInGrid As TextBox = DirectCast(sender, TextBox)
		Dim str As String = textInGrid.Text

		'Whole text highlighted -> allow selection to be replaced
		If textInGrid.SelectedText = str Then str = ""

		'Allow a decimal point if required and not already present.
		If Not (allowDecimalPoint And e.KeyChar = decimalSeparator And str.IndexOf(decimalSeparator) = -1) Then
			'Only allow digits, control char. (Backspace or Enter)
			If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
				' Enter is swallowed, but digits and other control keys such as Backspace pass
				' through.
				If e.KeyChar = vbCr Then e.Handled = True
			ElseIf Not (allowNegativeSign And _
			 e.KeyChar = "-" And _
			 str = "") Then
				' A minus sign is accepted only into empty or fully selected text, so it can
				' only be the first character.
				e.Handled = True
			End If
		End If

	End Sub

#Region "  Curve File Methods "
	''' <summary>
	''' Converts an ArrayList to a PointPairList
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function ConvertArrayListToPointPairList(ByVal list As ArrayList) As PointPairList
		Dim ppl As New PointPairList
		For Each o As Object In list
			' Every element must be a CurvePoint, or DirectCast throws.
			Dim p As CurvePoint = DirectCast(o, CurvePoint)
			ppl.Add(p.X, p.Y)
		Next
		Return ppl
	End Function

	''' <summary>
	''' Converts a PointPairList to an ArrayList 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function ConvertPointPairListToArrayList(ByVal ppl As PointPairList) As ArrayList
		Dim list As New ArrayList
		For Each p As PointPair In ppl
			Dim cp As New CurvePoint(p.X, p.Y)
			list.Add(cp)
		Next
		Return list
	End Function

#End Region

#Region "  Clipboard Methods "
	''' <summary>
	''' Converts a data table to tab delimited cells then copies the string to the clipboard 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub CopyToClipboard(ByVal curveInfo As CurveArgs, Optional ByVal rowDelimiter As String = vbCrLf)
		Try
			' Rows default to vbCrLf so that PasteFromClipboard, which splits on vbLf and
			' trims vbCr, reads the text back.
			Clipboard.SetDataObject(CreateTabDelimitedDataString(curveInfo, rowDelimiter))
		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try
	End Sub

	''' <summary>
	''' Converts a data table into a string of tab delimited data     
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function CreateTabDelimitedDataString(ByVal curveInfo As CurveArgs, ByVal rowDelimiter As String) As String

		Dim str As String = ""
		Try
			Dim table As DataTable = curveInfo.Table
			' An empty table throws here, is reported, and gives an empty string.
			str = str & table.Rows(0).Item(0).ToString
			For col As Integer = 1 To table.Columns.Count - 1
				str = str & vbTab & table.Rows(0).Item(col).ToString
			Next

			For row As Integer = 1 To table.Rows.Count - 1
				str = str & rowDelimiter & table.Rows(row).Item(0).ToString
				For col As Integer = 1 To table.Columns.Count - 1
					str = str & vbTab & table.Rows(row).Item(col).ToString
				Next
			Next
			table = Nothing
		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
			str = ""
		End Try
		Return str
	End Function

	''' <summary>
	''' Paste from the clipboard into the data grid  
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub PasteFromClipboard( _
	 ByVal curveArgs As CurveArgs, _
	 ByVal grid As BaslerDataGrid, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate,
	 Optional ByVal rowDelimiter As String = vbLf, _
	 Optional ByVal trimString As String = vbCr)

		Try
			'Clear any old messages
			curveArgs.ChangeMsgLbl("", False)

			ParseTabDelimitedDataString(Clipboard.GetDataObject.GetData(DataFormats.StringFormat).ToString, rowDelimiter, trimString, curveArgs, grid, resizeDataGrid, Clipboard.GetDataObject.GetDataPresent(DataFormats.CommaSeparatedValue))
		Catch ex As Exception
			curveArgs.ExceptionHandler(ex, True)
		End Try
	End Sub

	''' <summary>
	''' Parses the string to be pasted from the clipboard 
	''' </summary>
	''' <remarks></remarks>
	Private Shared Sub ParseTabDelimitedDataString( _
	 ByVal data As String, _
	 ByVal rowDelimiter As String, _
	 ByVal trimStr As String, _
	 ByVal curveArgs As CurveArgs, _
	 ByVal grid As BaslerDataGrid, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate, _
	 Optional ByVal isCommaSeparatedFormat As Boolean = False)

		Try
			Dim rows() As String
			Dim isSuccessful As Boolean
			Dim i As Integer
			Dim dataDirty As Boolean

			' Every character in rowDelimiter splits on its own. A vbCrLf delimiter would
			' therefore leave empty rows between CR and LF, which is why paste splits on vbLf
			' and trims vbCr.
			rows = data.Split(rowDelimiter.ToCharArray)
			' When the clipboard also offers CSV, the last rowOffset split rows are left out
			' of both the row count and the parse.
			If isCommaSeparatedFormat = True Then
				isSuccessful = ParseTabDelimitedDataStringHelper(rows, 1, trimStr, curveArgs, grid, resizeDataGrid)
			Else
				isSuccessful = ParseTabDelimitedDataStringHelper(rows, 0, trimStr, curveArgs, grid, resizeDataGrid)
			End If
			curveArgs.RefreshGraph()

			If isSuccessful Then
				For i = 0 To curveArgs.PointPairList.Count - 1
					' Every pasted point is checked against the slope. pointsReset is shared
					' through dataDirty, so one reload anywhere in the loop leaves it True.
					ModifyPoints(curveArgs, i, curveArgs.PointPairList(i).X, curveArgs.PointPairList(i).Y, 0, False, dataDirty)
				Next

				'Data is reset by calling ModifyPoints, so the curve isn't dirty
				If dataDirty Then
					curveArgs.DataDirty = False
				Else
					'The data was not changed by modifypoints, so the curve is still dirty
					curveArgs.DataDirty = True
				End If
			End If
		Catch ex As Exception
			curveArgs.ExceptionHandler(ex, True)
		End Try
	End Sub

	''' <summary>
	''' Parses the string to prepare it to paste into the data grid 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function ParseTabDelimitedDataStringHelper( _
	 ByVal rows() As String, _
	 ByVal rowOffset As Integer, _
	 ByVal trimStr As String, _
	 ByVal curveArgs As CurveArgs, _
	 ByVal grid As BaslerDataGrid, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate) _
	 As Boolean

		' The copy is the only record of the table before the paste. Rows added or deleted
		' below are undone from it if any row fails to parse.
		Dim success As Boolean = True 'if no error occur = true else (if error occur = false)
		Dim table As DataTable = curveArgs.Table.Copy 'Make a copy of the table so if something goes wrong the table reverts back to its original state.

		Try
			Dim i As Integer = 0

			'First, change the number of rows in the table 
			If (rows.Length <= (curveArgs.MaxNumPts + rowOffset)) _
			 And (rows.Length >= (curveArgs.MinNumPts + rowOffset)) Then

				'Insert new rows if needed.
				Do While rows.Length - rowOffset > curveArgs.Table.Rows.Count

					' New rows need at least two existing points. They start at XAxisMin with
					' index 0 until RefreshGraph renumbers them and ModifyPoints spreads them
					' out.
					Dim y As Double = curveArgs.PointPairList(1).Y
					Dim x As Double = curveArgs.AxisInfo.XAxisMin

					'Add the point to the table
					curveArgs.Table.Rows.Add(New Object() {0, x, y})

					'Add the point to the point pair list
					curveArgs.PointPairList.Add(x, y)
				Loop

				'Delete, starting at end
				Do While rows.Length - rowOffset < curveArgs.Table.Rows.Count
					' The range check above keeps the target count at or above MinNumPts, so
					' every DeletePoint here does remove a row and the loop ends. Rows are
					' removed at the grid's current row, not at the end.
					DeletePoint(curveArgs, grid, resizeDataGrid)
				Loop
			Else
				curveArgs.ChangeMsgLbl(String.Format(MLString.ml_string(4268, "Cannot insert {0} row(s) of data."), (rows.Length - rowOffset).ToString), True)
				success = False
				Exit Try
			End If

			'Then remove the \r from the data and parse the individual lines
			For i = 0 To rows.Length - 1 - rowOffset Step 1
				' Rows are matched to table rows by position. Row i of the paste overwrites
				' table row i.
				success = ParseTabDelimitedRow(i, rows(i).TrimEnd(trimStr.ToCharArray), curveArgs)
				If Not success Then
					'Bad input restores the table to where it was when we entered the function
					curveArgs.IsDeleting = True
					curveArgs.Table.Rows.Clear()
					curveArgs.PointPairList.Clear()
					For x As Integer = 0 To table.Rows.Count - 1
						Dim y As Double = table.Rows(x).Item(1).ToString
						Dim sx As Double = table.Rows(x).Item(2).ToString
						curveArgs.PointPairList.Add(y, sx)
						curveArgs.Table.Rows.Add(New Object() {table.Rows(x).Item(0), table.Rows(x).Item(1), table.Rows(x).Item(2)})
					Next
					curveArgs.IsDeleting = False
					Exit For
				End If
			Next
		Catch ex As Exception
			curveArgs.ExceptionHandler(ex, True)
		End Try
		table.Dispose()
		table = Nothing
		resizeDataGrid() 'resize the row header of the data grid
		Return success
	End Function

	''' <summary>
	''' Parses the string to prepare it to paste into the data grid 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function ParseTabDelimitedRow( _
	 ByVal i As Integer, _
	 ByVal row As String, _
	 ByVal curveArgs As CurveArgs) _
	 As Boolean

		ParseTabDelimitedRow = True 'if no error occur = true else (if error occur = false)

		Try
			With curveArgs
				Dim values() As String = row.Split(vbTab.ToCharArray)
				Dim x As Integer

				Select Case values.Length

					Case 2, 3 'New y,x values (optionally with the index) are being entered
						Dim minMaxMsg As Boolean = False
						For x = 0 To values.Length - 1
							' The mapping picks out the pasted value that lands in each
							' column. With the X column at ordinal 1 and two pasted values,
							' value 0 is X. With three values, value 1 is X.
							Dim xValueTableColOrdinal As Integer = 2 - .Table.Columns(.XColName).Ordinal
							Dim yValueTableColOrdinal As Integer = 2 - .Table.Columns(.YColName).Ordinal
							' The comparisons below compare a string with a Double, so they
							' rely on implicit numeric conversion.
							If IsNumeric(values(x)) Then
								If x = values.Length - 1 - xValueTableColOrdinal AndAlso _
								 values(x) > .AxisInfo.XAxisMax Then
									values(x) = .AxisInfo.XAxisMax.ToString
									minMaxMsg = True
								ElseIf x = values.Length - 1 - xValueTableColOrdinal AndAlso _
								 values(x) < .AxisInfo.XAxisMin Then
									values(x) = .AxisInfo.XAxisMin.ToString
									minMaxMsg = True
								ElseIf x = values.Length - 1 - yValueTableColOrdinal AndAlso _
								 values(x) > .AxisInfo.YAxisMax Then
									values(x) = .AxisInfo.YAxisMax.ToString
									minMaxMsg = True
								ElseIf x = values.Length - 1 - yValueTableColOrdinal AndAlso _
								 values(x) < .AxisInfo.YAxisMin Then
									values(x) = .AxisInfo.YAxisMin.ToString
									minMaxMsg = True
								End If
								' Values fill the columns from the right: two values go to
								' columns 1 and 2, and three values go to columns 0, 1 and 2
								' including the index.
								.Table.Rows(i).Item(x + 3 - values.Length) = Format(CDbl(values(x)), .ValueFormat)
							Else
								Dim valueType As String = ""

								Select Case x + 3 - values.Length
									Case 1
										valueType = .AxisInfo.YAxisLbl
									Case 2
										valueType = .AxisInfo.XAxisLbl
									Case Else
								End Select

								'Non-numeric data - not allowed in the control
								Dim msg As String = String.Format(MLString.ml_string(502, "The '{0}' value '{1}' at index {2} is not a positive numeric value.  The value 0 was used instead."), valueType, values(x), (i + 1))
								.ChangeMsgLbl(msg, True)
								' A non-numeric cell is written as 0 but still returns False,
								' and that makes the caller restore the whole table.
								ParseTabDelimitedRow = False
								.Table.Rows(i).Item(x + 3 - values.Length) = "0"
							End If
						Next
						If minMaxMsg Then
							Dim msg As String = String.Format(MLString.ml_string(503, "Points must be between {0} and {1} {2} and between {3} and {4} {5}.  The necessary adjustments to the graph were made."), .AxisInfo.XAxisMin.ToString, .AxisInfo.XAxisMax.ToString, .AxisInfo.XAxisLbl, .AxisInfo.YAxisMin.ToString, .AxisInfo.YAxisMax.ToString, .AxisInfo.YAxisLbl)
							.ChangeMsgLbl(msg, True)
						End If
					' One value, more than three values and an empty trailing row all end here
					' and fail the paste.
					Case Else

						Dim msg As String = String.Format(MLString.ml_string(504, "Cannot insert {0} column(s) of data."), values.Length.ToString)
						.ChangeMsgLbl(msg, True)
						Return False
				End Select

			End With

		Catch ex As Exception
			curveArgs.ExceptionHandler(ex, True)
			ParseTabDelimitedRow = False
		End Try

	End Function
#End Region

#Region "Create Curve File Method"
	''' <summary>
	''' Extracts the curve info from a curve file         
	''' </summary>        
	''' <remarks></remarks>
	Public Shared Function ReadCurveFile(ByVal fileName As String, _
	 ByVal exceptionHandler As ExceptionDelegate) As CurveInfo

		' Callers must handle Nothing. It is returned for a missing file, a disallowed type,
		' or contents that are not a CurveInfo.
		ReadCurveFile = Nothing
		Dim fs As FileStream = Nothing
		Try
			Dim formatter As New BinaryFormatter ' Construct a BinaryFormatter.
			formatter.Binder = New CurveFileBinder
			fs = New FileStream(fileName, FileMode.Open) 'Try to open the file.
			Return DirectCast(formatter.Deserialize(fs), CurveInfo)
		Catch ex As Exception
			exceptionHandler(ex, True)
		Finally
			If fs IsNot Nothing Then fs.Close()
		End Try

	End Function

	''' <summary>
	''' Creates a file containing the curve information specified in the argument   
	''' </summary>        
	''' <remarks></remarks>
	Public Shared Sub CreateCurveFile(ByVal curveInfo As CurveArgs, ByVal fileDesc As String, ByVal fileType As String, ByVal version As String)
		Dim fs As FileStream = Nothing
		Try
			Dim msg As String = MLString.ml_string(505, "Save {0}")
			Dim result As DialogResult = DialogResult.Cancel
			Dim fn As String = ""

			Using dlg As New SaveFileDialog()
				dlg.Filter = String.Format("{0} (*.{1})|*.{1}", fileDesc, fileType)
				dlg.FilterIndex = 1
				dlg.RestoreDirectory = True
				dlg.Title = String.Format(msg, fileDesc)
				result = dlg.ShowDialog()
				fn = dlg.FileName
			End Using

			' Returns DialogResult.OK if the user selected a file name 
			If result = DialogResult.OK Then

				'Construct a BinaryFormatter
				Dim formatter As New BinaryFormatter

				'Check to see if the extension has been added by using the SaveFileDialog
				Dim file As New IO.FileInfo(fn)
				' The extension is compared case-insensitively, so "a.EXT" is kept but "a"
				' becomes "a.ext".
				If file.Extension.ToLower <> String.Format(".{0}", fileType.ToLower) Then fn = String.Format("{0}.{1}", fn, fileType)

				'Open the file.
				fs = New FileStream(fn, FileMode.Create)

				' Only the main point list and the slope direction are stored, not the table,
				' the axis limits or OtherPointPairLists.
				Dim arrayList As ArrayList = ConvertPointPairListToArrayList(curveInfo.PointPairList)

				'Create the curve info object
				Dim ci As New CurveInfo(arrayList, curveInfo.IsPositiveSlope, version)

				'Save the curve info object to the file
				formatter.Serialize(fs, ci)
			End If

		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		Finally
			If fs IsNot Nothing Then fs.Close()
		End Try

	End Sub

#End Region

#Region " Graph "

	''' <summary>
	''' Creates the initial graph on the user interface       
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function CreateGraph( _
	 ByVal graphLbl As String, _
	 ByVal zedGraphSize As Size, _
	 ByVal curveInfo As CurveArgs, _
	 ByVal xaxisType As AxisType, _
	 Optional ByVal yaxisType As AxisType = Nothing) As GraphPane

		'Get the graph pane
		Dim gp As GraphPane = curveInfo.GraphPane

		Try
			' NearestTol is set on GraphPane.Default, a shared default, not on gp. It also
			' affects every pane created afterwards.
			With curveInfo

				'Adjust display if nearest point is far away
				GraphPane.Default.NearestTol = NEAREST_TOT

				'Set the pane outline
				gp.Rect = New Drawing.RectangleF(0.0F, 0.0F, zedGraphSize.Width, zedGraphSize.Height)

				'Set the pane name as the title on the graph
				gp.Title.Text = graphLbl

				'Set the title font size
				gp.Title.FontSpec.Size = 20

				'Disable the legend from displaying
				gp.Legend.IsVisible = False

				'Set the fill and fill color
				Dim fill As New ZedGraph.Fill(Color.White, Color.LightSteelBlue, 45.0F)
				gp.Fill = fill

				'Set the font scaled and pen width scaled to False
				gp.IsFontsScaled = False
				gp.IsPenWidthScaled = False

				'Sets the caption
				gp.XAxis.Title.Text = .AxisInfo.XAxisLbl

				'Set the scale for the x axis of the graph
				gp.XAxis.Scale.Min = .AxisInfo.XAxisMin * 0.9
				' For example an axis from 0.5 to 20 is shown as 0.45 to 25, leaving room
				' around the end points.
				gp.XAxis.Scale.Max = .AxisInfo.XAxisMax * 1.25

				'Set the font size for the graph
				gp.XAxis.Title.FontSpec.Size = 16

				'Set the format
				gp.XAxis.Scale.Format = .ValueFormat

				'Turn on the x axis grid
				gp.XAxis.MajorGrid.IsVisible = True
				gp.XAxis.MinorGrid.IsVisible = True

				' A dash as long as the control draws each grid line as a solid line.
				gp.XAxis.MinorGrid.DashOn = zedGraphSize.Height
				gp.XAxis.MajorGrid.DashOn = zedGraphSize.Height

				'Set the x axis for log
				gp.XAxis.Type = xaxisType

				'Sets the caption
				gp.YAxis.Title.Text = .AxisInfo.YAxisLbl

				'Set the scale for the y axis of the graph
				If .PointPairList.Count > 0 Then
					' Y min is taken from the point expected to be lowest: the first point for
					' a positive slope, the last for a negative one.
					If .IsPositiveSlope Then
						gp.YAxis.Scale.Min = .PointPairList(0).Y * 0.8
					Else
						gp.YAxis.Scale.Min = .PointPairList(.PointPairList.Count - 1).Y * 0.8
					End If
				Else
					gp.YAxis.Scale.Min = 1
				End If

				'Set the font size for the graph
				gp.YAxis.Title.FontSpec.Size = 16

				'Set the format
				gp.YAxis.Scale.Format = .ValueFormat

				'Turn on the y axis grid
				gp.YAxis.MajorGrid.IsVisible = True
				gp.YAxis.MinorGrid.IsVisible = True
				gp.YAxis.MajorGrid.DashOn = zedGraphSize.Width
				gp.YAxis.MinorGrid.DashOn = zedGraphSize.Width

				'Set the type
				If yaxisType = Nothing Then yaxisType = xaxisType
				' Nothing for an enum is its zero value, so passing that AxisType explicitly
				' also falls back to xaxisType.
				gp.YAxis.Type = yaxisType

				'Sort the PointPairList
				.PointPairList.Sort(SortType.XValues)
				CurveUtils.Sort(.PointPairList)

				' Use PointPairList to construct a _
				' LineItem curve, and add it to the pane.
				Dim myCurve As LineItem = gp.AddCurve( _
				 "", _
				 .PointPairList, _
				 curveInfo.LineColor, _
				 SymbolType.Circle)

				myCurve.Line.Width = 3
				myCurve.Line.Style = Drawing2D.DashStyle.Solid

				myCurve.Symbol.Size = 8
				myCurve.Symbol.Fill.Type = FillType.Solid

				'Scales the axis so that all the points are viewable
				.ScaleAxis(gp)

			End With
		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try
		' The pane is returned even if setup failed part way.
		Return gp
	End Function

	''' <summary>
	''' Refreshes the graph on the user interface,
	''' the table in memory, and the user interface table 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub RefreshGraph(ByVal curveInfo As CurveArgs, Optional ByVal sortTablePoints As Boolean = True)

		Try
			If sortTablePoints Then
				With curveInfo
					' Extra entries are dropped only when the list has exactly two more points
					' than the table. The loop below needs at least one point per table row.
					If .PointPairList.Count = .Table.Rows.Count + 2 Then
						'Too many points were added to the point pair list
						.PointPairList.RemoveAt(0)
						.PointPairList.RemoveAt(.PointPairList.Count - 1)
						.DataDirty = True
					End If
					Dim i As Integer
					For i = 0 To .Table.Rows.Count - 1
						' When X is shown in decreasing order, table row j holds point Count -
						' 1 - j.
						Dim j As Integer = IIf(.ShowXValuesInDecreasingOrder, .Table.Rows.Count - 1 - i, i)
						.PointPairList(i).X = .Table.Rows(j).Item(.XColName)
						.PointPairList(i).Y = .Table.Rows(j).Item(.YColName)
					Next

					'Sort the point pair list
					Sort(.PointPairList)

					For i = 0 To .Table.Rows.Count - 1
						' The index column is renumbered from 1 after every sort. This covers
						' rows that were added with index 0.
						.Table.Rows(i).Item(.IndexColName) = i + 1
						Dim j As Integer = IIf(.ShowXValuesInDecreasingOrder, .Table.Rows.Count - 1 - i, i)
						.Table.Rows(j).Item(.XColName) = Format(.PointPairList(i).X, .ValueFormat)
						.Table.Rows(j).Item(.YColName) = Format(.PointPairList(i).Y, .ValueFormat)
					Next
				End With
			End If

			With curveInfo.GraphPane

				'does all of the following items if the graph has at least one curve
				If .CurveList.Count > 0 Then
					'associates the pointpair list with the graph calculated curve
					.CurveList(0).Points = curveInfo.PointPairList

					'Changes the minimum, maximum axis values
					If curveInfo.SetMinZero = True Then
						.XAxis.Scale.Min = 0
						.YAxis.Scale.Min = 0

						' GetMaxPointValue starts from the axis minimum, so 0 here means there
						' are no points above 0. The configured maxima are used then.
						' Otherwise the max is 110% of the largest value, for example X 40
						' gives 44.
						If GetMaxPointValue(curveInfo, True) = 0 Then
							.XAxis.Scale.Max = curveInfo.AxisInfo.XAxisMax
							.YAxis.Scale.Max = curveInfo.AxisInfo.YAxisMax
						Else
							.XAxis.Scale.Max = GetMaxPointValue(curveInfo, True) * 1.1
							If GetMaxPointValue(curveInfo, False) = 0 Then
								.YAxis.Scale.Max = curveInfo.AxisInfo.YAxisMax
							Else
								.YAxis.Scale.Max = GetMaxPointValue(curveInfo, False) * 1.1
							End If
						End If

					Else
						' The Y maximum is left to ScaleAxis here.
						.XAxis.Scale.Min = GetMinPointValue(curveInfo, True) * 0.9
						.YAxis.Scale.Min = GetMinPointValue(curveInfo, False) * 0.8
						.XAxis.Scale.Max = GetMaxPointValue(curveInfo, True) * 1.1
					End If

					'Scales the axis
					curveInfo.ScaleAxis(curveInfo.GraphPane)

					'Resets the point pair list to refresh the graph
					.CurveList(0).Points = curveInfo.PointPairList
					.CurveList(0).Color = curveInfo.LineColor
				End If

			End With

			curveInfo.RefreshControls() 'this refreshes the original screen (as it may have changed on the self curve screen)
		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try

	End Sub

	Private Shared Function GetMinPointValue(ByVal curveInfo As CurveArgs, _
	 ByVal xAxis As Boolean) As Double
		Dim i As Integer
		If xAxis Then
			' Starting from the configured maximum means the result never exceeds it. With no
			' points at all the axis maximum is returned.
			GetMinPointValue = curveInfo.AxisInfo.XAxisMax
		Else
			GetMinPointValue = curveInfo.AxisInfo.YAxisMax
		End If
		For i = 0 To curveInfo.PointPairList.Count - 1
			If xAxis Then
				GetMinPointValue = Math.Min(GetMinPointValue, CDbl(curveInfo.PointPairList(i).X))
			Else
				GetMinPointValue = Math.Min(GetMinPointValue, CDbl(curveInfo.PointPairList(i).Y))
			End If
		Next
		For i = 0 To curveInfo.OtherPointPairLists.Count - 1
			Dim j As Integer
			For j = 0 To curveInfo.OtherPointPairLists(i).Count - 1
				If xAxis Then
					GetMinPointValue = Math.Min(GetMinPointValue, CDbl(curveInfo.OtherPointPairLists(i)(j).X))
				Else
					GetMinPointValue = Math.Min(GetMinPointValue, CDbl(curveInfo.OtherPointPairLists(i)(j).Y))
				End If
			Next
		Next
	End Function

	Private Shared Function GetMaxPointValue(ByVal curveinfo As CurveArgs, _
	 ByVal xAxis As Boolean) As Double

		Dim i As Integer
		If xAxis Then
			' Starting from the configured minimum means the result never goes below it. With
			' no points at all the axis minimum is returned.
			GetMaxPointValue = curveinfo.AxisInfo.XAxisMin
		Else
			GetMaxPointValue = curveinfo.AxisInfo.YAxisMin
		End If
		For i = 0 To curveinfo.PointPairList.Count - 1
			If xAxis Then
				GetMaxPointValue = Math.Max(GetMaxPointValue, _
				 CDbl(curveinfo.PointPairList(i).X))
			Else
				GetMaxPointValue = Math.Max(GetMaxPointValue, _
				 CDbl(curveinfo.PointPairList(i).Y))
			End If
		Next
		For i = 0 To curveinfo.OtherPointPairLists.Count - 1
			Dim j As Integer
			For j = 0 To curveinfo.OtherPointPairLists(i).Count - 1
				If xAxis Then
					GetMaxPointValue = Math.Max(GetMaxPointValue, _
					 CDbl(curveinfo.OtherPointPairLists(i)(j).X))
				Else
					GetMaxPointValue = Math.Max(GetMaxPointValue, _
					 CDbl(curveinfo.OtherPointPairLists(i)(j).Y))
				End If
			Next
		Next
	End Function

	''' <summary>
	''' Actual delete code is here
	''' </summary>
	''' <remarks></remarks>
	Private Shared Sub DeletePointHelper(ByVal curveInfo As CurveArgs, _
	 ByVal gridCurrentRowIndex As Integer, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate)

		'Delete the point if and only if there are more than
		'the minimum number of points
		If curveInfo.Table.Rows.Count > curveInfo.MinNumPts Then

			' IsDeleting keeps ValidateGrid from validating a row that is being removed. The
			' same index is removed from the table and the list, so they must stay aligned.
			curveInfo.IsDeleting = True

			'Delete row from table
			Dim rowDeleted As Integer = gridCurrentRowIndex
			curveInfo.Table.Rows.RemoveAt(rowDeleted)
			curveInfo.PointPairList.RemoveAt(rowDeleted)
			curveInfo.DataDirty = True
			resizeDataGrid()

			'When we are done deleting, set IsDeleting = False
			curveInfo.IsDeleting = False
		End If
	End Sub

#End Region

#Region " Data Grid "

	''' <summary>
	''' Inserts the point to the gridview if it is selected 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub AddPoint( _
	 ByVal curveInfo As CurveArgs, _
	 ByVal grid As BaslerDataGrid, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate)

		Try
			'Clear any old messages
			curveInfo.ChangeMsgLbl("", False)

			' The row is inserted before the current one when that is the last, which moves the current cell
			' while the table is changing: the grid must not validate rows then.
			grid.DataChangeInProcess = True
			AddPointHelper(curveInfo, grid.CurrentRow.Index, resizeDataGrid)
			grid.DataChangeInProcess = False

			curveInfo.RefreshGraph()

			' A point added at row 0 is checked from index 1, so at least two points must
			' exist.
			Dim curveIndex As Integer = grid.CurrentRow.Index

			'Get the point just added to memory
			If curveIndex = 0 Then curveIndex = 1
			Dim y As Double = curveInfo.PointPairList(curveIndex).Y
			Dim x As Double = curveInfo.PointPairList(curveIndex).X

			'Need to check to see if the new point added causes adjacent points in the table to move to meet the slope's requirement
			ModifyPoints(curveInfo, curveIndex, x, y, 0, False, False)

			grid.Rows(grid.CurrentRow.Index).Selected = True

		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try

	End Sub

	''' <summary>
	''' Deletes the point in gridview if it is selected 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub DeletePoint( _
	 ByVal curveInfo As CurveArgs, _
	 ByVal grid As BaslerDataGrid, _
	 ByVal resizeDataGrid As ResizeDataGridDelegate)

		'Clear any old messages
		curveInfo.ChangeMsgLbl("", False)

		' At MinNumPts the delete does nothing but the graph is still refreshed.
		DeletePointHelper(curveInfo, grid.CurrentRow.Index, resizeDataGrid)

		curveInfo.RefreshGraph()

		grid.Rows(grid.CurrentRow.Index).Selected = True
		grid.PreviousRowIndex = grid.CurrentRow.Index
	End Sub

	''' <summary>
	''' Validates that the values entered is not a double,
	''' are not too high or low value and prints an error
	''' message.    
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub ValidateGrid(ByVal curveInfo As CurveArgs, ByRef previousRowIndex As Integer, ByVal dataGridCurrentRowIndex As Integer)
		With curveInfo

			If curveInfo.IsDeleting = False Then

				'Clear any old messages
				curveInfo.ChangeMsgLbl("", False)

				Dim gridRowIndex As Integer = previousRowIndex
				' The point index mirrors the grid row when X is shown in decreasing order.
				Dim tableIndex As Integer = IIf(CType(.ShowXValuesInDecreasingOrder, Boolean), _
				 curveInfo.PointPairList.Count() - 1 - gridRowIndex, gridRowIndex)
				previousRowIndex = dataGridCurrentRowIndex
				Dim xStr As String = curveInfo.Table.Rows(gridRowIndex).Item(.XColName).ToString
				Dim yStr As String = curveInfo.Table.Rows(gridRowIndex).Item(.YColName).ToString

				If Not IsNumeric(xStr) OrElse Not IsNumeric(yStr) Then
					' Text that is not numeric is replaced by the point's current values,
					' which puts the cell back as it was.
					ModifyPoints(curveInfo, tableIndex, curveInfo.PointPairList(tableIndex).X, curveInfo.PointPairList(tableIndex).Y, 0, False, False)
				Else
					Dim x As Double = CDbl(xStr), y As Double = CDbl(yStr)
					ModifyPoints(curveInfo, tableIndex, x, y, 0, False, False)
				End If

			End If
		End With
	End Sub

#End Region

#Region " Modify Points "
	''' <summary>
	''' Converts the curve when modified on the data gridview or the ZedGraph control
	''' </summary>        
	''' <remarks></remarks>
	Private Shared Function ModifyPoints( _
	 ByVal curveInfo As CurveArgs, _
	 ByVal graphIndex As Integer, _
	 ByVal xValue As Double, _
	 ByVal yValue As Double, _
	 ByRef iteration As Integer, _
	 Optional ByVal isRecursive As Boolean = False, _
	 Optional ByRef pointsReset As Boolean = False) As Boolean

		Dim successful As Boolean = True
		Try
			' iteration is ByRef and shared by the whole recursion. Callers pass the literal
			' 0, which gives each top-level call its own counter starting at zero.
			iteration += 1

			'Ensure that we break out if anything caused an infinite loop
			If iteration >= MAX_MODIFY_POINTS_ITERATION Then
				' After 300 nested or chained calls the edit is abandoned, the points are
				' reloaded through GetPointsFromMemory, and pointsReset tells the callers up
				' the chain to stop. The function still returns True in this case.
				iteration = 0

				'Reset the points
				curveInfo.GetPointsFromMemory()
				curveInfo.RefreshGraph()
				pointsReset = True

				curveInfo.ChangeMsgLbl(MLString.ml_string(507, "An error occurred while trying to modify the points.  As a result, points have been reloaded from memory"), True)

				Exit Try
			End If

			Dim ptW25Adjust As Boolean = False
			Dim lastPointAdjusted As Boolean = False
			Dim pointsReload As Boolean = False

			'Removes the first and last point from the point pair list
			'so that they can be restored as desired
			If curveInfo.PointPairList.Count = curveInfo.Table.Rows.Count + 2 Then
				'Too many points were added to the point pair list
				curveInfo.PointPairList.RemoveAt(0)
				curveInfo.PointPairList.RemoveAt(curveInfo.PointPairList.Count - 1)
				curveInfo.DataDirty = True
			End If


			'Rounds the values to match the set format
			xValue = Format(xValue, curveInfo.ValueFormat)
			yValue = Format(yValue, curveInfo.ValueFormat)

			' Values are rounded to ValueFormat before the range check. With a format of
			' "0.00" and a maximum of 10, an entry of 10.004 becomes 10.00 and passes.
			With curveInfo.AxisInfo

				'Validates the new values for the modified points
				If Not ValidateRange(xValue, .XAxisMin, .XAxisMax) Then
					' An out-of-range value is clamped in place by ValidateRange rather than
					' rejected. pointsReload only decides whether the range message is shown
					' at the end.
					pointsReload = True
				End If
				If Not ValidateRange(yValue, .YAxisMin, .YAxisMax) Then
					pointsReload = True
				End If
			End With

			With curveInfo
				' With AutoAdjust, the first pass looks for another point identical to the new
				' one. If it finds one, it saves the edit and recurses on that other point
				' shifted right by ValueInc. That recursive result is returned, so the rest of
				' this call never runs.
				Dim i As Integer

				'Change original point first.
				If curveInfo.AutoAdjust = True Then

					'If modified y-point matches one on curve,
					'change the curve point

					For i = .PointPairList.Count - 1 To 0 Step -1

						'If the original point matches on of the other points on the data grid, then adjust the points accordingly
						If yValue = CDbl(.PointPairList(i).Y) And xValue = CDbl(.PointPairList(i).X) And i <> graphIndex Then
							'Used when you click the + button or type a point on the grid that is the same as another point
							'At this point, you only check to see if the points match, and if they do, you change the y value of the point that already exists
							.ChangeMsgLbl(String.Format(MLString.ml_string(508, "The point ({0}, {1}) does not meet the requirement of {2} slope.  The necessary adjustments to the graph were made."), xValue.ToString, yValue.ToString, .SlopeDirection), True)

							'Need to save the new point
							curveInfo.SavePoint(graphIndex, xValue, yValue)

							'Only one point is modified when you click the + button or enter a point on the grid that is the same as another point
							'Therefore we return this function.  In addition, recursion must be performed after the first point is changed.
							Return ModifyPoints(curveInfo, i, CDbl(.PointPairList(i).X) + .ValueInc, CDbl(.PointPairList(i).Y), iteration, True, pointsReset)
						End If
					Next
				End If

				'Save the new point
				curveInfo.SavePoint(graphIndex, xValue, yValue)

				'Adjust points in the table until a point in
				'the table matches the slope requirement.

				Dim pt As PointPair
				' The second pass asks AdjustPoint about every other point. Each point that
				' breaks the slope is moved through a recursive ModifyPoints, which in turn
				' checks its own neighbours.
				If curveInfo.AutoAdjust = True Then
					'Loop to get each point in the table until a point in it
					'matches the slope requirement.                        
					For i = .PointPairList.Count - 1 To 0 Step -1

						pt = Nothing

						'We don't have to adjust the nth point with the 
						'modified point
						'Adjust the point only if it is going in the wrong direction
						'based on the slope requirement
						If AdjustPoint(xValue, _
							yValue, _
							graphIndex, _
							.PointPairList(i), _
							i, _
							.IsPositiveSlope, _
							.ValueInc, _
							pt, _
							.AllowYValuesToIncreaseAndDecrease) Then

							' Setting this makes only the outermost call show the slope
							' message. Recursive calls pass isRecursive = True and stay
							' silent.
							ptW25Adjust = True

							'Adjust the point
							ModifyPoints(curveInfo, i, CDbl(pt.X), CDbl(pt.Y), iteration, True, pointsReset)

							'If points are reloaded during the modify points recursive call then deal with
							'the points reset process first
							If pointsReset Then
								' Once the points are reloaded from memory, the list this loop
								' is walking is no longer the one being edited, so the loop
								' stops at once.
								Exit Try
							Else
								lastPointAdjusted = True
							End If

						End If
					Next
				End If

				'Need to sort, otherwise the curve may have values where
				'the X values aren't increasing or decreasing
				Sort(.PointPairList)

				If ptW25Adjust AndAlso (Not isRecursive) Then
					.ChangeMsgLbl(String.Format(MLString.ml_string(508, "The point ({0}, {1}) does not meet the requirement of {2} slope.  The necessary adjustments to the graph were made."), _
					 xValue.ToString, yValue.ToString, .SlopeDirection), True)
				End If

				'After the points have been adjusted, break out of the function
				If lastPointAdjusted Then
					' The edge check, axis scaling and refresh have already run in the deepest
					' recursive call. Skipping them here keeps them from running again on
					' every level.
					Exit Try
				End If

				'If after the points are adjusted for the slope, the 
				'points are still too close to the edges, then change those
				'points to where they need to be
				For i = 0 To .Table.Rows.Count - 1
					' Points are still clamped to the axes and spaced ValueInc apart even when
					' AutoAdjust is off.
					CheckDistanceFromEdges(i, curveInfo, pointsReload)
				Next

				'Show message if point is out of min and max range.
				If pointsReload Then .ChangeMsgLbl(String.Format(MLString.ml_string(503, "Points must be between {0} and {1} {2} and between {3} and {4} {5}.  The necessary adjustments to the graph were made."), _
				 .AxisInfo.XAxisMin.ToString, _
				 .AxisInfo.XAxisMax.ToString, _
				 .AxisInfo.XAxisLbl, _
				 .AxisInfo.YAxisMin.ToString, _
				 .AxisInfo.YAxisMax.ToString, _
				 .AxisInfo.YAxisLbl), True)


				.ScaleAxis(curveInfo.GraphPane)

			End With

			'Changes the pointpairlist so that the modified points
			'can be refreshed
			curveInfo.RefreshGraph()

		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
			successful = False
		End Try
		Return successful

	End Function

	''' <summary>
	''' Adjust the curve point if it doesn't meet the requirement
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function AdjustPoint( _
	 ByVal modifiedX As Double, _
	 ByVal modifiedY As Double, _
	 ByVal modifiedPointNumber As Integer, _
	 ByVal curvePt As PointPair, _
	 ByVal curvePtPointNumber As Integer, _
	 ByVal isSlopePositive As Boolean, _
	 ByVal adjustmentValue As Double, _
	 ByRef adjustedPt As PointPair, _
	 ByVal allowYValuesToIncreaseAndDecrease As Boolean, _
	 Optional ByVal adjustmentValueY As Double = Nothing) As Boolean
		' Nothing for a Double is 0. Omitting adjustmentValueY and passing 0 explicitly
		' therefore both mean "use adjustmentValue for Y too".
		Dim adjustmentMade As Boolean = False
		If adjustmentValueY = Nothing Then
			adjustmentValueY = adjustmentValue
		End If
		' A point compared with itself is never adjusted. The result is False and adjustedPt
		' is the point unchanged.
		If modifiedPointNumber = curvePtPointNumber Then
			'The same point
			adjustedPt = curvePt
		ElseIf curvePt.X = modifiedX Then
			'The modified X is the same as the X of the item
			adjustmentMade = True
			' Two points may not share an X. The curve point is pushed adjustmentValue past
			' modifiedX on the side its index requires, for example a later point at X 4 with
			' ValueInc 0.1 becomes 4.1 and an earlier one 3.9.
			adjustedPt = GetAdjustedPoint( _
			 If(curvePtPointNumber < modifiedPointNumber, modifiedX - adjustmentValue, modifiedX + adjustmentValue), allowYValuesToIncreaseAndDecrease,
			 modifiedY, curvePtPointNumber, modifiedPointNumber, _
			 curvePt, adjustmentValueY, isSlopePositive, _
			 adjustmentMade)
		ElseIf IsPositiveTrend(curvePt.X, modifiedX, curvePtPointNumber, modifiedPointNumber) Then
			'The X values match the slope positive-ness
			adjustedPt = GetAdjustedPoint( _
			 curvePt.X, allowYValuesToIncreaseAndDecrease,
			 modifiedY, curvePtPointNumber, modifiedPointNumber, _
			 curvePt, adjustmentValueY, isSlopePositive, _
			 adjustmentMade)
		Else
			'The X values don't match the slope positive-ness
			'The value needs to be adjusted to open up an X value
			'for the modified point
			adjustmentMade = True
			' When the X order disagrees with the index order, the curve point is moved
			' adjustmentValue past modifiedX on the side that its index requires.
			adjustedPt = GetAdjustedPoint( _
			 If(curvePtPointNumber < modifiedPointNumber, modifiedX - adjustmentValue, modifiedX + adjustmentValue), allowYValuesToIncreaseAndDecrease,
			 modifiedY, curvePtPointNumber, modifiedPointNumber, _
			 curvePt, adjustmentValueY, isSlopePositive, _
			 adjustmentMade)
		End If
		' GetAdjustedPoint can set adjustmentMade through ByRef, so this can be True even when
		' the X value did not change.
		Return adjustmentMade
	End Function


	''' <summary>
	''' Gets the adjusted point for AdjustPoint
	''' </summary> 
	''' <param name="x">The new x value</param> 
	''' <param name="allowYValuesToIncreaseAndDecrease">Determines if Y values can be modified or not</param> 
	''' <returns></returns>
	''' <remarks></remarks>
	Private Shared Function GetAdjustedPoint( _
	 ByVal x As Double, _
	 ByVal allowYValuesToIncreaseAndDecrease As Boolean, _
	 ByVal modifiedY As Double, _
	 ByVal curvePtPointNumber As Integer, _
	 ByVal modifiedPointNumber As Integer, _
	 ByVal curvePt As PointPair, _
	 ByVal adjustmentValue As Double, _
	 ByVal isSlopePositive As Boolean, _
	 ByRef adjustmentMade As Boolean) _
	 As PointPair

		Dim adjustedPt As New PointPair
		' When Y may increase and decrease, slope enforcement never changes Y. Only X moves,
		' and adjustmentMade is left as the caller set it.
		If allowYValuesToIncreaseAndDecrease Then
			adjustedPt = New PointPair(x, curvePt.Y)
			Return adjustedPt
		End If

		' With equal Y values the curve point is pushed by adjustmentValue to the side that
		' the slope requires for its position relative to the modified point.
		If curvePt.Y = modifiedY Then
			'The Y values are the same
			adjustmentMade = True
			If isSlopePositive Xor curvePtPointNumber < modifiedPointNumber Then
				adjustedPt = New PointPair(x, _
				 modifiedY + adjustmentValue)
			Else
				adjustedPt = New PointPair(x, _
				 modifiedY - adjustmentValue)
			End If
		ElseIf IsPositiveTrend(curvePt.Y, modifiedY, curvePtPointNumber, modifiedPointNumber) And _
		 Not isSlopePositive Then
			'The slope is negative but the points generally go down as you move to the right on the graph - so they need to be adjusted
			adjustmentMade = True
			If curvePtPointNumber < modifiedPointNumber Then
				adjustedPt = New PointPair(x, _
				 modifiedY + adjustmentValue)
			Else
				adjustedPt = New PointPair(x, _
				 modifiedY - adjustmentValue)
			End If
		ElseIf Not IsPositiveTrend(curvePt.Y, modifiedY, curvePtPointNumber, modifiedPointNumber) And _
		 isSlopePositive Then

			'The slope is positive but the points generally go up as you move to the right on the graph - so they need to be adjusted

			adjustmentMade = True
			' Positive slope example: modified point 3 at Y 5, curve point 1 at Y 7,
			' adjustment 0.1. The trend is not positive and the curve point comes first, so
			' its Y becomes 4.9.
			If curvePtPointNumber < modifiedPointNumber Then
				adjustedPt = New PointPair(x, _
				 modifiedY - adjustmentValue)
			Else
				adjustedPt = New PointPair(x, _
				 modifiedY + adjustmentValue)
			End If
		Else
			'The slope requirement is meet for this X, Y combination so no changes
			'to the Y value are needed
			adjustedPt = New PointPair(x, curvePt.Y)
		End If
		Return adjustedPt
	End Function

	''' <summary>
	''' Tests if it is a positive trend
	''' </summary>
	''' <returns></returns> 
	''' <remarks></remarks>
	Private Shared Function IsPositiveTrend( _
	 ByVal curve As Double, _
	 ByVal modified As Double, _
	 ByVal curvePointNumber As Integer, _
	 ByVal modifiedPointNumber As Integer) As Boolean

		' True when the values are in the same order as the point numbers, with equal values
		' counting as in order. Equal point numbers always give False. For example
		' IsPositiveTrend(2, 5, 0, 3) is True.
		Return ((curve <= modified And curvePointNumber < modifiedPointNumber) Or (modified <= curve And modifiedPointNumber < curvePointNumber))

	End Function

	''' <summary>
	''' Adjusts x or y values if greater or less than
	''' min or max values; returns false if value out
	''' of range or true if ok.
	''' </summary>    
	''' <remarks></remarks>
	Public Shared Function ValidateRange(ByRef value As Double, ByVal min As Double, ByVal max As Double) As Boolean
		' value is ByRef and clamped to the nearer limit. The False result only reports that
		' clamping happened.
		ValidateRange = True

		If value > max Then
			value = max
			ValidateRange = False
		ElseIf value < min Then
			value = min
			ValidateRange = False
		End If
	End Function

	''' <summary>
	''' Keeps the point from going to the edges of the screen
	''' </summary>        
	''' <remarks></remarks>
	Public Shared Sub CheckDistanceFromEdges(ByVal i As Integer, ByVal curveInfo As CurveArgs, ByRef showRangeMsg As Boolean)

		With curveInfo
			'Set the row index column value.
			.Table.Rows(i).Item(.IndexColName) = i + 1
			' Each point keeps room for the points on either side of it. With 5 points,
			' XAxisMin 0, XAxisMax 10 and ValueInc 0.5, point 1 is held between 0.5 and 10 -
			' 0.5 * 3 = 8.5.
			Dim distFromLastPt As Integer = .PointPairList.Count - i - 1

			'Ensure x is within bounds of more than x distance from ends.                
			If .PointPairList(i).X > (.AxisInfo.XAxisMax - (.ValueInc) * distFromLastPt) Then
				.PointPairList(i).X = .AxisInfo.XAxisMax - (.ValueInc) * distFromLastPt
				showRangeMsg = True
			ElseIf .PointPairList(i).X < (.AxisInfo.XAxisMin + (.ValueInc) * i) Then
				.PointPairList(i).X = .AxisInfo.XAxisMin + (.ValueInc) * i
				showRangeMsg = True
			End If
			' The value is written to table row Count - 1 - i, the mirror of point i, not to
			' row i.
			.Table.Rows(.PointPairList.Count - 1 - i).Item(.XColName) = Format(.PointPairList(i).X, .ValueFormat)

			'Ensure y is within bounds of more than ValueInc x from ends.                
			Dim minYIndex As Integer
			Dim maxYIndex As Integer
			' Positive slope example with 4 points, Y axis 0 to 10 and ValueInc 1: point 0 is
			' held between 0 and 7, and point 3 between 3 and 10. Negative slope swaps the two
			' indexes.
			If .IsPositiveSlope Then
				'If it is positive, then Min is at the last index, and max is at the first index
				minYIndex = .PointPairList.Count - i - 1
				maxYIndex = i
			Else
				'If it is negative, then Min is at the first index, and max is at the last Index
				minYIndex = i
				maxYIndex = .PointPairList.Count - i - 1
			End If
			If .PointPairList(i).Y > (.AxisInfo.YAxisMax - (.ValueInc) * minYIndex) Then

				.PointPairList(i).Y = .AxisInfo.YAxisMax - (.ValueInc) * minYIndex
				showRangeMsg = True
			ElseIf .PointPairList(i).Y < (.AxisInfo.YAxisMin + (.ValueInc) * maxYIndex) Then

				.PointPairList(i).Y = .AxisInfo.YAxisMin + (.ValueInc) * maxYIndex
				showRangeMsg = True
			End If

			.Table.Rows(.PointPairList.Count - 1 - i).Item(.YColName) = Format(.PointPairList(i).Y, .ValueFormat)
		End With
	End Sub

	''' <summary>
	''' Handles the event when the positive and negative slope checkbox is changed
	''' </summary>                
	''' <remarks></remarks>
	Public Shared Sub SlopeChanged(ByVal curveInfo As CurveArgs, ByVal positiveSlopeChecked As Boolean)
		With curveInfo
			'Reverse the Y values only if the slope direction changes.
			If positiveSlopeChecked Then
				' Y values are reversed only when the direction actually changes, so repeated
				' checks do nothing.
				If Not curveInfo.IsPositiveSlope Then
					.IsPositiveSlope = True
					ReverseYValues(curveInfo)
				End If
			Else
				If curveInfo.IsPositiveSlope Then
					.IsPositiveSlope = False
					ReverseYValues(curveInfo)
				End If
			End If

			If .IsPositiveSlope Then
				' SlopeDirection fills the slope messages shown by ModifyPoints.
				.SlopeDirection = MLString.ml_string(477, "an increasing")
			Else
				.SlopeDirection = MLString.ml_string(478, "a decreasing")
			End If
		End With

	End Sub

	''' <summary>
	''' Reverses the Y values when the slope checkboxes are changed
	''' </summary>                
	''' <remarks></remarks>
	Private Shared Sub ReverseYValues(ByRef curveInfo As CurveArgs)

		With curveInfo

			'Sort the PointPairList
			Sort(.PointPairList)

			' X values stay in place and Y values are paired in reverse order. For example
			' (1,2),(2,5),(3,9) becomes (1,9),(2,5),(3,2).
			Dim ppl As New PointPairList
			Dim i As Integer
			For i = 0 To curveInfo.PointPairList.Count - 1
				Dim x As Double = .PointPairList(i).X
				Dim y As Double = .PointPairList(.PointPairList.Count - 1 - i).Y
				ppl.Add(x, y)
			Next
			ppl.Sort(SortType.XValues)
			' A new list replaces the old one, so anything still holding the old instance
			' keeps the old values. At least one point is needed for ppl(0) below.
			.PointPairList = ppl

			'Don't change original data - the curve has a modification that wasn't saved to
			'memory or to the database, which is the easiest way to let the user know that the 
			'setting has been modified.
			.DataDirty = True

			'This will ensure that the modified points will be adjusted
			'with the new slope direction
			ModifyPoints(curveInfo, _
			 0, _
			 ppl(0).X, _
			 ppl(0).Y, _
			 0, _
			 False, _
			 False)

		End With

	End Sub
#End Region

#Region " Mouse Move "
	''' <summary>
	''' Holds the mouse event for the curve screens   
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub ZedGraphControl_MouseDown(ByVal e As MouseEventArgs, ByVal curveInfo As CurveArgs, ByVal args As DragArgs, ByVal grid As BaslerDataGrid)

		Try
			If args.DragTurnedOn = True Then

				Dim p As PointF = New PointF(e.X, e.Y)
				Dim gp As GraphPane = curveInfo.GraphPane

				' Is the mouse point close enough to a curve item?
				If gp.Rect.Contains(p) AndAlso gp.FindNearestPoint(p, args.DragCurve, args.DragIndex) Then

					Dim pt As PointPair = args.DragCurve.Points(args.DragIndex)

					'If the PointPair's tag is "Disable", then don't drag
					If (pt.Tag Is Nothing) OrElse (pt.Tag.ToString <> "Disable") Then
						'Clear any old messages
						curveInfo.ChangeMsgLbl("", False)

						'Make sure the curve exists...
						args.DragCurve = curveInfo.GraphPane.CurveList(0)

						InitMouseMoveValues(p, curveInfo.GraphPane, args, curveInfo.Table, grid, curveInfo.ShowXValuesInDecreasingOrder)
					End If
				End If

			End If
		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try

	End Sub

	''' <summary>
	''' Initializes the mouse move values   
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub InitMouseMoveValues( _
	 ByVal mousePoint As PointF, _
	 ByVal graphPane As GraphPane, _
	 ByVal args As DragArgs, _
	 ByVal table As DataTable, _
	 ByVal grid As BaslerDataGrid, _
	 ByVal showXValuesInDecreasingOrder As Boolean)

		args.StartPair = args.DragCurve.Points(args.DragIndex)
		' MoveEntireCurve offsets every point from StartPoints, so it must hold the positions
		' from mouse-down for the whole drag.
		args.StartPoints = New PointPairList(args.DragCurve.Points)
		args.IsDragPoint = True
		args.Startpt = mousePoint
		graphPane.ReverseTransform(mousePoint, args.StartX, args.StartY)

		For i As Integer = 0 To table.Rows.Count - 1
			grid.Rows(i).Selected = False
		Next

		' Grid rows are the mirror of curve indexes when X is shown in decreasing order.
		Dim gridIndex As Integer = IIf(showXValuesInDecreasingOrder, args.DragCurve.Points.Count() - 1 - args.DragIndex, args.DragIndex)

		grid.Rows(gridIndex).Selected = True
		grid.CurrentCell = grid.Item(grid.CurrentCell.ColumnIndex, gridIndex)
	End Sub

	''' <summary>
	''' Holds the mouse event for the curve screens   
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub ZedGraphControl_MouseMove(ByVal e As MouseEventArgs, ByVal args As DragArgs, ByVal curveInfo As CurveArgs, ByVal zedGraph As ZedGraphControl)
		Try
			If args.DragTurnedOn = True Then
				If args.IsDragPoint Then

					Dim xMouse As Double, yMouse As Double
					Dim p As PointF = New PointF(e.X, e.Y)

					curveInfo.GraphPane.ReverseTransform(p, xMouse, yMouse)

					Dim x As Double = CDbl(Format(xMouse, curveInfo.ValueFormat)), _
					 y As Double = CDbl(Format(yMouse, curveInfo.ValueFormat))

					' The modifier test is an exact match. Shift+Ctrl matches neither branch
					' and drags a single point.
					If Control.ModifierKeys = Keys.Shift Then

						' Shift-Drag will move the entire curve.                        
						Dim deltaX As Double = e.X - args.Startpt.X
						Dim deltaY As Double = e.Y - args.Startpt.Y

						MoveEntireCurve(deltaX, deltaY, args, curveInfo.AxisInfo, curveInfo.ValueFormat, curveInfo.ValueInc, curveInfo)

						'CTRL-DRAG implies horizontal or vertical movement.
					ElseIf Control.ModifierKeys = Keys.Control Then

						' CTRL-Drag will move the entire curve
						Dim deltaX As Double = e.X - args.Startpt.X
						Dim deltaY As Double = e.Y - args.Startpt.Y

						' Only the larger pixel movement is kept. 30 px right and 10 px down
						' gives a purely horizontal move.
						If Math.Abs(e.Y - args.Startpt.Y) > Math.Abs(e.X - args.Startpt.X) Then
							deltaX = 0
						Else
							deltaY = 0
						End If

						MoveEntireCurve(deltaX, deltaY, args, curveInfo.AxisInfo, curveInfo.ValueFormat, curveInfo.ValueInc, curveInfo)

					Else

						' A dragged point is clamped only to the axis minimums. The maximums
						' and the slope are enforced by ModifyPoints when the mouse is
						' released.
						If x < curveInfo.AxisInfo.XAxisMin Then x = curveInfo.AxisInfo.XAxisMin
						If y < curveInfo.AxisInfo.YAxisMin Then y = curveInfo.AxisInfo.YAxisMin

						Dim point As New PointPair(x, y)

						args.DragCurve.Points(args.DragIndex).X = point.X
						args.DragCurve.Points(args.DragIndex).Y = point.Y
					End If

					' Force a redraw
					zedGraph.Refresh()
				End If

			End If

		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try
	End Sub

	Private Shared Sub MoveEntireCurve( _
	 ByVal deltaX As Double, _
	 ByVal deltaY As Double, _
	 ByVal args As DragArgs, _
	 ByVal axisInfo As AxisArgs, _
	 ByVal formatString As String, _
	 ByVal valueInc As Double, _
	 ByVal curveInfo As CurveArgs)


		' Shift-Drag will move the entire curve
		Dim i As Integer
		For i = 0 To args.DragCurve.Points.Count - 1

			Dim realPt As New PointF(Convert.ToSingle(args.StartPoints(i).X), Convert.ToSingle(args.StartPoints(i).Y))
			Dim curPt As PointF
			' Each start point is moved in pixels and converted back, so on a log axis every
			' point moves by the same factor rather than the same amount.
			curPt = ZedGraph.Location.Transform(curveInfo.GraphPane, _
			 CType(realPt.X, Double), CType(realPt.Y, Double), ZedGraph.CoordType.AxisXYScale)


			Dim modPt As New PointF(curPt.X + CSng(deltaX), curPt.Y + CSng(deltaY))

			Dim x As Double
			Dim y As Double
			curveInfo.GraphPane.ReverseTransform(modPt, x, y)

			x = CDbl(Format(x, curveInfo.ValueFormat))
			y = CDbl(Format(y, curveInfo.ValueFormat))

			' The lower X limit grows by ValueInc for each index so that the points keep their
			' order and spacing at the left edge.
			If x < axisInfo.XAxisMin + (valueInc * i) Then
				x = axisInfo.XAxisMin + (valueInc * i)
			End If
			If y < axisInfo.YAxisMin Then
				y = axisInfo.YAxisMin
			End If

			Dim point As New PointPair(x, y)

			args.DragCurve.Points(i).X = point.X
			args.DragCurve.Points(i).Y = point.Y
		Next

	End Sub

#End Region

#Region " Mouse Up "
	''' <summary>
	''' Resets some flags when the mouse move is down 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub ZedGraphControl_MouseUp(ByVal args As DragArgs, ByVal curveInfo As CurveArgs)

		Try
			If args.DragTurnedOn = True Then

				If args.IsDragPoint Then
					' Cleared first so that MouseMove events after the release no longer move
					' points.
					args.IsDragPoint = False

					'Moves the points into the pointpairlist 
					curveInfo.PointPairList = args.DragCurve.Points

					'Don't change original data
					curveInfo.DataDirty = True

					'This will ensure that the modified points will be 
					'adjusted with the new slope direction
					ModifyPoints(curveInfo, _
					 args.DragIndex, _
					 CDbl(args.DragCurve(args.DragIndex).X), _
					 CDbl(args.DragCurve(args.DragIndex).Y), _
					 0, _
					 False, _
					 False)
				End If
			End If
		Catch ex As Exception
			curveInfo.ExceptionHandler(ex, True)
		End Try

	End Sub
#End Region

#Region " Lists "
	''' <summary>
	''' Checks to see if the X and Y items in the 
	''' are the same in the Pointpairlists.      
	''' </summary>
	''' <param name="listA"></param>
	''' <param name="listB"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function IsPointListEqual(ByVal listA As IPointList, ByVal listB As IPointList) As Boolean

		IsPointListEqual = False

		'make certain lists are the same length
		If listA.Count = listB.Count Then
			' Lists of different lengths are never equal.
			IsPointListEqual = True
			'for each item in the list, make certain both point lists have
			'the same values.  Otherwise return false
			If TypeOf (listA) Is PointPairList AndAlso TypeOf (listB) Is PointPairList Then

				Dim ppb As PointPairList = CType(listA, PointPairList)
				Dim ppa As PointPairList = CType(listB, PointPairList)
				IsPointListEqual = ppb.Equals(ppa)
			Else
				Dim i As Integer
				For i = 0 To listA.Count - 1
					If Not listA(i).Equals(listB(i)) Then
						IsPointListEqual = False
						Exit For
					End If
				Next
			End If
		End If
	End Function
#End Region

#Region " Sort "
	''' <summary>
	''' Sorts the points in the pointairlist for the graph and Ascending trend 
	''' </summary>
	''' <remarks></remarks>
	Public Shared Sub Sort(ByRef Points As PointPairList)

		' Sorts by X, then reorders each run of equal X by ascending Y. For example
		' (1,5),(1,2),(2,3) becomes (1,2),(1,5),(2,3). Points are written back into the same
		' list, so callers keep their reference.
		Points.Sort(SortType.XValues)

		Dim i As Integer = 0
		Dim j As Integer = 0
		Dim sortedPoints As New PointPairList

		Do While i < Points.Count - 1
			j = i

			'find two points with the same x value
			Do While j < Points.Count - 1
				' A run starts when two neighbours share an X. Every point of the run,
				' including the first point after it with a different X, is collected before
				' the Y sort.
				If Points.Item(j).X = Points.Item(j + 1).X Then

					sortedPoints.Add(Points.Item(j))

					'continue loop if there are more values
					j += 1
					If j <> Points.Count - 1 Then
						Continue Do
					End If

					'it is the last item..save the remaining count 
					sortedPoints.Add(Points.Item(j))

					'break out of loop 
					Exit Do
				ElseIf sortedPoints.Count > 0 Then

					'at this point, the list isn't sorted.  finish off this
					'section of items and try again later.
					sortedPoints.Add(Points.Item(j))
					Exit Do
				End If

				'nothing to sort at index i
				Exit Do
			Loop

			'sort and add the sorted items into the list
			If sortedPoints.Count > 0 Then

				' Only the collected run is sorted by Y and written back from index i. This
				' advances i past the run, so points that were never collected are not
				' touched.
				sortedPoints.Sort(SortType.YValues)
				For Each pt As PointPair In sortedPoints
					Points.Item(i) = pt
					i += 1
				Next
				sortedPoints.Clear()
			Else
				i += 1
			End If
		Loop
		sortedPoints = Nothing
	End Sub
#End Region

End Class
