Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports ZedGraph
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Drawing.Printing
Imports Basler.TracerX

''' <summary>
''' This class extends the BaseSettingsController class by adding properties and functionality true for
''' all derived Sender Curve controllers
''' </summary>
''' <remarks></remarks>

Public MustInherit Class BaseSenderCurveController
	Inherits BaseSettingsController
#Region "Constants and Private Variables"
	' Set constants for maximum and minimum number of curve points
	Private Const MAX_NUM_POINTS = 11, MIN_NUM_POINTS = 11
	''' <summary>
	''' Written to GraphPane.Default.NearestTol, a static default shared by every GraphPane in the
	''' process.
	''' </summary>
	Private Const NEAREST_TOT = 0.1

	' Set the current version of the curve
	Protected Const CURRENT_VERSION = "Version 1"

	' The maximum number of iterations allowed in a recursive function during validation of points on the grid
	Private Const MAX_MODIFY_POINTS_ITERATION = 150

	' Keep track of the size of the columns that are input buffers
	Protected Const PT_COL_MIN_WIDTH As Integer = 30, X_COL_MIN_WIDTH As Integer = 70, Y_COL_MIN_WIDTH As Integer = 70

	' Keep track if the slope is positive or negative
	Protected _isPositiveSlope As Boolean

	' Keep track if decimal point is allowed
	Protected _allow_decimal_point As Boolean

	' Keep track of the row and column index that the edit control is using
	Private _editingControlRowIndex, _editingControlColumnIndex As Integer

	' Define the alllowable x and y increments
	Protected _x_Value_Inc As Double = 1, _y_Value_Inc As Double = 1
	' Define the format to be used for each set of values
	Protected _x_Value_Format As String = "0", _y_Value_Format As String = "0"
	' Max and min for each axis
	Private _xAxisMax, _xAxisMin, _yAxisMax, _yAxisMin As Double
	''' <summary>
	''' The limits as unit-aware values. The private fields above cache their converted Values.
	''' </summary>
	Protected xAxisMax, xAxisMin, yAxisMax, yAxisMin As UnitizedValue

	' The labels for the graph and axes
	Protected _graphLbl As String = ""
	Protected _xAxisLbl As String = ""
	Protected _yAxisLbl As String = ""
#End Region

	Protected _xColumnName As String = ""
	Protected _yColumnName As String = ""

	Protected _desc As String = ""
	Protected _fileType As String = "", _fileDesc As String = ""
	Protected _curveType As String

	' Keep track of the default curves (keyed by name)
	Protected _defaultCurves As New Hashtable()

	' Keep track of slope direction text for validation errors
	Protected _slopeDirection As String = ""

	' This is the view which is set in the Initialize() method
	Protected WithEvents _view As SenderCurveView

	' Used for printing
	Private WithEvents _printDoc As PrintDocument

	' Keep track of the old base values so that it can be
	' determine if the system units has changed.
	Protected _oldSystemUnits As IApplication.SystemUnitModes = IApplication.SystemUnitModes.Primary

	Protected _factoryCurve As PointPairList

