Imports System.Drawing.Drawing2D
Imports ZedGraph
Imports ZedGraph.CurveItem
Imports System.Drawing.Printing
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary.LimiterView
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class LimiterController
	Inherits BaseSettingsController

	Private Shared X_AXIS_LBL As String = ml_string(512, "Real Power Generated (kw)")
	Private Shared UEL_Y_AXIS_LBL As String = ml_string(513, "Reactive Power Absorbed (kVar)")
	Private Shared UEL_GRAPH_LBL As String = ml_string(76, "UEL (Under Excitation Limiter)")
	Private Shared OEL_Y_AXIS_LBL As String = ml_string(514, "Reactive Power Exported (kVar)")
	Private Shared OEL_GRAPH_LBL As String = ml_string(515, "OEL (Over Excitation Limiter)")
	Private Shared X_AXIS_UNITS As String = ml_string(516, "kW")
	Private Shared Y_AXIS_UNITS As String = ml_string(517, "kVar")

	Private WithEvents _view As LimiterView
	Private _limiterApp As ILimiterApp
	Private _limiterType As ILimiterApp.LimiterType

	'Graph Variables
	Private _dependenceFactorMax As Double = 100.0
	Private _graphTitle As String
	Private _xAxisTitle As String = X_AXIS_LBL
	Private _yAxisTitle As String
	Private _isGraphReversed As Boolean


	' Variables for number format
	Private _voltageVariationFactor As Double
	Public Const MAX_FACTOR As Double = 1.5

	' Variables that control the UEL and OEL over excitation Method
	Private _pointPairLists(NUM_POINTS - 1) As PointPairList
	''' <summary>
	''' The list being edited; usually the same object as _pointPairLists(0), assigned by InitUel
	''' and uiCurveType_SelectedIndexChanged.
	''' </summary>
	Private _tempPointPairList As PointPairList

	'Local Numerical Values for Coordinate Text Box
	Private _valueFormat As String = "#,##0.0"
	Private _valueMin As Double = 0.0
	Private _valueMax As Double = 6000.0

	''' <summary>
	''' Also sizes _pointPairLists and the curve loop in CreateGraph, so it doubles as the curve
	''' count; both are 10, and many loops hard-code 0 To 9.
	''' </summary>
	Public Const NUM_POINTS As Integer = 10		' Number of points in curve
	''' <summary>
	''' ModifyPoints and the drag handler use a literal 0.1 for the same minimum X spacing, so
	''' changing this constant alone changes only the text box increment.
	''' </summary>
	Public Const VALUE_INC As Double = 0.1		' Value of increment between points
	Public Const INVALID_VALUE As String = "-1"

	Private Const NEAREST_TOT As Double = 0.1

	Public Enum DependenceType
		None
		Linear
		Quadratic
	End Enum

	Public Enum Curve
		'Must be 0 thru 9 - these are used as array indicies
		Normal = 0
		NormalLinearPos = 1
		NormalLinearNeg = 2
		NormalQuadraticPos = 3
		NormalQuadraticNeg = 4
		Compensated = 5
		CompensatedLinearPos = 6
		CompensatedLinearNeg = 7
		CompensatedQuadraticPos = 8
		CompensatedQuadraticNeg = 9
	End Enum

	Public Event UpdateEventLog(ByVal message As String)

	' Enable Drag Option for graphing
	Private _startpt As PointF
	Private _startX As Double
	Private _startY As Double
	Private _isDragPoint As Boolean = False
	Private _dragCurve As CurveItem
	Private _dragIndex As Integer
	Private _startPair As PointPair
	Private _dragTurnedOn As Boolean = True

	'---------------------------------------------------------------------------------------------
	' Summary: Connects variables dealing with the commands and methods of the visual display.
	' Input arguments: a pointer to an ILimiterApp interface and 
	'							a pointer to a LimiterView interface.
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
		_limiterApp = CType(app, ILimiterApp)
		_view = CType(MyBase.View, LimiterView)

		InitMachineRatedLabels()

		' Any other suffix leaves _limiterType at its default value.
		Select Case viewNameSuffix
			Case "UEL" : _limiterType = ILimiterApp.LimiterType.UEL
			Case "OEL" : _limiterType = ILimiterApp.LimiterType.OEL
		End Select

		' Must run before InitUel, because CreateGraph reads the title, Y axis label and reversal
		' set here. InitUel must in turn precede the visibility calls, which index CurveList 1 to
		' 9.
		InitLimiterDependentSettings()
		InitUel()
		UpdateViewControls()
		uiCompViewCheck_CheckedChanged()
		RefreshGraph()
		UpdateAllCurveVisibilities()
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Receives the click events from the controls in the view.
	' Input arguments: the sender and events.
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
		Dim ctl As Control = CType(sender, Control)
		Try
			Select Case ctl.Name
				Case _view.uiLinearCheck.Name, _view.uiQuadraticCheck.Name
					ChangeCurveVisibility(sender)
				Case _view.uiCompEnabledCheck.Name
					uiCompEnabledCheck_CheckedChanged()
				Case _view.uiCompViewCheck.Name
					uiCompViewCheck_CheckedChanged()
			End Select
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Receives the enter key pressed event and does validation.
	' Input arguments: the sender and events.
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Protected Overrides Sub ControlEnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs)
		If (Not _view.ActiveControl Is Nothing) Then
			' Validate raises validation on the active control, which reaches ControlValidated.
			If (Not _view.Validate()) Then
				Basler.Utilities.EventUtils.AddEventToEventLog(String.Format(ml_string(518, "Error Validating Control: {0}.{1}"), _view.Name, _view.ActiveControl.Name))
			End If
		End If
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Receives the leave event and does validation if the device is connected.
	' Input arguments: the sender and events.
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
		' Skipped until initialized, so values loaded into the boxes do not trigger edits.
		If Initialized Then
			Dim ctl As Control = CType(sender, Control)
			Select Case ctl.Name
				Case _view.uiVoltageVariationFactor.Name : ValidateVoltageVariationValue()
				Case _view.uiPairPointXText.Name, _view.uiPairPointYText.Name : ValidateCoordinateValues()
			End Select
		End If
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event Handler that populates the main point list after making a listbox selection.
	' Input arguments: sender, events
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub PointPairList_SelectedIndexChanged() Handles _view.PointPairList_SelectedIndexChanged

		Try
			Dim ctChoice As Integer = CInt(GetCurveType())
			'Get the index of the point in the listbox
			Dim index As Integer = _view.uiPointPairList.SelectedIndex

			If index > -1 Then
				Select Case ctChoice
					' Curve type value 0 reads list 0 and value 1 reads list 5.
					Case 0
						_view.uiPairPointXText.Text = Format(_pointPairLists(0)(index).X, _valueFormat)
						_view.uiPairPointYText.Text = Format(_pointPairLists(0)(index).Y, _valueFormat)
					Case 1
						_view.uiPairPointXText.Text = Format(_pointPairLists(5)(index).X, _valueFormat)
						_view.uiPairPointYText.Text = Format(_pointPairLists(5)(index).Y, _valueFormat)
				End Select
			End If
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try

		' Any selection change clears a pending warning.
		HideWarningMessage()
	End Sub

	Private Sub SaveCurve_Click() Handles _view.SaveCurve_Click
		SendCurveValuesToDevice()
	End Sub

	Private Sub PrintCurve_Click() Handles _view.PrintCurve_Click
		CurveUtils.Print(_view.uiZedGraphControl.GetImage())
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event handler that initiates Curve Visibility
	' Input arguments: sender, events
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub uiCompViewCheck_CheckedChanged()
		Try
			_view.uiCompCurveLbl.Enabled = _view.uiCompViewCheck.Checked
			' The compensated family is shown only with the view box checked, and its linear and
			' quadratic variants also need their own box. ChangeCurveVisibility and
			' UpdateAllCurveVisibilities apply the same rules and must be kept in step.
			_view.uiZedGraphControl.GraphPane.CurveList(5).IsVisible = _view.uiCompViewCheck.Checked
			_view.uiZedGraphControl.GraphPane.CurveList(6).IsVisible = _view.uiCompViewCheck.Checked And _view.uiLinearCheck.Checked
			_view.uiZedGraphControl.GraphPane.CurveList(7).IsVisible = _view.uiCompViewCheck.Checked And _view.uiLinearCheck.Checked
			_view.uiZedGraphControl.GraphPane.CurveList(8).IsVisible = _view.uiCompViewCheck.Checked And _view.uiQuadraticCheck.Checked
			_view.uiZedGraphControl.GraphPane.CurveList(9).IsVisible = _view.uiCompViewCheck.Checked And _view.uiQuadraticCheck.Checked
			_view.uiZedGraphControl.Refresh()
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event handler places listbox items into Point pair list boxes
	' Input arguments: sender, events
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub uiCurveType_SelectedIndexChanged()
		Try
			Select Case GetCurveType()
				Case ILimiterApp.CurveType.Primary
					'Clear the listbox
					_view.uiPointPairList.Items.Clear()

					For index As Integer = 0 To 9
						Dim X As Double = _pointPairLists(0)(index).X
						Dim Y As Double = _pointPairLists(0)(index).Y
						Dim lbItem As String = (index + 1).ToString() + ": ( " + Format(X, _valueFormat) + " , " + Format(Y, _valueFormat) + " )"
						_view.uiPointPairList.Items.Insert(index, lbItem)
					Next

					' The factor is held as a fraction and shown as a percentage.
					_view.uiVoltageVariationFactor.Text = (_voltageVariationFactor * 100).ToString()
					_tempPointPairList = _pointPairLists(0)
				Case ILimiterApp.CurveType.Secondary
					'Clear the listbox
					_view.uiPointPairList.Items.Clear()

					For index As Integer = 0 To 9
						Dim X As Double = _pointPairLists(5)(index).X
						Dim Y As Double = _pointPairLists(5)(index).Y
						Dim lbItem As String = (index + 1).ToString() + ": ( " + Format(X, _valueFormat) + " , " + Format(Y, _valueFormat) + " )"
						_view.uiPointPairList.Items.Insert(index, lbItem)
					Next

					_view.uiVoltageVariationFactor.Text = (_voltageVariationFactor * 100).ToString()
					_tempPointPairList = _pointPairLists(5)
			End Select

			_view.uiPointPairList.SelectedIndex = 0
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event handler for checks
	' Input arguments: sender, events
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub uiCompEnabledCheck_CheckedChanged()
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event handler initializes curve visibility.
	' Input arguments: sender, events
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Public Sub ChangeCurveVisibility(ByVal sender As Object)
		Dim ck As CheckBox = CType(sender, CheckBox)
		Select Case ck.Name
			Case _view.uiLinearCheck.Name
				_view.uiZedGraphControl.GraphPane.CurveList(1).IsVisible = ck.Checked
				_view.uiZedGraphControl.GraphPane.CurveList(2).IsVisible = ck.Checked
				_view.uiZedGraphControl.GraphPane.CurveList(6).IsVisible = ck.Checked And _view.uiCompViewCheck.Checked
				_view.uiZedGraphControl.GraphPane.CurveList(7).IsVisible = ck.Checked And _view.uiCompViewCheck.Checked
			Case _view.uiQuadraticCheck.Name

				_view.uiZedGraphControl.GraphPane.CurveList(3).IsVisible = ck.Checked
				_view.uiZedGraphControl.GraphPane.CurveList(4).IsVisible = ck.Checked
				_view.uiZedGraphControl.GraphPane.CurveList(8).IsVisible = ck.Checked And _view.uiCompViewCheck.Checked
				_view.uiZedGraphControl.GraphPane.CurveList(9).IsVisible = ck.Checked And _view.uiCompViewCheck.Checked

		End Select
		_view.uiZedGraphControl.Refresh()
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event handler initializes curve visibility boxes.
	' Input arguments: none
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Public Sub UpdateAllCurveVisibilities()
		With _view.uiZedGraphControl.GraphPane
			.CurveList(1).IsVisible = _view.uiLinearCheck.Checked
			.CurveList(2).IsVisible = _view.uiLinearCheck.Checked
			.CurveList(3).IsVisible = _view.uiQuadraticCheck.Checked
			.CurveList(4).IsVisible = _view.uiQuadraticCheck.Checked
			.CurveList(6).IsVisible = _view.uiLinearCheck.Checked And _view.uiCompViewCheck.Checked
			.CurveList(7).IsVisible = _view.uiLinearCheck.Checked And _view.uiCompViewCheck.Checked
			.CurveList(8).IsVisible = _view.uiQuadraticCheck.Checked And _view.uiCompViewCheck.Checked
			.CurveList(9).IsVisible = _view.uiQuadraticCheck.Checked And _view.uiCompViewCheck.Checked
		End With
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Event handler for the voltage variation value box.  Validates to ensure acceptance
	' Input arguments: sender, e
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Public Sub ValidateVoltageVariationValue()
		_voltageVariationFactor = GetVoltageVariationFactor()
		RefreshGraph()
	End Sub

	''---------------------------------------------------------------------------------------------
	'' Summary: Validates coordinates passed to the method and relays need to be valid for 
	''	setting the coordinates of the point.
	'' Input arguments: none
	'' Output arguments: none
	'' Returns: none
	''---------------------------------------------------------------------------------------------
	Public Sub ValidateCoordinateValues()
		Try
			' Nothing happens unless both boxes parse as numbers.
			If IsNumeric(_view.uiPairPointXText.Text) Then
				If IsNumeric(_view.uiPairPointYText.Text) Then
					Dim xValue As Double = CDbl(_view.uiPairPointXText.Text)
					Dim yValue As Double = CDbl(_view.uiPairPointYText.Text)
					ValidatePoint(xValue, yValue)
				End If
			End If
		Catch ex As Exception
			' Add exception to Event Log
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Initializes various settings that depend on which limiter type (UEL or OEL) is
	'		being set.
	' Input arguments: none
	' Output arguments: none
	' Returns: none
	''---------------------------------------------------------------------------------------------
	Private Sub InitLimiterDependentSettings()
		Select Case _limiterType
			Case ILimiterApp.LimiterType.UEL
				_graphTitle = UEL_GRAPH_LBL
				_yAxisTitle = UEL_Y_AXIS_LBL
				' The UEL graph plots absorbed kVar on a reversed Y axis; the stored values stay
				' positive.
				_isGraphReversed = True
			Case ILimiterApp.LimiterType.OEL
				_graphTitle = OEL_GRAPH_LBL
				_yAxisTitle = OEL_Y_AXIS_LBL
				_isGraphReversed = False
		End Select
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Updates the graph curves and points to the present graph.
	' Input arguments: none
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub RefreshGraph()
		Dim mygraphics As Graphics
		Try
			' Derived curves are rebuilt first. Every CurveList entry is then reassigned because
			' LoadCurveValues can replace the list objects.
			SetPointPairLists()
			Dim longestLine As Double = 0.0
			Dim highestPoint As Double = 0.0

			For lines As Integer = 0 To 9
				_view.uiZedGraphControl.GraphPane.CurveList(lines).Points = _pointPairLists(lines)
				For points As Integer = 0 To 9
					longestLine = Math.Max(longestLine, _view.uiZedGraphControl.GraphPane.CurveList(lines).Points(points).X)
					highestPoint = Math.Max(highestPoint, _view.uiZedGraphControl.GraphPane.CurveList(lines).Points(points).Y)
				Next
			Next
			' Scale.Max is passed ByRef, so VB writes the result back to the property after the
			' call. Axes end at 110% of the largest X or Y over all ten curves, e.g. 5000 kW gives
			' 5500; an all-zero graph gives 0.
			SetAxisMax(longestLine, _view.uiZedGraphControl.GraphPane.XAxis.Scale.Max)
			SetAxisMax(highestPoint, _view.uiZedGraphControl.GraphPane.YAxis.Scale.Max)
			mygraphics = _view.CreateGraphics()
			' AxisChange needs a Graphics for layout; the one made here is disposed right after.
			_view.uiZedGraphControl.GraphPane.AxisChange(mygraphics)
			mygraphics.Dispose()
			_view.uiZedGraphControl.Refresh()
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Updates the screen controls when they have been updated by the param class.
	' Parameters:
	'		initializedState - Indicates whether the controls are being updated from device or a file
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Sub UelController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
		' Applies min, max and increment to the coordinate boxes before any values are shown.
		InitCoordinateControls()

		If (Me.Initialized) Then
			' Only reload the curve values from the device if the settings have been changed
			If SettingsChangedSinceLastUpdate Then
				LoadPointPairLists()
			Else
				RefreshGraph()
			End If
		Else
			LoadPointPairLists()
		End If

		' Reassigns _tempPointPairList to the list LoadPointPairLists may just have replaced, and
		' refills the list box and text boxes.
		uiCurveType_SelectedIndexChanged()
		PointPairList_SelectedIndexChanged()
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Initializes the point pair lists and creates the graph.
	' Input arguments: None
	' Output arguments: None
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Sub InitUel()
		Try

			'Initialize the pointpairlist
			For curves As Integer = 0 To 9
				_pointPairLists(curves) = New PointPairList()
				For points As Integer = 0 To 9
					_pointPairLists(curves).Add(0.0, 0.0)
				Next
			Next
			_valueMax = GetMaxValueAllowed()
			'Create the UEL Graph
			CreateGraph()
			_tempPointPairList = _pointPairLists(0)
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Method that sets the machine rated units for X and Y labels
	' Input arguments: None
	' Output arguments: None
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Sub InitMachineRatedLabels()
		_view.uiPairPointXLbl.Text = X_AXIS_UNITS
		_view.uiPairPointYLbl.Text = Y_AXIS_UNITS
	End Sub

	''---------------------------------------------------------------------------------------------
	'' Summary: Loads the point pair lists from the device.
	'' Input arguments: None
	'' Output arguments: None
	'' Returns: None
	''---------------------------------------------------------------------------------------------
	Private Sub LoadPointPairLists()

		If Not LoadCurveValues(_pointPairLists(Curve.Normal), Curve.Normal) Then
			Basler.Utilities.EventUtils.AddEventToEventLog(ml_string(519, "UEL Error: Unable to load Normal curve values"))
		End If
		If Not LoadCurveValues(_pointPairLists(Curve.Compensated), Curve.Compensated) Then
			Basler.Utilities.EventUtils.AddEventToEventLog(ml_string(520, "UEL Error: Unable to load Compensated curve values"))
		End If

		RefreshGraph()
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Method that initializes Coordinate Text Boxes
	' Input arguments: None
	' Output arguments: None
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Sub InitCoordinateControls()

		With _view.uiPairPointXText
			.DeviceNumMin = Format(CType(_valueMin, Double), _valueFormat)
			.DeviceNumMax = Format(CType(_valueMax, Double), _valueFormat)
			.DeviceNumIncrement = Format(CType(VALUE_INC, Double), _valueFormat)
			.DeviceFormat = _valueFormat
			.IsValidObject = True
		End With
		With _view.uiPairPointYText
			.DeviceNumMin = Format(CType(_valueMin, Double), _valueFormat)
			.DeviceNumMax = Format(CType(_valueMax, Double), _valueFormat)
			.DeviceNumIncrement = Format(CType(VALUE_INC, Double), _valueFormat)
			.DeviceFormat = _valueFormat
			.IsValidObject = True
		End With
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Sets the Max of Graph Axes and Txt Boxes
	' Input arguments: None
	' Output arguments: None
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Function GetMaxValueAllowed() As Double
		Return _valueMax
	End Function

	'---------------------------------------------------------------------------------------------
	' Summary: Initializes the Graph displayed in the View's ZedGraph to default values and 
	'		points.
	' Input arguments: None
	' Output arguments: None
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Sub CreateGraph()
		Dim mygraphics As Graphics
		Dim lines(NUM_POINTS - 1) As LineItem
		Dim nearestTolerance As Double = NEAREST_TOT
		Try
			'Setup the Tolerance to more achurately display points.
			ZedGraph.GraphPane.Default.NearestTol = nearestTolerance

			'Initialize the graph
			Dim mygraph As New GraphPane

			'Set the graph dimensions to match the zedgraph control's dimensions
			mygraph.Rect = New RectangleF(0.0F, 0.0F, _view.uiZedGraphControl.Width, _
					 _view.uiZedGraphControl.Height)

			' Set the graph Title
			mygraph.Title.Text = _graphTitle
			mygraph.Title.FontSpec.Size = 20.0F

			'Remove the legend so that it does not cover up the graph
			mygraph.Legend.IsVisible = False

			'Set the Fill color
			Dim myFill As Fill = New Fill(Color.White, Color.LightSteelBlue, 45.0F)
			mygraph.Fill = myFill

			'Set the Fonts to not resize the window automatically
			mygraph.IsFontsScaled = False
			mygraph.IsPenWidthScaled = False

			'Setup the XAxis
			With mygraph.XAxis
				.Title.Text = _xAxisTitle
				.Scale.Min = 0.0
				.Scale.Max = _valueMax
				.Title.FontSpec.Size = 16.0F
				.Scale.Format = _valueFormat
				.MajorTic.IsInside = False
				.MinorTic.IsInside = False
				.MajorTic.IsOutside = False
				.MinorTic.IsOutside = False
				.MajorTic.IsOpposite = True
				.MinorTic.IsOpposite = True
			End With

			'Setup the YAxis
			With mygraph.YAxis
				.Title.Text = _yAxisTitle
				.Scale.IsReverse = _isGraphReversed
				.Scale.Min = 0.0
				.Scale.Max = _valueMax
				.Title.FontSpec.Size = 16.0F
				.Scale.Format = _valueFormat
				.MajorTic.IsAllTics = False
				.MinorTic.IsAllTics = False
			End With

			SetPointPairLists()

			' LineItemFactory adds curves in Curve order, so CurveList(n) and _pointPairLists(n)
			' refer to the same curve; the visibility, refresh and drag code index CurveList by
			' these numbers.
			For curves As Integer = 0 To NUM_POINTS - 1
				lines(curves) = LineItemFactory(CType(curves, Curve), mygraph)
			Next

			mygraphics = _view.CreateGraphics()
			mygraph.AxisChange(mygraphics)
			mygraphics.Dispose()
			' The pane is fully built before it replaces the control's pane.
			_view.uiZedGraphControl.GraphPane = mygraph
			_view.uiZedGraphControl.IsShowPointValues = True
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try

	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Factory function for line items, in charge of instantiating line properties
	' Input arguments: curve type
	' Output arguments: LineItem
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Function LineItemFactory(ByVal lineCurve As Curve, ByVal myPane As GraphPane) As LineItem
		Dim curveColor As Color
		Select Case lineCurve
			Case Curve.Normal, Curve.NormalLinearPos, Curve.NormalLinearNeg, _
				Curve.NormalQuadraticPos, Curve.NormalQuadraticNeg
				curveColor = Color.Green
			Case Else
				curveColor = Color.Blue
		End Select

		Dim visiblity As Boolean = False
		Dim lineStyle As DashStyle
		Dim width As Single
		Dim symbol As SymbolType
		Select Case lineCurve
			Case Curve.Normal, Curve.Compensated
				symbol = SymbolType.Circle
				width = 3.0F
				lineStyle = DashStyle.Solid
				' Only Normal and Compensated start visible, with filled circles marking the
				' draggable points; the derived curves start hidden.
				visiblity = True
			Case Curve.NormalLinearPos, Curve.NormalLinearNeg, _
				Curve.CompensatedLinearPos, Curve.CompensatedLinearNeg
				symbol = SymbolType.Default
				width = 2.0F
				lineStyle = DashStyle.Dash
			Case Else
				symbol = SymbolType.Default
				width = 1.0F
				lineStyle = DashStyle.Dot
		End Select

		Dim curveLine As LineItem = myPane.AddCurve("", _pointPairLists(lineCurve), curveColor, symbol)
		curveLine.Line.Width = width
		curveLine.Line.Style = lineStyle
		curveLine.IsVisible = visiblity

		' Only circle-marked curves get the enlarged solid symbol.
		If symbol <> SymbolType.Default Then
			curveLine.Symbol.Size = 8.0!
			curveLine.Symbol.Fill.Type = FillType.Solid
		End If

		Return curveLine
	End Function

	'---------------------------------------------------------------------------------------------
	' Summary: Sets the Axis Limits for the ZedGraph
	' Input arguments: The points near the max points
	' Output arguments: The new Graph Axis Max
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Sub SetAxisMax(ByVal maxPoint As Double, ByRef axisMax As Double)
		axisMax = (maxPoint * 1.1)
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Performs the Exponential Regressions to of Q1 to P2
	' Input arguments: pairpoint, divderNumer,dividerDenom
	' Output arguments: calculatedReturn
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Function ExponentialEquation(ByRef index As Integer, ByVal exponent As Integer, _
			ByVal isPositive As Boolean, ByVal isNormalCurve As Boolean) As PointPair

		Dim solvingValue As Double
		Dim positive As Boolean = True
		' isNormalCurve chooses which base list supplies X and which curve FindQ1 interpolates;
		' isPositive chooses 1 - factor or 1 + factor.
		If isNormalCurve = False Then
			solvingValue = _pointPairLists(Curve.Compensated)(index).X
		End If
		If (isNormalCurve = positive) Then
			solvingValue = _pointPairLists(Curve.Normal)(index).X
		End If
		Dim leftSide As Double
		Dim pairPoint As New PointPair
		Dim righttSide As Double
		Dim divider As Double
		If isPositive = False Then
			divider = 1 + _voltageVariationFactor
		ElseIf isPositive = positive Then
			divider = 1 - _voltageVariationFactor
		End If
		If divider = 0.0 Then
			Return New PointPair(solvingValue, 0.0)
		End If

		' Derived point: X is the base point's X. Y is the base curve read at X / d^n, then scaled
		' back by d^n. Here d is 1 - factor for the positive variant and 1 + factor for the
		' negative one, and n is 1 for linear and 2 for quadratic. Example with factor 0.1,
		' positive linear: d = 0.9, so X = 900 reads the base curve at 1000; if Y there is 500,
		' the derived Y is 450.
		leftSide = solvingValue / (divider ^ exponent)
		righttSide = FindQ1(leftSide, isNormalCurve)
		righttSide = (righttSide * (divider) ^ exponent)

		'Sets the incoming point
		righttSide = Math.Round(righttSide, 1)
		leftSide = Math.Round(leftSide, 1)
		pairPoint.X = solvingValue
		pairPoint.Y = righttSide
		Return pairPoint
	End Function

	'---------------------------------------------------------------------------------------------
	' Summary: Finds Q1 for the Over- and Under- Excitation Method
	' Input arguments: Nearest Curve Pair, the Point Pair, the List of Points
	' Output arguments: The Calculated Q1
	' Returns: None
	'---------------------------------------------------------------------------------------------
	Private Function FindQ1(ByRef P1 As Double, ByVal isNormalCurve As Boolean) As Double
		Dim return_y As Double
		Dim i As Integer = 0
		Dim j As Integer = 0
		Dim x1, x0, y0, y1 As Double

		Dim positive As Boolean = True
		If isNormalCurve = False Then
			' Stops at the first point whose X exceeds P1, or at index 9, so a P1 past the last
			' point is extrapolated from the last segment. Requires point 0's X to be at most P1,
			' so the loop advances at least once and j - 1 is not -1.
			While _pointPairLists(Curve.Compensated)(j).X <= P1 And j < 9
				j += 1
			End While

			x0 = _pointPairLists(Curve.Compensated)(j - 1).X
			x1 = _pointPairLists(Curve.Compensated)(j).X
			y0 = _pointPairLists(Curve.Compensated)(j - 1).Y
			y1 = _pointPairLists(Curve.Compensated)(j).Y
		End If
		If (isNormalCurve = positive) Then
			While _pointPairLists(Curve.Normal)(i).X <= P1 And i < 9
				i += 1
			End While

			x0 = _pointPairLists(Curve.Normal)(i - 1).X
			x1 = _pointPairLists(Curve.Normal)(i).X
			y0 = _pointPairLists(Curve.Normal)(i - 1).Y
			y1 = _pointPairLists(Curve.Normal)(i).Y
		End If

		' Linear interpolation between the bracketing points, e.g. (100, 200) and (300, 600) give
		' 400 at P1 = 200. When both X values are equal, as on an all-zero curve, the result stays
		' 0.
		If (x1 <> x0) Then
			return_y = (P1 - x0) * (y1 - y0) / (x1 - x0) + y0
		End If

		Return return_y
	End Function

	''---------------------------------------------------------------------------------------------
	'' Summary: Sets the points to the correct psuedo PRVRCs
	'' Input arguments: None
	'' Output arguments: None
	'' Returns: None
	''---------------------------------------------------------------------------------------------
	Private Sub SetPointPairLists()
		Try
			' Rebuilds derived lists 1 to 4 from Normal and 6 to 9 from Compensated; lists 0 and 5
			' are only read here.
			For index As Integer = 0 To 9
				_pointPairLists(1)(index) = New PointPair(ExponentialEquation(index, 1, True, True))
				_pointPairLists(2)(index) = New PointPair(ExponentialEquation(index, 1, False, True))
				_pointPairLists(3)(index) = New PointPair(ExponentialEquation(index, 2, True, True))
				_pointPairLists(4)(index) = New PointPair(ExponentialEquation(index, 2, False, True))
				_pointPairLists(6)(index) = New PointPair(ExponentialEquation(index, 1, True, False))
				_pointPairLists(7)(index) = New PointPair(ExponentialEquation(index, 1, False, False))
				_pointPairLists(8)(index) = New PointPair(ExponentialEquation(index, 2, True, False))
				_pointPairLists(9)(index) = New PointPair(ExponentialEquation(index, 2, False, False))
			Next
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Checks the main point list after it is modified for negative coordinates
	' Input arguments: The Point List and the newly set points
	' Output arguments: None
	' Returns: True or false if the List could not be modifyed.
	'---------------------------------------------------------------------------------------------
	Private Function CheckPoints(ByRef pointPairList As PointPairList, ByVal index As Integer, _
		ByVal xValue As Double, ByVal yValue As Double) As Boolean
		Dim success As Boolean = True
		' Each negative coordinate shows its own box, so a point with both negative shows two.
		If xValue < 0.0 Then
			MessageBox.Show(ml_string(521, "Coordinates cannot be negative."), _
				ml_string(522, "Negative Coordinates Entered"), _
				MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			success = False
		End If

		If yValue < 0.0 Then
			MessageBox.Show(ml_string(521, "Coordinates cannot be negative."), _
				ml_string(522, "Negative Coordinates Entered"), _
				MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			success = False
		End If

		' Nonzero Y values must form a leading run: a point may not rise above a previous point
		' whose Y is 0. index - 1 + 1 is the 1-based number of that previous point.
		If index > 0 AndAlso ((yValue > pointPairList(index - 1).Y) And pointPairList(index - 1).Y = 0.0) Then
			ShowWarningMessage(String.Format(ml_string(523, "You must make point {0} nonzero first."), (index - 1 + 1).ToString()))
			success = False
		End If

		Return success
	End Function

	Private Sub ShowWarningMessage(ByVal message As String)
		_view.uiWarningMessage.Text = message
		_view.uiWarningMessage.Visible = True
	End Sub

	Private Sub HideWarningMessage()
		_view.uiWarningMessage.Visible = False
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Modifies the main point list given an index
	' Input arguments: The Point List, the index of the point the user wishes to change and the
	'	new values of the point.
	' Output arguments: True if the point list was modifyed, False if it failed to modify
	' Returns: On error, return false
	'---------------------------------------------------------------------------------------------
	Private Function ModifyPoints(ByRef pointPairList As PointPairList, ByVal index As Integer, _
			ByVal xValue As Double, ByVal yValue As Double) As Boolean
		Dim success As Boolean = True
		Try
			' Keeps X ascending: point i may not sit left of i * 0.1, e.g. point 3 is held at X >=
			' 0.3.
			If xValue < (index * 0.1) Then
				xValue = index * 0.1
			End If

			' First point can not move in X direction
			If index = 0 Then
				xValue = 0.0
			End If

			' Y below 0.1 snaps to 0, so tiny values count as zero for the nonzero-first rule in
			' CheckPoints.
			If yValue < 0.1 Then
				yValue = 0.0
			End If

			Select Case index
				Case 0
					' First point moved
					SetYValue(yValue, pointPairList(index))
				' The last point's Y is never written here; only its X moves, pushing point 8 left
				' when it is crossed.
				Case 9
					'The very last point was moved
					SetXValue(xValue, pointPairList(index))
					If xValue < pointPairList(index - 1).X Then
						ModifyPoints(pointPairList, index - 1, xValue - 0.1, pointPairList(index - 1).Y)
					End If
				Case Else
					If (index > 0) And (index < 9) Then
						SetXValue(xValue, pointPairList(index))
						SetYValue(yValue, pointPairList(index))
						' When the point reaches a neighbour, the neighbour is pushed 0.1 further,
						' or to the maximum, by a recursive call that can cascade along the list.
						' Each recursive call also runs RefreshGraph.
						If xValue >= pointPairList(index + 1).X Then
							If (xValue < GetMaxValueAllowed()) Then
								ModifyPoints(pointPairList, index + 1, xValue + 0.1, pointPairList(index + 1).Y)
							Else
								ModifyPoints(pointPairList, index + 1, GetMaxValueAllowed(), pointPairList(index + 1).Y)
							End If
						ElseIf xValue <= pointPairList(index - 1).X Then
							ModifyPoints(pointPairList, index - 1, xValue - 0.1, pointPairList(index - 1).Y)
						End If
						' A zero Y propagates forward: every later point up to index 8 gets Y = 0,
						' so nonzero Y values stay ahead of the zeros.
						If yValue = 0.0 Then
							ModifyPoints(pointPairList, index + 1, pointPairList(index + 1).X, yValue)
						End If
					End If
			End Select
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
			success = False
		End Try
		If (_dragTurnedOn = False) Then
			_view.uiPointPairList.SelectedIndex = index
		End If
		RefreshGraph()
		Return success
	End Function

	'--------------------------------------------------------------------------------------------
	' Summary: Sets the X valule of the sent in point if in bounds
	' Input arguments: The point value to be set and the point to be set 
	' Output arguments: The set point
	' Returns: None
	'----------------------------------------------------------------------------------------------
	Private Sub SetXValue(ByVal xValue As Double, ByRef pointPairList As PointPair)
		If (xValue < GetMaxValueAllowed()) Then
			' Round-trips through the display format so the stored value has one decimal, matching
			' the list box. Values at or above the maximum become exactly the maximum.
			pointPairList.X = Convert.ToDouble(Format(xValue, _valueFormat))
		Else
			pointPairList.X = GetMaxValueAllowed()
		End If
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Sets the Y valule of the sent in point if in bounds
	' Input arguments: The Point value to be set and the pont to be set
	' Output arguments: The set point
	' Returns: None
	'----------------------------------------------------------------------------------------------
	Private Sub SetYValue(ByVal yValue As Double, ByRef pointPairList As PointPair)
		If (yValue < GetMaxValueAllowed()) Then
			pointPairList.Y = Convert.ToDouble(Format(yValue, _valueFormat))
		Else
			pointPairList.Y = GetMaxValueAllowed()
		End If
	End Sub

	'---------------------------------------------------------------------------------------------
	' Summary: Returns the Voltage Variation Factor
	' Input arguments: None
	' Output arguments: The Voltage Variation Factor
	' Returns: None
	'----------------------------------------------------------------------------------------------
	Private Function GetVoltageVariationFactor() As Double
		If Convert.ToDouble(_view.uiVoltageVariationFactor.Text) <= _dependenceFactorMax Then
			If Convert.ToDouble(_view.uiVoltageVariationFactor.Text) >= 0.0 Then
				Return Convert.ToDouble(_view.uiVoltageVariationFactor.Text) / 100.0
			Else
				MessageBox.Show(ml_string(524, "The minimum allowed factor is 0%"), _
					ml_string(525, "Minimum Factor Exceeded!"), _
				   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Return 0.0
			End If
		End If

		MessageBox.Show(String.Format(ml_string(526, "The maximum allowed factor is {0}%"), _dependenceFactorMax.ToString()), _
			   ml_string(527, "Maximum Factor Exceeded!"), _
			   MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Return _dependenceFactorMax / 100.0
	End Function

	Private Sub ValidatePoint(ByVal xValue As Double, ByVal yValue As Double)

		' Get the index of the point to change
		Dim index As Integer = _view.uiPointPairList.SelectedIndex

		Try
			'Changes the point to the new points
			If CheckPoints(_tempPointPairList, index, xValue, yValue) Then
				If ModifyPoints(_tempPointPairList, index, xValue, yValue) Then
					SavePointList()
				End If
			End If
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub
	'---------------------------------------------------------------------------------------------
	' Summary: Sends the point to the device
	' Input arguments: Device information from the Object browser
	' Output arguments: None
	' Returns: Boolean value whether the information was successfully sent
	'---------------------------------------------------------------------------------------------
	Private Sub SavePointList()
		If True Then
			For i As Integer = 0 To 9
				Dim X As Double = _tempPointPairList(i).X
				Dim Y As Double = _tempPointPairList(i).Y
				Dim lbItem As String = (i + 1).ToString() + ": ( " + Format(X, _valueFormat) + " , " + Format(Y, _valueFormat) + " )"
				' Rewrites existing entries in place, so the list box must already hold ten items
				' from uiCurveType_SelectedIndexChanged.
				_view.uiPointPairList.Items(i) = lbItem
			Next

			Select Case GetCurveType()
				Case ILimiterApp.CurveType.Primary
					' The edited list becomes the stored base curve; it is the same object when
					' _tempPointPairList was taken from it.
					_pointPairLists(0) = _tempPointPairList
				Case ILimiterApp.CurveType.Secondary
					_pointPairLists(5) = _tempPointPairList
			End Select
		End If
	End Sub

	Private Function SendCurveValuesToDevice() As Boolean
		Dim success As Boolean = True
		Try

			Dim newCurve As PointPairList = _tempPointPairList
			Dim oldCurve As PointPairList

			Select Case GetCurveType()
				Case ILimiterApp.CurveType.Primary
					oldCurve = _pointPairLists(Curve.Normal)
					' Sends _tempPointPairList, the list being edited. success turns False only
					' when an exception is thrown.
					_limiterApp.SendAndSaveCurve(_limiterType, ILimiterApp.CurveType.Primary, newCurve, _
						AddressOf SaveAndSendDataToDevice, NUM_POINTS, INVALID_VALUE)
				Case ILimiterApp.CurveType.Secondary
					oldCurve = _pointPairLists(Curve.Compensated)
					_limiterApp.SendAndSaveCurve(_limiterType, ILimiterApp.CurveType.Secondary, newCurve, _
						AddressOf SaveAndSendDataToDevice, NUM_POINTS, INVALID_VALUE)
			End Select
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
			success = False
		End Try
		Return success
	End Function

	' Temp code to support old syntax.  This will be moved to the Coord. class once the Coord. rewrite is fulled implemented/used.
	Private Function GetCurveType() As ILimiterApp.CurveType
		' Always Primary.
		Return ILimiterApp.CurveType.Primary
	End Function

	' Temp code to support old syntax.  This will be moved to the Coord. class once the Coord. rewrite is fulled implemented/used.
	Private Sub SetCurveType(ByVal newCurveType As ILimiterApp.CurveType)

	End Sub


	'---------------------------------------------------------------------------------------------
	' Summary: Retrieves the values from the file/device.  
	' Input arguments: pointPairLists, normal Graph Attributes
	' Output arguments: None
	' Returns: Whether the values were successfully retrieved.
	'---------------------------------------------------------------------------------------------
	Private Function LoadCurveValues(ByRef pointPairs As PointPairList, ByVal thisCurve As Curve) As Boolean
		Dim success As Boolean = True
		Try
			Select Case thisCurve
				Case Curve.Normal
					' pointPairs is ByRef on an array element, so the loaded list replaces the
					' _pointPairLists entry as a new object. _tempPointPairList still holds the
					' old one until it is reassigned.
					pointPairs = _limiterApp.LoadCurveFromMemory(_limiterType, ILimiterApp.CurveType.Primary, INVALID_VALUE)

				Case Curve.Compensated
					pointPairs = _limiterApp.LoadCurveFromMemory(_limiterType, ILimiterApp.CurveType.Secondary, INVALID_VALUE)

			End Select
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
			success = False
		End Try

		Return success
	End Function
	'---------------------------------------------------------------------------------------------
	' Sub that enables the repositioning of the Nearest Point when the mouse is moved while down
	' Input arguments: mouse event arguments, the mouse action before the event
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub ZedGraphControl1_MouseMove(ByVal e As MouseEventArgs) Handles _view.Graph_MouseMove
		Try
			If _dragTurnedOn Then
				If _isDragPoint Then
					' Get the new X and Y values for the mouse point
					Dim mousePoint As PointF = New PointF(e.X, e.Y)
					Dim newX As Double
					Dim newY As Double
					_view.uiZedGraphControl.GraphPane.ReverseTransform(mousePoint, newX, newY)

					' Moves the point by the mouse's travel since MouseDown, in graph units,
					' rather than to the cursor itself, so the grab offset is kept. Format then
					' CDbl rounds to one decimal.
					Dim PointXAxisValue As Double = CDbl(Format(_startPair.X + newX - _startX, _valueFormat))
					Dim PointYAxisValue As Double = CDbl(Format(_startPair.Y + newY - _startY, _valueFormat))

					If PointXAxisValue < 0.1 * _dragIndex Then
						PointXAxisValue = 0.1 * _dragIndex
					End If

					If _dragIndex = 0 Then
						PointXAxisValue = 0.0
					End If

					' While dragging, the last point's Y is pinned to 0.
					If PointYAxisValue < 0.0 Or _dragIndex = 9 Then
						PointYAxisValue = 0.0
					End If

					' Same rule as CheckPoints, checked during the drag; breaking it ends the drag
					' at once rather than waiting for MouseUp.
					If _dragIndex > 0 AndAlso ((PointYAxisValue > _dragCurve.Points(_dragIndex).Y) _
						And _dragCurve.Points(_dragIndex - 1).Y = 0.0) Then
						_isDragPoint = False
						' Reset the point list to the previous values.  The drag points will
						' have updated other points in the list.
						SavePointList()
						' index - 1 + 1 is the 1-based number of the previous point, as in
						' CheckPoints.
						ShowWarningMessage(String.Format(ml_string(523, "You must make point {0} nonzero first."), (_dragIndex - 1 + 1).ToString()))

						Exit Sub
					End If

					_view.uiPairPointXText.Text = Format(PointXAxisValue, _valueFormat)
					_view.uiPairPointYText.Text = Format(PointYAxisValue, _valueFormat)

					Dim newPair As New PointPair(PointXAxisValue, PointYAxisValue)
					_dragCurve.Points(_dragIndex).X = newPair.X
					_dragCurve.Points(_dragIndex).Y = newPair.Y
					ModifyPoints(_tempPointPairList, _dragIndex, PointXAxisValue, PointYAxisValue)

				End If
			End If
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	'---------------------------------------------------------------------------------------------
	' Sub checks whether the mouse is updated to begin adjusting the pair points with the mouse
	' Input arguments: mouse event arguments, the mouse action before the event
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------------
	Private Sub ZedGraphControl1_MouseDown(ByVal e As MouseEventArgs) Handles _view.Graph_MouseDown
		Try
			If _dragTurnedOn Then
				Dim myPane As GraphPane = _view.uiZedGraphControl.GraphPane
				Dim mousePos As PointF = New PointF(e.X, e.Y)

				If (myPane.Rect.Contains(mousePos)) Then
					If (myPane.FindNearestPoint(mousePos, _view.uiZedGraphControl.GraphPane.CurveList, _dragCurve, _dragIndex)) Then

						With _view.uiZedGraphControl.GraphPane
							' FindNearestPoint may pick a derived curve. A drag only starts on the
							' base curve or, when shown, the compensated curve, found by comparing
							' point lists.
							If CurveUtils.IsPointListEqual(_dragCurve.Points, .CurveList(0).Points) Then
								_dragCurve = .CurveList(0)

								SetCurveType(ILimiterApp.CurveType.Primary)

								InitMouseMoveValues(mousePos)

							ElseIf CurveUtils.IsPointListEqual(_dragCurve.Points, .CurveList(5).Points) AndAlso .CurveList(5).IsVisible Then
								_dragCurve = .CurveList(5)
								SetCurveType(ILimiterApp.CurveType.Secondary)
								InitMouseMoveValues(mousePos)
							End If
						End With
					End If
				End If
			End If
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub

	Private Sub InitMouseMoveValues(ByVal mousePoint As PointF)
		' Start values for the offset math in MouseMove; _startX and _startY are in graph units,
		' not pixels.
		_startPair = _dragCurve.Points(_dragIndex)
		_isDragPoint = True
		_startpt = mousePoint

		_view.uiZedGraphControl.GraphPane.ReverseTransform(mousePoint, _startX, _startY)

		_view.uiPointPairList.SelectedIndex = _dragIndex
	End Sub

	'--------------------------------------------------------------------------------------
	' Sub checks whether the mouse has let go to stop repositioning the points of interest 
	' Input arguments: mouse event arguments, the mouse action before the event
	' Output arguments: none
	' Returns: none
	'---------------------------------------------------------------------------------------
	Private Sub ZedGraphControl1_MouseUp(ByVal e As MouseEventArgs) Handles _view.Graph_MouseUp
		Try
			If _dragTurnedOn Then
				If _isDragPoint = True Then
					' Clearing the flag first ends the drag even if SavePointList throws.
					_isDragPoint = False
					SavePointList()
				End If
			End If
		Catch ex As Exception
			Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
		End Try
	End Sub
End Class