#Region "Protected Properties"
	' Keep the list of screen's PointPairs for the ZedGraphControl
	Protected _pointPairList As New PointPairList()

	' Keep track of transaction change event
	Private _transactionInProgress As Boolean

	' Flags to specify if negative or fractional numbers are allowed on each axes
	Private _AllowNegativeXValues As Boolean '+++ changed to default false
	Private _AllowNegativeYValues As Boolean '+++ changed to default false
	Private _AllowFractionalXValues As Boolean '+++ changed to default false
	Private _AllowFractionalYValues As Boolean        '+++ changed to default false

	Protected Property AllowNegativeXValues() As Boolean
		Get
			Return _AllowNegativeXValues
		End Get
		Set(ByVal Value As Boolean)
			_AllowNegativeXValues = Value
		End Set
	End Property

	Protected Property AllowNegativeYValues() As Boolean
		Get
			Return _AllowNegativeYValues
		End Get
		Set(ByVal Value As Boolean)
			_AllowNegativeYValues = Value
		End Set
	End Property

	Protected Property AllowFractionalXValues() As Boolean
		Get
			Return _AllowFractionalXValues
		End Get
		Set(ByVal Value As Boolean)
			_AllowFractionalXValues = Value
		End Set
	End Property

	Protected Property AllowFractionalYValues() As Boolean
		Get
			Return _AllowFractionalYValues
		End Get
		Set(ByVal Value As Boolean)
			_AllowFractionalYValues = Value
		End Set
	End Property

	''' <summary>
	''' The base returns False. The value is passed to CurveUtils.AdjustPoint on every adjustment.
	''' </summary>
	Protected Overridable ReadOnly Property AllowYValueToIncreaseAndDecrease() As Boolean
		Get
			Return False
		End Get
	End Property
#End Region

#Region "Initialize Method"
	''' <summary>
	''' Initialize the BaseSenderCurveController Object
	''' </summary>
	''' <remarks></remarks>
	Protected Overrides Sub Initialize(ByVal app As IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		' Set the View
		_view = DirectCast(Me.View, SenderCurveView)

		' Call my base class
		MyBase.Initialize(app, viewNameSuffix, viewText)

		' CreateGraph needs _view and reads the first and last points, so it runs after the base
		' initialization and before the slope check.
		CreateGraph()

		' Set the first row to selected
		_view.uiDataGrid.Rows(0).Selected = True

		' Check if the slope has changed
		SlopeChanged()

		' Build the list of default curves
		InitDefaultCurves(_defaultCurves)

		' Skipped when the grid has fewer than 3 columns.
		InitializeDataGrid()
	End Sub

#End Region

#Region "Event Handlers"
	Public Sub uiPrint_Click()
		_printDoc = New PrintDocument()
		Using pd As New PrintDialog()
			pd.Document = _printDoc
			pd.UseEXDialog = True
			If (pd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
				_printDoc.Print()
			End If
		End Using
	End Sub

	''' <summary>
	''' Draws the graph unscaled, centered in the margins. Example: margin width 650 and image width
	''' 500 puts x at the left margin plus 75.
	''' </summary>
	Private Sub _printDoc_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles _printDoc.PrintPage
		' Create an image of the control
		Dim img As Image = _view.uiZedGraphControl.GetImage()

		' Scale the image and center it
		Dim x As Integer = e.MarginBounds.X + (e.MarginBounds.Width - img.Width) \ 2
		' An image larger than the margins gets a negative offset and overlaps them.
		Dim y As Integer = e.MarginBounds.Y + (e.MarginBounds.Height - img.Height) \ 2

		e.Graphics.DrawImage(img, x, y)

		' We have a one-page document
		e.HasMorePages = False
	End Sub

	''' <summary>
	''' Column 1 is Y and column 2 is X. Column 0 allows neither a sign nor the per-axis decimal
	''' point. Digits and control keys such as Backspace pass, while Enter is blocked.
	''' </summary>
	Private Sub DataGridKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
		Dim TextBoxDecimalPointSymbol As Char = FormatUtils.GetRegionalDecimalSeparator()(0)
		Dim txtbox = CType(sender, TextBox)

		' If the user selects all the text before going to the next cell, SelectedText will be empty,
		' but we want to consider the text as replaced for the rules below.
		Dim currentText As String = txtbox.Text
		' Fully selected text counts as empty, so a sign can start the replacement.
		If txtbox.SelectedText = currentText Then
			currentText = ""
		End If
		Dim canAddMinusSign As Boolean = False

		' A decimal point is allowed by the screen-wide flag or by the flag for the edited axis.
		Dim canAddDecimalPoint As Boolean = _allow_decimal_point
		If _editingControlColumnIndex = 1 Then
			canAddMinusSign = AllowNegativeYValues
			canAddDecimalPoint = canAddDecimalPoint Or AllowFractionalYValues
		ElseIf (_editingControlColumnIndex = 2) Then
			canAddMinusSign = AllowNegativeXValues
			canAddDecimalPoint = canAddDecimalPoint Or AllowFractionalXValues
		End If

		' Only one decimal separator is accepted, using the regional symbol. Returning leaves the
		' key unhandled, so it is typed.
		If canAddDecimalPoint And (e.KeyChar = TextBoxDecimalPointSymbol) And (currentText.IndexOf(TextBoxDecimalPointSymbol) = -1) Then
			Return
		End If

		' Check if is is a digit and if not then check if it is a hyphen and if not then check if it is a control character
		If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
			' The digit is allowed, but don't allow the enter key, so set handled to true if enter is pressed
			If e.KeyChar = vbCr Then
				' User pressed enter, don't allow
				e.Handled = True
			End If
		ElseIf canAddMinusSign And (e.KeyChar = "-") And currentText = "" Then
			' A sign may be entered
		Else
			' User pressed some other key, don't allow
			e.Handled = True
		End If

	End Sub

	Private Delegate Sub AutoScrollPositionDelegate(ByVal p As Point)

	Public Sub uiZedGraphControl_Enter()
		' Fix for ZedGraph refresh bug
		' This code forces the control to scroll to the top
		Dim d As New AutoScrollPositionDelegate(AddressOf SetAutoScrollPosition)
		' AutoScrollPosition reads back as negative offsets but is set with positive ones. The
		' reset is queued with BeginInvoke so it runs after the focus change completes.
		CType(_view, Control).BeginInvoke(d, New Object() {_view.AutoScrollPosition})
	End Sub

	Private Sub SetAutoScrollPosition(ByVal p As Point)
		p.X = Math.Abs(p.X)
		p.Y = Math.Abs(p.Y)
		_view.AutoScrollPosition = p
	End Sub

	Friend Sub uiDataGrid_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs)
		' Set the row and column index values
		_editingControlRowIndex = e.RowIndex
		_editingControlColumnIndex = e.ColumnIndex

		IsDirty = True
	End Sub

	Public Sub uiDataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
		' The grid reuses its editing control. Removing the handler first keeps it attached only
		' once.
		RemoveHandler _view.uiDataGrid.EditingControl.KeyPress, AddressOf DataGridKeyPress
		AddHandler _view.uiDataGrid.EditingControl.KeyPress, AddressOf DataGridKeyPress
	End Sub

	Public Sub uiCopy_Click()
		Try
			Clipboard.SetDataObject(CreateTabDelimitedDataString(vbCrLf))
		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	''' <summary>
	''' Builds grid order, top row first, as Pt., Y and X separated by tabs, with no trailing row
	''' delimiter. Any error returns an empty string.
	''' </summary>
	Protected Function CreateTabDelimitedDataString(ByVal rowDelimiter As String) As String
		Dim rtnStr As String = ""
		Try
			rtnStr += _view.DataTable1.Rows(0).Item(0).ToString
			Dim i, j As Integer
			For i = 1 To _view.DataTable1.Columns.Count - 1
				rtnStr += vbTab + _view.DataTable1.Rows(0).Item(i).ToString
			Next

			For j = 1 To _view.DataTable1.Rows.Count - 1
				rtnStr += rowDelimiter + _view.DataTable1.Rows(j).Item(0).ToString
				For i = 1 To _view.DataTable1.Columns.Count - 1
					rtnStr += vbTab + _view.DataTable1.Rows(j).Item(i).ToString
				Next
			Next
		Catch ex As Exception
			Log.Error(ex)
			rtnStr = ""
		End Try
		Return rtnStr
	End Function

	Public Sub uiPaste_Click()
		Try
			_view.uiMsgLabel.Text = ""
			_view.uiMsgLabel.Visible = False
			' With no text on the clipboard, GetData returns Nothing. ToString then throws, the
			' exception is logged and IsDirty is not set.
			Dim str As String = Clipboard.GetDataObject.GetData(DataFormats.StringFormat).ToString()
			ParseTabDelimitedDataString(str, vbLf, vbCr, Clipboard.GetDataObject.GetDataPresent(DataFormats.CommaSeparatedValue))
			IsDirty = True
		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	Private Sub ParseTabDelimitedDataString(ByVal data As String, ByVal rowDelimiter As String, ByVal trimStr As String, Optional ByVal isCommaSeparatedFormat As Boolean = False)
		Try
			' The text is split on LF. The caller passes CR as trimStr, so CRLF line ends lose
			' their CR.
			Dim rows() As String = data.Split(rowDelimiter.ToCharArray)
			If (isCommaSeparatedFormat) Then
				' With offset 1, 12 pieces are required and only the first 11 are parsed. The last
				' piece is ignored.
				ParseTabDelimitedDataStringHelper(rows, 1, trimStr) ' Copy only 1st 11 rows from the row 'i+1'
			Else
				ParseTabDelimitedDataStringHelper(rows, 0, trimStr) ' Copy only 1st 11 rows from the row 'i'
			End If
			Dim cnt As Integer = _view.DataTable1.Rows.Count

			' The pasted grid values are pulled into the points first, then each point is
			' revalidated in index order.
			RefreshGraph()

			' Make sure all of the points are within range
			Dim i As Integer
			For i = 0 To _pointPairList.Count - 1
				ModifyPoints(_pointPairList, i, _pointPairList(i).X, _pointPairList(i).Y, 0)
			Next
		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	Public Function ParseTabDelimitedDataStringHelper(ByVal rows() As String, ByVal rowOffset As Integer, ByVal trimStr As String) As Boolean
		Dim success As Boolean = True
		Try
			Dim rowI As Integer = 0
			' Exactly 11 + rowOffset pieces are required. Example: 10 lines pasted with offset 0
			' reports "Cannot insert 10 row(s)".
			If rows.Length > 11 + rowOffset OrElse rows.Length < 11 + rowOffset Then
				_view.uiMsgLabel.Text = String.Format(MLString.ml_string(4268, "Cannot insert {0} row(s) of data."), (rows.Length - rowOffset).ToString())
				_view.uiMsgLabel.Visible = True
				Return False
			End If
			' Rows are written to the table one by one. When a row fails, the rows before it stay
			' changed.
			For rowI = 0 To rows.Length - 1 - rowOffset
				If success Then
					success = ParseTabDelimitedRow(rowI, rows(rowI).TrimEnd(trimStr.ToCharArray))
				Else
					Exit For
				End If
			Next
		Catch ex As Exception
			Log.Error(ex)
		End Try
		Return success
	End Function

	''' <summary>
	''' Accepts 2 or 3 tab-separated values, aligned to the right. The last value is X, the one
	''' before it is Y, and a third leading value goes to Pt. Column colI + 3 - cols.Length maps a
	''' 2-value row to columns 1 and 2.
	''' </summary>
	Public Function ParseTabDelimitedRow(ByVal i As Integer, ByVal row As String) As Boolean
		Dim success As Boolean = True
		Try
			Dim cols() As String = row.Split(vbTab.ToCharArray())
			Dim colI As Integer
			' Any other count, including a blank row, fails with a message and leaves that row
			' unchanged.
			Select Case cols.Length
				Case 2, 3
					Dim isPointChanged As Boolean = False
					For colI = 0 To cols.Length - 1
						If IsNumeric(cols(colI)) Then
							' The string is converted to Double for the comparison. Only the X and
							' Y positions are clamped. A Pt. value is written without range
							' checks.
							If colI = cols.Length - 1 AndAlso cols(colI) > _xAxisMax Then
								cols(colI) = _xAxisMax.ToString()
								isPointChanged = True
							ElseIf colI = cols.Length - 1 AndAlso cols(colI) < _xAxisMin Then
								cols(colI) = _xAxisMin.ToString()
								isPointChanged = True
							ElseIf colI = cols.Length - 2 AndAlso cols(colI) > _yAxisMax Then
								cols(colI) = _yAxisMax.ToString()
								isPointChanged = True
							ElseIf colI = cols.Length - 2 AndAlso cols(colI) < _yAxisMin Then
								cols(colI) = _yAxisMin.ToString()
								isPointChanged = True
							End If
							Dim valueFormat As String = _x_Value_Format
							If colI = cols.Length - 2 Then valueFormat = _y_Value_Format
							' Example: the row "1<Tab>150<Tab>12.4" with format "0" writes Pt. 1,
							' Y 150 and X 12.
							_view.DataTable1.Rows(i).Item(colI + 3 - cols.Length) = Format(CDbl(cols(colI)), valueFormat)
						Else
							Dim name As String = ""
							Select Case colI + 3 - cols.Length
								Case 1 'Y
									name = _yAxisLbl
								Case 2 'X
									name = _xAxisLbl
							End Select
							_view.uiMsgLabel.Text = String.Format(MLString.ml_string(502, "The '{0}' value '{1}' at index {2} is not a positive numeric value.  The value 0 was used instead."), name, cols(colI), i + 1)
							_view.uiMsgLabel.Visible = True
							' The rest of this row is still parsed. The False return stops the
							' caller before the next row.
							success = False
							_view.DataTable1.Rows(i).Item(colI + 3 - cols.Length) = "0"
						End If
					Next

					If isPointChanged Then
						_view.uiMsgLabel.Text = String.Format(MLString.ml_string(503, "Points must be between {0} and {1} {2} and between {3} and {4} {5}.  The necessary adjustments to the graph were made."), _
							   _xAxisMin.ToString(), _xAxisMax.ToString(), _xAxisLbl, _yAxisMin.ToString(), _yAxisMax.ToString(), _yAxisLbl)
						_view.uiMsgLabel.Visible = True
					End If
				Case Else
					_view.uiMsgLabel.Text = String.Format(MLString.ml_string(504, "Cannot insert {0} column(s) of data."), cols.Length.ToString())
					_view.uiMsgLabel.Visible = True
					success = False
			End Select
		Catch ex As Exception
			Log.Error(ex)
			success = False
		End Try
		Return success
	End Function

	''' <summary>
	''' The menu opens just below the button's bottom edge. Without the menu, the file dialog opens
	''' directly.
	''' </summary>
	Public Sub uiLoadCurve_Click()
		If IsLoadMenuEnabled() Then
			' Get the cursor's current position
			Dim cp As Drawing.Point = New System.Drawing.Point(0, _view.uiLoadCurve.Height)
			' Relative to this position, display the context menu
			_view.uiLoadMenu.Show(_view.uiLoadCurve, cp)
		Else
			OpenCurveDialog(Nothing, Nothing)
		End If
	End Sub
#End Region

#Region "Default Curve(s)"
	' Make a list of the default curves
	Private Sub InitDefaultCurves(ByVal list As Hashtable)
		' The hashtable is cleared and menu items are appended.
		list.Clear()
		Try
			Dim db As New DataLibrary.MainDatabase(App.DatabaseFileNamenPath)

			' Note: Assumes that for each curve name there is an 'XValues' 
			' string and a 'YValues' both of the same length with each value 
			' separated by a comma
			Dim cmd As String
			' Quotes are doubled so a quote in the curve type stays inside the filter literal.
			cmd = String.Format("CurveType = '{0}'", Replace(_curveType, "'", "''"))
			Using dr As IDataReader = db.ReadData(db.ReadAllDataFromTableWhereCommand("DefaultSenderCurves", cmd))
				While dr.Read()
					Dim xValues As String() = dr("XValues").ToString().Split(New Char() {","c})
					Dim yValues As String() = dr("YValues").ToString().Split(New Char() {","c})

					Dim curveList As New ArrayList
					For i As Integer = 0 To xValues.Length - 1
						Dim pt As New CurvePoint(CDbl(xValues(i)), CDbl(yValues(i)))
						curveList.Add(pt)
					Next

					Dim curveName As String = dr("CurveName").ToString()
					Dim newCurve As New CurveInfo(curveList, CBool(dr("IsSlopePositive")), CURRENT_VERSION)
					' A duplicate curve name makes Add throw. Reading stops, and the "Load from
					' file..." item is not added.
					list.Add(curveName, newCurve)

					Dim item As BaslerMenuItem
					' The menu text is localized, but the tag keeps the database name used as the
					' hashtable key.
					If curveName.ToUpper() = "DEFAULT" Then
						' Set a special name for default curve
						item = New BaslerMenuItem(MLString.ml_string(4178, "Default"), curveName, AddressOf LoadDefaultCurve)
					Else
						item = New BaslerMenuItem(curveName, curveName, AddressOf LoadDefaultCurve)
					End If
					_view.uiLoadMenu.MenuItems.Add(item)
				End While
			End Using

			Dim uiOpenCurve As New BaslerMenuItem(MLString.ml_string(481, "Load from file..."), "", AddressOf OpenCurveDialog)
			_view.uiLoadMenu.MenuItems.Add(uiOpenCurve)

		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	Private Sub LoadDefaultCurve(ByVal sender As Object, ByVal e As EventArgs)
		Dim item As BaslerMenuItem = CType(sender, BaslerMenuItem)

		' Get the parameters needed to set up the default curve. The default curve 
		' information was stored in this class when the view was initialized
		Dim curvePoints As CurveInfo = DirectCast(_defaultCurves(item.Tag), CurveInfo)

		' Convert DefaultCurvePoints to PointPairList
		SetDefaultSystemUnits()
		' Units are reset before conversion so stored curve values are converted as base values.
		Dim ppl As PointPairList = ConvertArrayListToPointPairList(curvePoints.Points)
		ConvertToSystemUnits(ppl, curvePoints.IsSlopePositive)
		_view.uiCurveLabel.Text = item.Text

		' Set the default curve as dirty, so the user has a chance to save it to the device
		IsDirty = True
	End Sub

	Private Sub OpenCurveDialog(ByVal sender As Object, ByVal e As EventArgs)
		Dim result As DialogResult = DialogResult.Cancel
		Dim fileName As String = String.Empty

		' Get the file name
		Using openDialog As New OpenFileDialog()
			With openDialog
				.Filter = _fileDesc & " (*." & _fileType & ")|*." & _fileType & ""
				.FilterIndex = 1
				.RestoreDirectory = True
				.Title = String.Format(MLString.ml_string(482, "Choose a {0} To Open..."), _fileDesc)
				.InitialDirectory = App.GetMRUPath(DeviceMRUList.KeyTypes.CurveFilePath)
			End With

			result = openDialog.ShowDialog()
			fileName = openDialog.FileName
		End Using

		If result = Windows.Forms.DialogResult.OK Then
			' Remember the path to this file for the next time an open/save dialog is invoked.
			App.UpdateMRUPath(DeviceMRUList.KeyTypes.CurveFilePath, Path.GetDirectoryName(fileName))

			' An unreadable file shows a warning, but IsDirty is still set below.
			Dim curve As CurveInfo = ReadCurveFile(fileName)
			If (curve Is Nothing) Then
				' Invalid file
				MessageBox.Show(_view, MLString.ml_string(2172, "Invalid file format"), String.Format(MLString.ml_string(484, "This file is not a valid {0}"), _fileDesc), MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Else
				SetDefaultSystemUnits()
				Dim PPL As PointPairList = ConvertArrayListToPointPairList(curve.Points)
				ConvertToSystemUnits(PPL, curve.IsSlopePositive)
				_view.uiCurveLabel.Text = Path.GetFileName(fileName)
			End If

			'set Dirty
			IsDirty = True
		End If
	End Sub

	''' <summary>
	''' Any failure returns Nothing, including a missing file, other content or a failed cast. The
	''' stream is always closed.
	''' </summary>
	Private Shared Function ReadCurveFile(ByVal fileName As String) As CurveInfo
		Dim curve As CurveInfo = Nothing
		Dim fnew As FileStream = Nothing

		Try
			' Deserialize the curve from the file.
			' Use the same serializer to deserialize that was used to serialize.
			Dim formatter As New BinaryFormatter
			formatter.Binder = New CurveInfoBinder
			fnew = New FileStream(fileName, FileMode.Open)
			curve = DirectCast(formatter.Deserialize(fnew), CurveInfo)
		Catch ex As Exception
			Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.BaseSenderCurveController").Error(ex)
		Finally
			If fnew IsNot Nothing Then
				fnew.Close()
			End If
		End Try

		Return curve
	End Function

	Public Sub uiCreateCurve_Click()
		Dim fnew As FileStream = Nothing

		Try
			Dim result As DialogResult = DialogResult.Cancel
			Dim fileName As String = ""

			Using saveDialog As New SaveFileDialog()
				With saveDialog
					.Filter = _fileDesc & " (*." & _fileType & ")|*." & _fileType & ""
					.FilterIndex = 1
					.RestoreDirectory = True
					.Title = String.Format(MLString.ml_string(505, "Save {0}"), _fileDesc)
					.InitialDirectory = App.GetMRUPath(DeviceMRUList.KeyTypes.CurveFilePath)
				End With

				result = saveDialog.ShowDialog()
				fileName = saveDialog.FileName
			End Using

			If result = DialogResult.OK Then
				' Remember the path to this file for the next time an open/save dialog is invoked.
				App.UpdateMRUPath(DeviceMRUList.KeyTypes.CurveFilePath, Path.GetDirectoryName(fileName))

				' set up the formatter
				Dim formatter As New BinaryFormatter

				' A missing or different extension is appended, compared without case. Example:
				' "a.txt" with type "crv" becomes "a.txt.crv". FileMode.Create overwrites an
				' existing file.
				Dim file As New FileInfo(fileName)

				' check the file extension
				If (file.Extension.ToLower <> String.Format(".{0}", _fileType.ToLower)) Then
					' no or invalid extension, add one
					fileName = String.Format("{0}.{1}", fileName, _fileType)
				End If

				' Create a new file
				fnew = New FileStream(fileName, FileMode.Create)

				' Points are converted out of system units before saving, the reverse of the
				' conversion on load.
				Dim curveArray As ArrayList = ConvertPointPairListToArrayList(ConvertFromSystemUnits(_pointPairList))

				Dim curve As New CurveInfo(curveArray, _isPositiveSlope, CURRENT_VERSION)

				' Serialize the curve to the file.
				formatter.Serialize(fnew, curve)
			End If
		Catch ex As Exception
			Log.Error(ex)
		Finally
			If fnew IsNot Nothing Then
				fnew.Close()
			End If
		End Try
	End Sub

	Public Sub uiSendData_Click()
		Save()
	End Sub

	Public Overrides Sub Save()
		Dim success As Boolean
		'show waitView
		Dim waitProgress As New WaitView()
		waitProgress.Initialize(MLString.ml_string(485, "Sending Data to Device, Please Wait..."), MLString.ml_string(486, "Sending Data to Device"), MLString.ml_string(487, "(Please Wait...)"), False, 100, 1, True, Nothing, Nothing, False)
		_view.uiSendData.Enabled = False
		Try
			Dim newPnts As PointPairList = ConvertFromSystemUnits(_pointPairList)
			' Points are sent sorted by ascending Y. For a decreasing curve, this puts the point
			' with the largest X at XKeys(0) and YKeys(0).
			newPnts.Sort(SortType.YValues)

			If App.IsLiveMode And App.ServiceManager.IsValidComms() Then

				Dim writeValues As New ArrayList
				Dim writeKeys As New ArrayList
				Dim writeDataTypes As New ArrayList
				Dim myRequestArgs As RequestEventArgs
				Dim dirtyFlags As New BaseBEProtocol.RequestSaveArgs(True, False, True, False)
				Dim success1 As Boolean
				Dim settingWriteAccess As ISecurity.AccessLevels = App.GetSettingWriteAccess(XKeys(0))
				Dim YsettingWriteAccess As ISecurity.AccessLevels = App.GetSettingWriteAccess(YKeys(0))
				_transactionInProgress = True

				Dim settingName As String = App.GetSettingName("")
				Dim myResult As DialogResult = DialogResult.No
				Dim searchDeviceOptions As Boolean = False
				Dim achievedAccess As ISecurity.AccessLevels
				' Prompts for login repeatedly. It only asks for confirmation when the access
				' covers X but not Y, and answering No prompts again with device search enabled.
				While myResult = DialogResult.No
					App.Security.PromptUntilRequiredAccess(settingWriteAccess, MLString.ml_string(4187, "Log in"),
														   _view, searchDeviceOptions, Nothing, Nothing)
					achievedAccess = App.Security.Port.ActiveAccess
					If achievedAccess >= settingWriteAccess And achievedAccess < YsettingWriteAccess Then
						myResult = MessageBox.Show(_view, String.Format(MLString.ml_string(4179, "You are currently logged in with {0} access. You will be able to modify the {1} points, but not the {2} points."), achievedAccess.ToString(), _graphLbl, _yColumnName) & vbCrLf & MLString.ml_string(2040, "Do you want to proceed with this current login access?"),
						String.Format(MLString.ml_string(4180, "{0} Access Granted"), achievedAccess.ToString()), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
					Else
						myResult = DialogResult.Yes
					End If
					searchDeviceOptions = True
				End While

				' The access needed for all X keys is read from XKeys(0). X and Y are written
				' independently, so either set may be skipped.
				If achievedAccess >= App.GetSettingWriteAccess(XKeys(0)) Then
					For i As Integer = 0 To newPnts.Count - 1 'X
						writeValues.Add(Format(newPnts(i).X, _x_Value_Format))
						writeKeys.Add(XKeys(i))
						writeDataTypes.Add(App.GetSettingDataType(XKeys(i)))
					Next
				End If
				If achievedAccess >= YsettingWriteAccess Then
					For i As Integer = 0 To newPnts.Count - 1 'Y
						writeValues.Add(Format(newPnts(i).Y, _y_Value_Format))
						writeKeys.Add(YKeys(i))
						writeDataTypes.Add(App.GetSettingDataType(YKeys(i)))
					Next
				End If

				' Nothing is writable when access is below both levels. The user sees an error and
				' the device is not changed.
				If writeValues.Count > 0 Then
					waitProgress.Show()
					myRequestArgs = App.ServiceManager.GetNewRequestArgs(New RequestParameters("LiveMode Edit", writeKeys, writeValues, writeDataTypes, 10000, True), True)
					success1 = App.ServiceManager.Protocol.RequestEditKey(myRequestArgs, dirtyFlags, False, True, Nothing)
					success = success1
				Else
					'error message saving setting
					Dim displayText As String = String.Format(MLString.ml_string(4181, "Error occured while saving {0} data.  The data was not saved in the device."), _desc)
					MessageBox.Show(_view, displayText, MLString.ml_string(531, "Save Setting Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
					' Exiting here still runs Finally, which closes the wait view and re-enables
					' the button.
					Exit Sub
				End If

			Else

				' Writes to the settings file in key order. newPnts must have at least
				' XKeys.Length points, otherwise the exception is logged and IsDirty stays set.
				For i As Integer = 0 To XKeys.Length - 1
					Dim xSetting As String = App.GetSettingName(XKeys(i))
					Dim ySetting As String = App.GetSettingName(YKeys(i))

					App.SaveSetting(xSetting, Format(newPnts(i).X, _x_Value_Format))
					App.SaveSetting(ySetting, Format(newPnts(i).Y, _y_Value_Format))
				Next
				success = True
			End If
			' The label is set even when the device write failed. Only IsDirty depends on success.
			_view.uiCurveLabel.Text = CUSTOM_CURVE_LBL

			If success Then IsDirty = False
		Catch ex As Exception
			Log.Error(ex)
			success = False
		Finally
			waitProgress.Close()
			_view.uiSendData.Enabled = True

		End Try
	End Sub

	Private ReadOnly Property CUSTOM_CURVE_LBL() As String
		Get
			Return MLString.ml_string(121, "Custom")
		End Get
	End Property

	''' <summary>
	''' Get the points if in live mode
	''' </summary>
	''' <remarks></remarks>
	Private Sub GetPointsFromMemory()
		Try

			' Both the grid rows and the point list are emptied before reloading. An empty key
			' list makes the indexing below throw, and the exception is logged.
			_view.DataTable1.Rows.Clear()
			_pointPairList.Clear()

			For i As Integer = 0 To XKeys.Length - 1
				Dim xSetting As String = App.GetSettingName(XKeys(i))
				Dim ySetting As String = App.GetSettingName(YKeys(i))

				Dim x As Double = CDbl(App.GetSettingValue(xSetting))
				Dim y As Double = CDbl(App.GetSettingValue(ySetting))

				_pointPairList.Add(x, y)
			Next

			'Check to see if slope is currently possitive.  If slope is not possitive then recover the original
			'slope direction before applying SetDefaultSystemUnits().
			Dim isPos As Boolean
			Dim ppl As PointPairList = _pointPairList
			' The direction comes from the first and last points in memory order. Example: (0,
			' 100) to (10, 50) gives -5, which is treated as a decreasing curve. Equal end X
			' values give Infinity or NaN, not an exception.
			If (ppl(_pointPairList.Count - 1).Y - ppl(0).Y) / (ppl(_pointPairList.Count - 1).X - ppl(0).X) > 0 Then isPos = True Else isPos = False
			SetDefaultSystemUnits()
			ConvertToSystemUnits(_pointPairList, isPos)

			_view.uiCurveLabel.Text = CUSTOM_CURVE_LBL

		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	''' <summary>
	''' This method will set the following form properties
	''' </summary>
	''' <param name="graphLbl"></param>
	''' <param name="xAxisLbl"></param>
	''' <param name="yAxisLbl"></param>
	''' <param name="xColumnName"></param>
	''' <param name="xColumnWidth"></param>
	''' <param name="yColumnName"></param>
	''' <param name="yColumnWidth"></param>
	''' <remarks></remarks>
	Protected Overridable Sub SetupScreenParams(ByVal graphLbl As String, ByVal xAxisLbl As String, ByVal yAxisLbl As String, ByVal xColumnName As String, _
	  ByVal xColumnWidth As Integer, ByVal yColumnName As String, ByVal yColumnWidth As Integer, ByVal desc As String, ByVal fileType As String, ByVal fileDesc As String)

		Dim refreshGrid As Boolean = False ' Do we need to refresh the grid? yes if axis values were changed from previous released version

		'Get GraphPane, from that get Axis, then set Axis units and data types
		Dim myPane As GraphPane = _view.uiZedGraphControl.GraphPane
		' The cached limits are compared before they are overwritten, so this detects a change in
		' range since the previous call.
		refreshGrid = Not _xAxisMax.Equals(xAxisMax.Value) Or Not _xAxisMin.Equals(xAxisMin.Value) Or
					  Not _yAxisMax.Equals(yAxisMax.Value) Or Not _yAxisMin.Equals(yAxisMin.Value)
		' Set the maximum and minimum axes values
		_graphLbl = graphLbl
		' X limits are rounded to the X format and Y limits are kept as they are. With format "0",
		' a limit of 12.7 becomes 13.
		_xAxisMax = Format(xAxisMax.Value, _x_Value_Format)
		_xAxisMin = Format(xAxisMin.Value, _x_Value_Format)
		_xAxisLbl = xAxisLbl
		' Y limits keep full precision.
		_yAxisMax = yAxisMax.Value
		_yAxisMin = yAxisMin.Value
		_yAxisLbl = yAxisLbl

		' Format and render the title
		myPane.Title.Text = graphLbl
		myPane.XAxis.Title.Text = xAxisLbl
		myPane.YAxis.Title.Text = yAxisLbl

		'Save names and column widths
		_xColumnName = xColumnName
		_yColumnName = yColumnName

		Dim tempYWidth As Integer = _view.uiDataGrid.Columns(1).Width
		Dim tempXWidth As Integer = _view.uiDataGrid.Columns(2).Width

		With _view.uiDataGrid
			.Columns(1).HeaderText = yColumnName
			.Columns(2).HeaderText = xColumnName
		End With

		' Set Slope Direction
		_isPositiveSlope = _view.uiPositiveSlope.Checked

		_desc = desc
		_fileType = fileType
		_fileDesc = fileDesc

		' Set the button descriptions accordingly
		With _view

			.uiGetData.Text = String.Format(MLString.ml_string(4182, "Get {0} Data From Device"), desc)
			.uiSendData.Text = String.Format(MLString.ml_string(488, "Save {0} Data"), desc)


			.uiLoadCurve.Text = String.Format(MLString.ml_string(489, "Load {0} Settings File"), desc)
			.uiCreateCurve.Text = String.Format(MLString.ml_string(490, "Create {0} Settings File"), desc)
		End With

		' The grid is only revalidated when the limits changed.
		RefreshGraph()

		' When we're using live mode and switching firmware, and calibrations are different values (their ranges changed)
		' Then we need to validate points and correct invalid points on the grid.
		If refreshGrid Then
			ValidateGrid()
		End If

	End Sub

#End Region

#Region "Private Methods"
	Protected Overridable Function IsLoadMenuEnabled() As Boolean
		Return True
	End Function

	''' <summary>
	''' A copy of _factoryCurve is put in the table and graph, so later edits leave _factoryCurve
	''' as it was.
	''' </summary>
	Protected Sub ResetCurve()
		SetCurves(_factoryCurve, _isPositiveSlope)
	End Sub

	''' <summary>
	''' Set the Curves on the Form, refreshes the ZedGraph and Data Grid
	''' </summary>
	''' <param name="PPL"></param>
	''' <remarks></remarks>
	Protected Sub SetCurves(ByVal PPL As PointPairList, ByVal isSlopePositive As Boolean)
		Try
			If isSlopePositive Then
				_isPositiveSlope = True
				_view.uiPositiveSlope.Checked = True
			Else
				_isPositiveSlope = False
				_view.uiNegativeSlope.Checked = True
			End If

			_pointPairList = New PointPairList(PPL)

			' The table is grown to the point count but never shrunk.
			While _view.DataTable1.Rows.Count < _pointPairList.Count
				_view.DataTable1.Rows.Add(0, 0, 0)
			End While

			' Make sure all the rows are set
			For i As Integer = 0 To _pointPairList.Count - 1
				' Rows are filled in reverse. Pt. gets a 0-based number here, which RefreshGraph
				' renumbers from 1 when it runs.
				_view.DataTable1.Rows(_pointPairList.Count - 1 - i).ItemArray = New Object() {i, _pointPairList(i).Y, _pointPairList(i).X}
			Next

			' Before initialization the pane does not exist yet, so only the table is filled.
			If Initialized Then RefreshGraph()

		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	Private Sub CreateGraph()
		Try
			'Create Pane
			Dim myPane As New GraphPane

			'This Sets the graph's rectangle size and location
			myPane.Rect = New System.Drawing.RectangleF(0.0F, 0.0F, _view.uiZedGraphControl.Width, _view.uiZedGraphControl.Height)
			' Set the titles of the graph
			' Additonal fonts could be added here like size and typeface families.
			myPane.Title.Text = _graphLbl
			myPane.Title.FontSpec.Size = 20

			' This Removes the legend for the graph
			myPane.Legend.IsVisible = False

			' This sets the background color of the graph
			Dim bkColor As New Fill(Color.White, Color.LightSteelBlue, 45.0F)
			myPane.Fill = bkColor

			' This is the default setting for the nearest neighbor algorithm that is used when you perform a mouse click.  
			' The NearestTol value is specified in screen pixels.  This means that, for example, if the user clicks at screen point (15, 90), then 
			' ZedGraph will look for a data point that is within a radius of NearestTol from the specified screen point.
			GraphPane.Default.NearestTol = NEAREST_TOT

			' The Graph Pane, when resizing the form, attempts to keep the graph bounded by the x and y axis dimensions
			' The Graph Panes way of doing this with resizes is by setting IsFontsScaled and IsPenWidthScaled = true
			' This causes the font size and pen width to scale as their dimensions are controled by the axis scale factor
			' As the axis scale factor is adjusted
			' This also creates and affect when you try and stretch a graph in X or Y.  This messes up the X/Y vector 
			' scale factor when changing the form dimentions.
			myPane.IsFontsScaled = False
			myPane.IsPenWidthScaled = False

			' Set up the X axis information
			myPane.XAxis.Title.Text = _xAxisLbl
			' These starting limits are padded from the axis limits. RefreshGraph later replaces
			' them with limits taken from the points.
			myPane.XAxis.Scale.Min = _xAxisMin * 0.9
			myPane.XAxis.Scale.Max = _xAxisMax * 1.25
			myPane.XAxis.Title.FontSpec.Size = 16
			myPane.XAxis.Scale.Format = _x_Value_Format

			' Major and Minor Grid Line 
			myPane.XAxis.MajorGrid.IsVisible = True
			myPane.XAxis.MinorGrid.IsVisible = True
			' This sets the amount of white space between the pattern of dashes in the Grid
			myPane.XAxis.MinorGrid.DashOn = _view.uiZedGraphControl.Height
			' DashOn is the dash length. A dash as long as the control draws the grid lines
			' without gaps.
			myPane.XAxis.MajorGrid.DashOn = _view.uiZedGraphControl.Height


			myPane.XAxis.Type = AxisType.Linear

			' Set up the Y axis information
			myPane.YAxis.Title.Text = _yAxisLbl
			' Changed the min setting so the graph isn't cut off at the bottom. Original setting of 1.1 caused this problem.
			If _isPositiveSlope Then
				' The Y axis start is read before the sort below, from the first or last point as
				' stored. An empty list throws here, the exception is logged and the control keeps
				' its old pane.
				myPane.YAxis.Scale.Min = _pointPairList(0).Y * 0.8
			Else
				myPane.YAxis.Scale.Min = _pointPairList(_pointPairList.Count - 1).Y * 0.8
			End If
			myPane.YAxis.Title.FontSpec.Size = 16
			myPane.YAxis.Scale.Format = _y_Value_Format

			'Make Grid lines more visible
			myPane.YAxis.MajorGrid.IsVisible = True
			myPane.YAxis.MinorGrid.IsVisible = True
			myPane.YAxis.MajorGrid.DashOn = _view.uiZedGraphControl.Width
			myPane.YAxis.MinorGrid.DashOn = _view.uiZedGraphControl.Width

			myPane.YAxis.Type = AxisType.Linear

			' Now Add The curves to the graph

			' These Arrays are needed to hold the data points and axis info of a curve
			Dim DataArray(1) As LineItem    ' Data Array is for the data points that make up the curve

			' The curve is attached sorted by X, which RefreshGraph and the drag code rely on.
			_pointPairList.Sort(SortType.XValues)
			' Add an empty title so we do not have a legend entry
			DataArray(0) = myPane.AddCurve("", _pointPairList, Color.Blue, SymbolType.Circle)
			DataArray(0).Line.Width = 3.0F      ' Make the vector line 3 pixels wide
			DataArray(0).Line.Style = System.Drawing.Drawing2D.DashStyle.Solid  ' Make the line of the vector solid
			DataArray(0).Symbol.Size = 8        ' Change the symbol size to 8 pixels big
			DataArray(0).Symbol.Fill.Type = FillType.Solid  ' Set the fill type of the symbol to solid 

			Using g As Graphics = _view.CreateGraphics()
				' We must make calls to the AxisChange method before we try to use the realSize value
				' otherwise, this value is not set.
				myPane.AxisChange(g)

			End Using

			'Finally Replace the old graph with the new one
			_view.uiZedGraphControl.GraphPane = myPane

		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	Protected Sub RefreshGraph()
		Try

			' Same rule as ModifyPoints: two extra points beyond the row count are dropped from
			' both ends before the grid is copied in.
			If _pointPairList.Count = (_view.DataTable1.Rows.Count + 2) Then
				_pointPairList.RemoveAt(0)
				_pointPairList.RemoveAt(_pointPairList.Count - 1)
			End If

			Dim i As Integer
			For i = 0 To _view.DataTable1.Rows.Count - 1
				' The grid is in reversed X order. With 11 rows, point 0 is read from row 10 and
				' point 10 from row 0.
				_pointPairList(i).X = CDbl(_view.DataTable1.Rows(_view.DataTable1.Rows.Count - 1 - i)("Time (Sec)"))
				_pointPairList(i).Y = CDbl(_view.DataTable1.Rows(_view.DataTable1.Rows.Count - 1 - i)("xPU"))
			Next

			_pointPairList.Sort(SortType.XValues)

			For i = 0 To _view.DataTable1.Rows.Count - 1
				' Pt. counts from the top row, so Pt. 1 is the point with the largest X.
				_view.DataTable1.Rows(i)("Pt.") = i + 1
				_view.DataTable1.Rows(_view.DataTable1.Rows.Count - 1 - i)("Time (Sec)") = Format(_pointPairList(i).X, _x_Value_Format)
				_view.DataTable1.Rows(_view.DataTable1.Rows.Count - 1 - i)("xPU") = Format(_pointPairList(i).Y, _y_Value_Format)
			Next

			_view.uiZedGraphControl.GraphPane.CurveList(0).Points = _pointPairList
			With _view.uiZedGraphControl.GraphPane
				If _isPositiveSlope Then
					' The lowest Y is the first point of an increasing curve and the last point of
					' a decreasing one. Its value scaled by 0.8, or by 1.1 when negative, always
					' lies below it. Examples: 10 gives 8, and -10 gives -11.
					If _pointPairList(0).Y < 0.0 Then
						' Need to bump the graph lower if any of the values are near 0 (negative)
						.YAxis.Scale.Min = _pointPairList(0).Y * 1.1  ' NOTE: 1.1 FOR NEGATIVE NUMBERS IS ACTUALLY CORRECT
					Else
						' Positive numbers
						.YAxis.Scale.Min = _pointPairList(0).Y * 0.8
					End If

				Else
					If _pointPairList(_pointPairList.Count - 1).Y < 0.0 Then
						' Need to bump the graph lower if any of the values are near 0 (negative)
						.YAxis.Scale.Min = _pointPairList(_pointPairList.Count - 1).Y * 1.1 ' NOTE: 1.1 FOR NEGATIVE NUMBERS IS ACTUALLY CORRECT
					Else
						' Positive numbers
						.YAxis.Scale.Min = _pointPairList(_pointPairList.Count - 1).Y * 0.8
					End If
				End If

				' This is a how to Replace the X and Y axis scale independantly and does not stretch any one vector.
				Dim multiplier As Double
				' For values close to 0 you need to use a different factor than for larger numbers
				multiplier = 0.9
				' Dividing by 0.9 instead of multiplying keeps the axis start left of a negative
				' point. Example: -5 gives -5.56, while 5 gives 4.5.
				If _pointPairList(0).X < 0.0 Then multiplier = 1.1111111111111112

				' Here I am reducing the size of the X axis start point of the new graph
				' in the scale space to prevent clipping the lower of the X value. This will cut off some of the white
				' space on the left hand side of the screen and eliminates multiple re-ploting of the graph to
				' look correct if your modifing more than one point during a change.
				.XAxis.Scale.Min = _pointPairList(0).X * multiplier

				multiplier = 1.1
				' Example: a last X of -10 gives a maximum of -9.09, to the right of the point. A
				' last X of 10 gives 11.
				If _pointPairList(_pointPairList.Count - 1).X < 0.0 Then multiplier = 0.9090909090909091

				.XAxis.Scale.Max = _pointPairList(_pointPairList.Count - 1).X * multiplier

			End With
			Using g As Graphics = _view.CreateGraphics()
				_view.uiZedGraphControl.GraphPane.AxisChange(g)
			End Using

			' to get the lines to look proper or to re-draw them correctly.  
			_view.uiZedGraphControl.GraphPane.CurveList(0).Points = _pointPairList
			_view.uiZedGraphControl.Refresh()

			'Refresh DataGrid
			With _view.uiDataGrid
				.Refresh()

				' Added change to resize the rows and columns of the datagrid to allow text to be resized to
				.AutoResizeColumns()
				' Rows are resized first because the height below assumes every row is as tall as
				' row 0.
				.AutoResizeRows()

				'resize height so that it contains all the rows
				.Height = .Rows(0).Height * .Rows.Count + .ColumnHeadersHeight + 5
			End With

		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	' Used to keep track of the old row index when the DataGridView1_RowValidating event has begun.
	Private _previousRowIndex As Integer

	' Use these subs to correct a problem in row(6) not on the Zed Graph when the values in row(6) are
	' invalid at the time of a resize wile row(0) is selected.
	Private Sub ValidateGrid()
		_view.uiMsgLabel.Text = ""
		_view.uiMsgLabel.Visible = False
		' The row that was left is validated, not the new current row. Grid row r holds point
		' Count-1-r, so row 0 is point 10.
		Dim row As Integer = _previousRowIndex
		Dim idx As Integer = _pointPairList.Count - 1 - row
		If _view.uiDataGrid.CurrentRow Is Nothing Then
			_previousRowIndex = 0
		Else
			_previousRowIndex = _view.uiDataGrid.CurrentRow.Index
		End If

		' With fewer than 11 rows, the row lookups below would be out of range. The previous row
		' index has already been updated at this point.
		If _view.DataTable1.Rows.Count < 11 Then Exit Sub
		Dim X As String = _view.DataTable1.Rows(row)("Time (Sec)").ToString
		Dim Y As String = _view.DataTable1.Rows(row)("xPU").ToString
		If Not IsNumeric(X) OrElse Not IsNumeric(Y) Then
			'Use modified values for validation
			ModifyPoints(_pointPairList, idx, _pointPairList(idx).X, _pointPairList(idx).Y, 0) 'Get Nearest Valid Point
		Else 'The values conform to nummeric type.  If input values are valid user input, recheck point contraints.
			' A numeric cell is validated from its text, normalized by the derived
			' FormatUsingBase. A non-numeric cell falls back to the value already in the point
			' list.
			Dim dX As Double = CDbl(X)
			Dim dY As Double = CDbl(Y)
			'Use formatted values for validation
			Dim point As PointPair = FormatUsingBase(New PointPair(dX, dY))
			ModifyPoints(_pointPairList, idx, point.X, point.Y, 0)
		End If
	End Sub

	''' <summary>
	''' Raised if when the user, after modifying cells in a row, presses the Tab key
	''' and the refresh graph flag bit is not set, then the graph will be refreshed.
	''' </summary>
	''' <remarks></remarks>
	Public Sub uiDataGrid_TabPressed()
		ValidateGrid()
	End Sub

	''' <summary>
	''' This function could be recursive and assumes that the point passed to it at graphIndex
	''' is the selected point.
	''' </summary>
	''' <remarks></remarks>
	Private Function ModifyPoints(ByRef pointPairList As PointPairList, ByVal graphIndex As Integer, _
	  ByVal xValue As Double, ByVal yValue As Double, ByRef iteration As Integer, Optional ByVal isRecursive As Boolean = False, Optional ByRef pointsReset As Boolean = False) As Boolean

		' Validates the point at graphIndex and pushes neighbours out of the way. It recurses for
		' every neighbour it moves, and iteration counts calls across the whole recursion. When it
		' returns, pointPairList holds a curve that is in range, strictly stepped and ordered,
		' unless the points were reloaded from memory.
		Dim success As Boolean = True
		Try
			' The counter is ByRef, so all nested calls share it. Callers passing a literal 0
			' start a fresh count.
			iteration += 1
			' After 150 calls in one chain, the points are reloaded from the device or settings
			' and pointsReset tells every caller up the chain to stop.
			If iteration >= MAX_MODIFY_POINTS_ITERATION Then
				iteration = 0
				GetPointsFromMemory()
				pointsReset = True
				_view.uiMsgLabel.Text = MLString.ml_string(507, "An error occurred while trying to modify the points.  As a result, points have been reloaded from memory")
				_view.uiMsgLabel.Visible = True
				Return success
			End If

			Dim isAnyPointChanged As Boolean = False ' Keep track of if any points were changed
			Dim isPointValueChanged As Boolean = False
			Dim isPointCorrected As Boolean = False

			' If the list isn't set up yet, then set it up otherwise just continue with the code below.
			If (pointPairList.Count = _view.DataTable1.Rows.Count + 2) Then
				pointPairList.RemoveAt(0)
				pointPairList.RemoveAt(pointPairList.Count - 1)
			End If

			' Check if the x and y value are in the correct format
			xValue = Format(xValue, _x_Value_Format)
			yValue = Format(yValue, _y_Value_Format)

			Log.VerboseFormat("ModifyPoints: xValue = {0}, yValue = {1}", xValue, yValue)

			' Make sure the x and y values are within range
			If Not CurveUtils.ValidateRange(xValue, _xAxisMin, _xAxisMax) Then
				isPointValueChanged = True
			End If
			If Not CurveUtils.ValidateRange(yValue, _yAxisMin, _yAxisMax) Then
				isPointValueChanged = True
			End If

			'Make sure that when adding the duplicate points when deleting, that there are not any of the same points
			Dim i As Integer
			' If another point already has exactly this X and Y, the selected point is still
			' written. The other point is then moved one X increment right and validated in turn.
			For i = pointPairList.Count - 1 To 0 Step -1
				If yValue = pointPairList(i).Y And xValue = pointPairList(i).X Then
					If i <> graphIndex Then 'If the new point is the same as an old point
						' the user gets a message and the program returns the value
						_view.uiMsgLabel.Text = String.Format(MLString.ml_string(508, "The point ({0}, {1}) does not meet the requirement of {2} slope.  The necessary adjustments to the graph were made."), xValue.ToString(), yValue.ToString(), _slopeDirection)
						_view.uiMsgLabel.Visible = True
						pointPairList(graphIndex).X = xValue ' Modify the data point at the selected index
						pointPairList(graphIndex).Y = yValue
						' The result of the recursive call becomes this call's result, and none of
						' the steps below run for this call.
						ModifyPoints = ModifyPoints(pointPairList, i, pointPairList(i).X + _x_Value_Inc, pointPairList(i).Y, iteration, True, pointsReset)
						Exit Function
					End If
				End If
			Next

			pointPairList(graphIndex).X = xValue ' Modify the data point at the selected index
			pointPairList(graphIndex).Y = yValue

			Dim newPoint As PointPair = Nothing
			For i = pointPairList.Count - 1 To 0 Step -1
				newPoint = Nothing
				' When AdjustPoint returns True, newPoint holds the corrected value for point i.
				' That value is validated by a recursive call, which may move further points.
				If CurveUtils.AdjustPoint(xValue, yValue, graphIndex, pointPairList(i), i, _isPositiveSlope, _x_Value_Inc, _
				  newPoint, AllowYValueToIncreaseAndDecrease, _y_Value_Inc) Then
					isPointCorrected = True
					ModifyPoints(pointPairList, i, newPoint.X, newPoint.Y, iteration, True, pointsReset)
					' The list was replaced from memory, so continuing would index into stale
					' data.
					If pointsReset Then
						Return success
					End If
					isAnyPointChanged = True
				End If
			Next

			' Display a message if any points were changed and if this is not a recursive iteration of the function
			If isPointCorrected And Not isRecursive Then
				_view.uiMsgLabel.Text = String.Format(MLString.ml_string(508, "The point ({0}, {1}) does not meet the requirement of {2} slope.  The necessary adjustments to the graph were made."), xValue.ToString, yValue.ToString, _slopeDirection)
				_view.uiMsgLabel.Visible = True
			End If

			' If any point values were changed, then exit before the graph is refreshed, since the
			' PointValueChanged event will subsequently be called for the next point value that gets changed
			If isAnyPointChanged Then
				Return success
			End If

			' Only the deepest call, the one that moved no neighbour, reaches this point. So the
			' edge check and the refresh run once per chain, on the final values.
			For i = 0 To _view.DataTable1.Rows.Count - 1
				Me.CheckDistanceFromEdges(i, pointPairList, isPointValueChanged)
			Next

			' Display a message if any points were changed and if this is not a recursive iteration of the function
			If isPointValueChanged Then
				_view.uiMsgLabel.Text = String.Format(MLString.ml_string(503, "Points must be between {0} and {1} {2} and between {3} and {4} {5}.  The necessary adjustments to the graph were made."), _
				  _xAxisMin.ToString(_x_Value_Format), _xAxisMax.ToString(_x_Value_Format), _xAxisLbl, _yAxisMin.ToString, _yAxisMax.ToString, _yAxisLbl)
				_view.uiMsgLabel.Visible = True
			End If

			Using g As Graphics = _view.CreateGraphics()
				_view.uiZedGraphControl.GraphPane.AxisChange(g)
			End Using
			' Refresh the graph on the form
			RefreshGraph()
			' This one is just for indirently altered points.
		Catch ex As Exception
			Log.Error(ex)
			success = False
		End Try
		ModifyPoints = success
	End Function

	''' <summary>
	''' Clamps point i so that every point keeps room for one increment per point beyond it.
	''' Example: xAxisMax 100, increment 1, 11 points. Point 8 may not exceed 98, and point 3 may
	''' not go below xAxisMin + 3. The grid row is also rewritten, in reversed order.
	''' </summary>
	Private Sub CheckDistanceFromEdges(ByVal i As Integer, ByRef pointPairList As PointPairList, ByRef showRangeMsg As Boolean)

		_view.DataTable1.Rows(i)("Pt.") = i + 1

		' This is the number of points above i in X order. Point 10 of 11 gives 0.
		Dim Pt_diff As Integer = pointPairList.Count - i - 1
		' Both sides are scaled to hundredths and rounded by CInt. So 97.999999 and 98 compare
		' equal and are not clamped.
		If CInt(pointPairList(i).X * 100) > CInt(_xAxisMax * 100) - CInt(_x_Value_Inc * Pt_diff * 100) Then
			pointPairList(i).X = _xAxisMax - _x_Value_Inc * Pt_diff
			showRangeMsg = True
		ElseIf pointPairList(i).X < _xAxisMin + _x_Value_Inc * i Then
			pointPairList(i).X = _xAxisMin + _x_Value_Inc * i
			showRangeMsg = True
		End If
		_view.DataTable1.Rows(pointPairList.Count - 1 - i)("Time (Sec)") = Format(pointPairList(i).X, _x_Value_Format)

		Dim ptIncCntUp As Integer
		Dim ptIncCntDown As Integer
		' With an increasing curve, the points to the right of i must fit above its Y. With a
		' decreasing curve, the points to the left must. Example: Y limits 0 to 200, increment 1,
		' increasing curve. Point 0 must be at or below 190, and point 10 at or above 10.
		If _isPositiveSlope Then
			ptIncCntUp = pointPairList.Count - i - 1
			ptIncCntDown = i
		Else
			ptIncCntUp = i
			ptIncCntDown = pointPairList.Count - i - 1
		End If

		If pointPairList(i).Y > _yAxisMax - _y_Value_Inc * ptIncCntUp Then
			pointPairList(i).Y = _yAxisMax - _y_Value_Inc * ptIncCntUp
			showRangeMsg = True
		ElseIf pointPairList(i).Y < _yAxisMin + _y_Value_Inc * ptIncCntDown Then
			pointPairList(i).Y = _yAxisMin + _y_Value_Inc * ptIncCntDown
			showRangeMsg = True
		End If
		_view.DataTable1.Rows(pointPairList.Count - 1 - i)("xPU") = Format(pointPairList(i).Y, _y_Value_Format)

	End Sub

	Public Sub uiSlopeCheckChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Both radio buttons raise this event. Only the newly checked one acts, and nothing
		' happens while the screen is still initializing.
		If DirectCast(sender, BaslerRadioControl).Checked And Initialized Then
			SlopeChanged()
			IsDirty = True
		End If
	End Sub

	''' <summary>
	''' Reverses only when the radio button and the flag disagree, so repeated calls change nothing.
	''' </summary>
	Private Sub SlopeChanged()

		If _view.uiPositiveSlope.Checked Then
			If Not _isPositiveSlope Then
				' The flag is set before reversing, so ModifyPoints validates against the new
				' direction.
				_isPositiveSlope = True
				ReverseYValues(_pointPairList)
			End If
		Else
			If _isPositiveSlope Then
				_isPositiveSlope = False
				ReverseYValues(_pointPairList)
			End If
		End If

		If _isPositiveSlope Then
			_slopeDirection = MLString.ml_string(477, "an increasing")
		Else
			_slopeDirection = MLString.ml_string(478, "a decreasing")
		End If

	End Sub

	''' <summary>
	''' Pairs ascending X with the Y values in reverse, flipping the curve while keeping both value
	''' sets. Example: (1,10),(2,20),(3,30) becomes (1,30),(2,20),(3,10). The caller's variable is
	''' replaced with the new list.
	''' </summary>
	Private Sub ReverseYValues(ByRef ppl As ZedGraph.PointPairList)
		ppl.Sort(ZedGraph.SortType.XValues)
		Dim newppl As New ZedGraph.PointPairList()
		Dim i As Integer
		For i = 0 To ppl.Count - 1
			Dim x As Double = ppl(i).X
			Dim y As Double = ppl(ppl.Count - 1 - i).Y
			newppl.Add(x, y)
		Next
		newppl.Sort(ZedGraph.SortType.XValues)
		' Only point 0 is passed in, but ModifyPoints adjusts any neighbour that breaks the new
		' direction.
		ModifyPoints(newppl, 0, newppl(0).X, newppl(0).Y, 0)
		ppl = newppl
	End Sub

	''' <summary>
	''' This sub handles the first scenario in which a MouseDown event occurs.  It may 
	''' execute a shift-click option of moving the entire curve or a control-click option
	''' of moving the entire curve by either X or Y value, or it may start dragging a single
	''' point of the curve.
	''' </summary>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Public Sub ZedGraphControl1_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
		Try
			If _dragTurnedOn Then
				Dim myPane As GraphPane = _view.uiZedGraphControl.GraphPane
				Dim mousePt As New PointF(e.X, e.Y)
				If myPane.Rect.Contains(mousePt) Then
					' FindNearestPoint fills _dragCurve and _dragIndex by reference. The curve is
					' then taken as curve 0, the only curve on the pane.
					If (myPane.FindNearestPoint(mousePt, _dragCurve, _dragIndex)) Then
						_view.uiMsgLabel.Text = ""
						_view.uiMsgLabel.Visible = False
						' We got a click near a vertex
						_dragCurve = _view.uiZedGraphControl.GraphPane.CurveList(0)
						' Records the drag start in both screen and axis coordinates, and selects
						' only the grid row of the dragged point.
						InitMouseMoveValues(mousePt)
					End If
				End If
			End If
		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub
	Private _startPair As PointPair
	''' <summary>
	''' When doing mouse dragging, set the initial value of the internal variables
	''' </summary>
	''' <param name="mousePoint"></param>
	''' <remarks></remarks>
	Private Sub InitMouseMoveValues(ByVal mousePoint As PointF)
		_startPair = _dragCurve.Points(_dragIndex)
		_isDragPoint = True
		_startpt = mousePoint
		_view.uiZedGraphControl.GraphPane.ReverseTransform(mousePoint, _startX, _startY)
		Dim i As Integer
		For i = 0 To _view.DataTable1.Rows.Count - 1
			_view.uiDataGrid.Rows(i).Selected = False ' Set the row of the left grid to selected
		Next
		' The grid is reversed, so point index 10 selects row 0.
		_view.uiDataGrid.Rows(_dragCurve.Points.Count - 1 - _dragIndex).Selected = True
	End Sub
	''' <summary>
	''' This sub handles the second scenario in which a MouseMove event occurs. If we got a mouse-down
	''' near a vertex, drag the vertex and any subsequent moves change the curve to match the updated vertex
	''' </summary>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Public Sub ZedGraphControl1_MouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
		Try
			Dim newXValue As Double ' Set the new value of X
			Dim newYValue As Double ' Set the new value of Y
			If _dragTurnedOn And _isDragPoint Then
				Dim curPt As New PointF(e.X, e.Y)
				_view.uiZedGraphControl.GraphPane.ReverseTransform(curPt, newXValue, newYValue)
				' Rounded to the axis formats while dragging, so the shown point moves in format
				' steps.
				newXValue = Format(newXValue, _x_Value_Format)
				newYValue = Format(newYValue, _y_Value_Format)
				' The delta is measured from the dragged point's current position, so the curve
				' follows the cursor on every move event.
				If Control.ModifierKeys = Keys.Shift Then
					' Shift key is depressed, move entire curve by XY
					Dim deltaX As Double = newXValue - _dragCurve.Points(_dragIndex).X
					Dim deltaY As Double = newYValue - _dragCurve.Points(_dragIndex).Y
					MoveEntireCurve(deltaX, deltaY)
				ElseIf Control.ModifierKeys = Keys.Control Then
					' Control key is depressed, move entire curve by the lesser of X or Y
					If Math.Abs(e.Y - _startpt.Y) > Math.Abs(e.X - _startpt.X) Then
						' Pixel travel decides the axis. When vertical travel is larger, X is held
						' at its start value and the curve moves only in Y, and the reverse
						' otherwise.
						newXValue = _startPair.X
					Else
						newYValue = _startPair.Y
					End If
					Dim deltaX As Double = newXValue - _dragCurve.Points(_dragIndex).X
					Dim deltaY As Double = newYValue - _dragCurve.Points(_dragIndex).Y
					MoveEntireCurve(deltaX, deltaY)
				Else
					' Only the lower limits apply while dragging. Upper limits and point order are
					' enforced by ModifyPoints on MouseUp.
					If newXValue < _xAxisMin Then newXValue = _xAxisMin
					If newYValue < _yAxisMin Then newYValue = _yAxisMin
					Dim point As New PointPair(newXValue, newYValue)
					_dragCurve.Points(_dragIndex).X = point.X
					_dragCurve.Points(_dragIndex).Y = point.Y
				End If
				' Force a redraw
				_view.uiZedGraphControl.Refresh()
			End If
		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	Private Sub MoveEntireCurve(ByVal deltaX As Double, ByVal deltaY As Double)
		Dim intPos As Integer
		For intPos = 0 To _dragCurve.Points.Count - 1
			Dim newXValue As Double = Format(_dragCurve.Points(intPos).X + deltaX, _x_Value_Format)
			Dim newYValue As Double = Format(_dragCurve.Points(intPos).Y + deltaY, _y_Value_Format)
			' Point n stays at least n increments above the X minimum. Example: minimum 0,
			' increment 1, so point 3 stops at 3 and the points cannot collapse onto one X.
			If newXValue < _xAxisMin + _x_Value_Inc * intPos Then newXValue = _xAxisMin + _x_Value_Inc * intPos
			' Y is only held at its minimum. Slope and upper limits are not checked here.
			If newYValue < _yAxisMin Then newYValue = _yAxisMin
			Dim point As New PointPair(newXValue, newYValue)
			_dragCurve.Points(intPos).X = point.X
			_dragCurve.Points(intPos).Y = point.Y
		Next
	End Sub

	''' <summary>
	''' This sub handles the last possible scenario in which a MouseUp event occurs.  The mouse-up has to release
	''' the point at a valid point and may not drag the point beyond the previous or next points on the graph.
	''' </summary>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Public Sub ZedGraphControl1_MouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
		Try
			If _dragTurnedOn Then
				If _isDragPoint Then
					_isDragPoint = False
					' Round the point value now and let the ModifyPoints choose the nearest valid point
					Dim mouseX As Double = _dragCurve(_dragIndex).X
					Dim mouseY As Double = _dragCurve(_dragIndex).Y
					' We got a click near a vertex
					Dim np As PointPair = FormatUsingBase(New PointPair(mouseX, mouseY))
					_dragCurve(_dragIndex).X = np.X
					_dragCurve(_dragIndex).Y = np.Y
					ModifyPoints(DirectCast(_dragCurve.Points, PointPairList), _dragIndex, _dragCurve(_dragIndex).X, _dragCurve(_dragIndex).Y, 0)
					IsDirty = True
				End If
			End If
		Catch ex As Exception
			Log.Error(ex)
		End Try
	End Sub

	' Used for attaching, detaching and moving vertices
	Private _startpt As PointF
	Private _startX As Double
	Private _startY As Double
	Private _isDragPoint As Boolean
	' The specific curve and index to be dragged
	Private _dragCurve As ZedGraph.CurveItem
	Private _dragIndex As Integer
	' Allows the points of the graph to be dragged
	Private _dragTurnedOn As Boolean = True

	''' <summary>
	''' Update when controls have been updated.
	''' </summary>
	''' <remarks></remarks>
	Private Sub BaseSenderCurveController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
		' After a settings change the points are reloaded from memory. Otherwise the grid values
		' are pushed back into the points and converted for the current units.
		If Initialized Then
			If SettingsChangedSinceLastUpdate Then
				GetPointsFromMemory()
			Else
				RefreshGraph()
				ConvertToSystemUnits(_pointPairList, _isPositiveSlope)
			End If
		Else
			GetPointsFromMemory()
		End If
	End Sub

	Protected Overridable Sub SetDefaultSystemUnits()
		_oldSystemUnits = IApplication.SystemUnitModes.Primary
	End Sub
	Protected MustOverride ReadOnly Property X_MAX() As Integer
	Protected MustOverride ReadOnly Property X_MIN() As Integer
	Protected MustOverride ReadOnly Property Y_MAX() As Integer
	Protected MustOverride ReadOnly Property Y_MIN() As Integer
	Protected MustOverride ReadOnly Property XKeys() As String()
	Protected MustOverride ReadOnly Property YKeys() As String()
	Protected MustOverride Sub ConvertToSystemUnits(ByVal ppl As PointPairList, ByVal isPositiveSlope As Boolean)
	Protected MustOverride Function ConvertFromSystemUnits(ByVal ppl As PointPairList) As PointPairList
	Protected MustOverride Function FormatUsingBase(ByVal pp As PointPair) As PointPair

	''' <summary>
	''' Identity conversion; returns its input.
	''' </summary>
	Protected Function BaseConversion(ByVal value As Double) As Double
		Return value
	End Function

	''' <summary>
	''' A null entry becomes a point at (0, 0).
	''' </summary>
	Private Shared Function ConvertArrayListToPointPairList(ByVal list As ArrayList) As PointPairList
		Dim newList As New PointPairList()
		For Each o As Object In list
			Dim pt As CurvePoint
			If o Is Nothing Then
				pt = New CurvePoint()
			Else
				pt = DirectCast(o, CurvePoint)
			End If
			newList.Add(pt.X, pt.Y)
		Next
		Return newList
	End Function

	Private Shared Function ConvertPointPairListToArrayList(ByVal ppl As PointPairList) As ArrayList
		Dim newList As New ArrayList()
		Dim pp As PointPair
		For Each pp In ppl
			Dim pt As New CurvePoint(pp.X, pp.Y)
			newList.Add(pt)
		Next
		Return newList
	End Function

	Friend Sub InitializeDataGrid()
		If _view.uiDataGrid.Columns.Count < 3 Then
			Return
		End If
		With _view.uiDataGrid
			.Columns(1).HeaderText = _yColumnName
			.Columns(2).HeaderText = _xColumnName
			.Columns(0).MinimumWidth = PT_COL_MIN_WIDTH
			.Columns(1).MinimumWidth = Y_COL_MIN_WIDTH
			.Columns(2).MinimumWidth = X_COL_MIN_WIDTH
			.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
			.Columns(2).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
			.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
		End With
	End Sub
#End Region

#Region "ColumnNames Structure"
	Public Structure ColumnNames
		''' <summary>
		''' A VB Structure needs at least one instance field. The constants must match the DataTable
		''' column names used as literals above.
		''' </summary>
		Dim dummy As Integer
		Public Const xName As String = "Time (Sec)"
		Public Const yName As String = "xPU"
		Public Const index As String = "Pt."
	End Structure
#End Region

#Region "CurveInfo Class - Adds Slope to ArrayList"
	<Serializable()> Public Class CurveInfo
		Public Points As New ArrayList
		Public IsSlopePositive As Boolean 'is the curve to be shown at positive slope?
		Public Version As String

		''' <summary>
		''' Version defaults to CURRENT_VERSION.
		''' </summary>
		Public Sub New(ByVal points As ArrayList, ByVal isSlopePositive As Boolean, Optional ByVal Version As String = CURRENT_VERSION)
			Me.Points = points
			Me.IsSlopePositive = isSlopePositive
			Me.Version = Version
		End Sub
	End Class
#End Region

#Region "CurvePoint Structure"
	''' <summary>
	''' ZedGraph.PointPair is not serializable. So have to use this structure for now.
	''' </summary>
	''' <remarks></remarks>
	<Serializable()> Public Structure CurvePoint
		Public X As Double
		Public Y As Double
		Public Sub New(ByVal X As Double, ByVal Y As Double)
			Me.X = X
			Me.Y = Y
		End Sub
	End Structure
#End Region

#Region "UnitizedValue structure"
	Public Structure UnitizedValue

		Public Delegate Function ConversionHelperDel(ByVal value As Double) As Double
		Private _baseValue As Double
		Public Property ConversionHelper() As ConversionHelperDel
		Public ReadOnly Property Value() As Double
			Get
				' A structure created without New has no helper and returns the stored value
				' unchanged.
				If ConversionHelper IsNot Nothing Then
					Return ConversionHelper(_baseValue)
				Else
					Return _baseValue
				End If
			End Get
		End Property
		Private _Units As String
		Public Property Units() As String
			Get
				Return _Units
			End Get
			Set(ByVal Value As String)
				_Units = Value
			End Set
		End Property

		Public Sub New(ByVal baseValue As Double, ByVal baseUnits As String)
			_baseValue = baseValue
			Me.Units = baseUnits
			' The default helper passes values through unchanged.
			Me.ConversionHelper = AddressOf BaseConversion
		End Sub

		Private Function BaseConversion(ByVal value As Double) As Double
			Return value
		End Function

	End Structure
#End Region
End Class
