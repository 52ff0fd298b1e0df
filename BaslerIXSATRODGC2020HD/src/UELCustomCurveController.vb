' Drives the UEL curve screen, where the user picks between an internal curve and a five-point
' custom curve of kW and kvar pairs held in the VrmControllerSettings values. The internal curve
' is computed from a device constant and rated kVA. Initialize wires the view, graph and curve
' info, then loads the selected curve through UpdateGraphPoints, which selection changes also
' call. Grid edits and curve drags pass through ValidateGrid, which keeps Range and Order flags in
' GraphError; those flags color the line, build the message and decide whether Save may store the
' points. Axis limits and the range check all come from 1.5 times rated kVA, set by
' UpdateDisplayRange.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports ZedGraph

Public Class UELCustomCurveController
    Inherits BaseCustomCurveController

#Region " Public Members "

    ''' <summary>
    ''' These are the different
    ''' curve constants
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure CurveConstants
        Public Count As Integer
        Public Const AUTO_MAX_POINTS As Integer = 150
        ''' <summary>
        ''' Coefficient on the squared load fraction in CalculateInternalCurvePoints; at a fraction
        ''' of 1.0 the kvar value is (1 - 0.49) = 0.51 times the internal constant.
        ''' </summary>
        Public Const AUTO_COEF As Single = 0.49
        Public Const AUTO_OFFSET As Integer = 0
    End Structure

    ''' <summary>
    ''' Values line up with uiCurveSelection.SelectedIndex, because GetCurveSelection casts the
    ''' index directly: index 0 is Internal and index 1 is Custom.
    ''' </summary>
    Public Enum CurveType
        Internal = 0
        Custom = 1
    End Enum
#End Region

#Region " Private Members "

    ''' <summary>
    ''' Declared WithEvents so the ContextMenuBuilder handler attaches when Initialize assigns the
    ''' control.
    ''' </summary>
    Private WithEvents _graphControl As ZedGraphControl

    ''' <summary>
    ''' Setting names for the kW of custom points 1 to 5; entry i pairs with UELYPts(i), both when
    ''' the points are read and when they are saved, so the two arrays must keep the same length and
    ''' order.
    ''' </summary>
    Protected UELXPts As String() = {"VrmControllerSettings.UelCurveKW1", _
                                    "VrmControllerSettings.UelCurveKW2", _
                                    "VrmControllerSettings.UelCurveKW3", _
                                    "VrmControllerSettings.UelCurveKW4", _
                                    "VrmControllerSettings.UelCurveKW5"}

    Protected UELYPts As String() = {"VrmControllerSettings.UelCurveKvar1", _
                                     "VrmControllerSettings.UelCurveKvar2", _
                                     "VrmControllerSettings.UelCurveKvar3", _
                                     "VrmControllerSettings.UelCurveKvar4", _
                                     "VrmControllerSettings.UelCurveKvar5"}
    Private _graphLabel As String
    ''' <summary>
    ''' Holds 1.5 times rated kVA after display formatting; it is the maximum of both axes and the
    ''' upper limit of the range check, and stays 0 until UpdateDisplayRange first runs.
    ''' </summary>
    Private _maxRatedKVA As Double
    ''' <summary>
    ''' Typed view whose CurveSelectionChange and SortPointsClick events are handled below; it is
    ''' assigned in Initialize before base initialization.
    ''' </summary>
    WithEvents _curveView As UELCustomCurve
    Private _internalCurvePoints As New PointPairList
    Private _customCurvePoints As New PointPairList
    Private _activeDisplayUnits As String
    Private _displayFormat As String
    Private _viewName As String
    Private _app As IRegulation


    ''' <summary>
    ''' Bit flags combined with Or: Order is 1 and Range is 2, so a value of 3 means both problems
    ''' are present.
    ''' </summary>
    <Flags()> _
        Public Enum ErrorType As Integer
        None = 0
        Order = 2 ^ 0
        Range = 2 ^ 1

    End Enum

    ''' <summary>
    ''' Shared error state, set and cleared by ValidateGrid, reset by sorting, pasting and the Save
    ''' dialogs, and read by GraphLineColor and Save.
    ''' </summary>
    Private GraphError As ErrorType = ErrorType.None
#End Region

#Region " Protected Properties "
    ''' <summary>
    ''' Specify that there are only 5 curve data points on the UEL custom curve
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property MAX_NUM_POINTS() As Integer
        Get
            ' Also the exact number of lines PasteFromClipboard requires.
            Return 5
        End Get
    End Property

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return " "
        End Get
    End Property

    Protected Overrides ReadOnly Property X_COL_NAME() As String
        Get
            Return MLString.ml_string(8523, "Real Power")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return MLString.ml_string(8522, "Reactive Power")
        End Get
    End Property

    ''' <summary>
    ''' X Axis label
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property X_AXIS_LBL() As String
        Get

            Return MLString.ml_string(18290, "Real Power Generate")
        End Get
    End Property

    ''' <summary>
    ''' Y Axis label
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return MLString.ml_string(18291, "Reactive Power Absorb")
        End Get
    End Property

    Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
        Get
            ' Read on demand, so the axis follows the value from the latest UpdateDisplayRange
            ' call.
            Return _maxRatedKVA
        End Get
    End Property

    ''' <summary>
    ''' Holds the minimum value for the X-Axis.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
        Get
            Return 0
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
        Get
            Return _maxRatedKVA
        End Get
    End Property

    Protected Overrides ReadOnly Property MIN_NUM_POINTS() As Integer
        Get
            Return 3
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Generic - uses zoom.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property VALUE_INC() As Double
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Needed since this is the number format for mutliple values.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property VALUE_FORMAT() As String
        Get
            ' One number format, taken from the first kW screen object, is used for every kW and
            ' kvar value, for axis scales and for the rounding of _maxRatedKVA; it is looked up
            ' again on each read.
            Return App.GetScreenObject(View.Name, "UelCurveKW1", View.ViewNameSuffix).ElementAttribute("").NumFormat
        End Get
    End Property

    Protected Overrides ReadOnly Property assymptoteOffset() As Double
        Get
            Return 0.001
        End Get
    End Property

    ''' <summary>
    ''' Hieght of header on the datagrid
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property COLUMN_HEADER_HEIGHT() As Integer
        Get
            Return 46
        End Get
    End Property

    ''' <summary>
    ''' Number of the custom curve table
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property TableNumber() As Integer
        Get
            Return 1
        End Get
    End Property

    ''' <summary>
    ''' Enumeration of tablecurve type
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
        Get
            Return ICustomCurveApp.TableCurveTypeEnum.UelCurve
        End Get
    End Property

#End Region

#Region " Private Methods "

    '---------------------------------------------------
    ' Private Methods
    '---------------------------------------------------

    Private Sub UELCustomCurveController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Options are reset first, which clears the dirty flag and message; the range is
        ' recomputed before redrawing so the axes use the current rated kVA.
        EnableSelectedCurveOptions()
        UpdateDisplayRange()
        RefreshGraph(False)
    End Sub

    Private Sub CurveSelectionChange() Handles _curveView.CurveSelectionChange
        ' Selection events before the screen is initialized are ignored, because Initialize loads the points
        ' itself.
        If Initialized Then
            UpdateGraphPoints()
        End If
    End Sub

    Private Sub SortPointsSelected() Handles _curveView.SortPointsClick
        ' Sorting puts the kW values in order, so the message and all flags are cleared and the
        ' redraw sorts the table points.
        _curveInfo.ChangeMsgLbl.Invoke("", False)
        GraphError = ErrorType.None
        RefreshGraph(True)
    End Sub

    ''' <summary>
    ''' This method will handle what the curve view does when the user interacts with
    ''' the custom curve object.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GraphUpdates() Handles Me.CurveDragged
        ' Dragging a point goes through the same validation as a grid edit.
        ValidateGrid()
    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.UEL)

    End Function

    Protected Overrides ReadOnly Property GraphLineColor() As Color
        Get
            ' Red only when the Order bit is set and the custom curve is shown: GraphError 3 gives
            ' red for Custom but blue for Internal, and Range alone stays blue.
            If (GraphError And ErrorType.Order) > 0 And GetCurveSelection() = CurveType.Custom Then
                Return Color.Red
            End If

            Return Color.Blue
        End Get
    End Property

    Protected Sub RefreshGraph(ByVal sortTablePoints As Boolean)
        ' The color is stored on the curve info before CurveUtils redraws, so every refresh
        ' reflects the current flags.
        _curveInfo.LineColor = GraphLineColor
        CurveUtils.RefreshGraph(_curveInfo, sortTablePoints)
    End Sub
    ''' <summary>
    ''' This method will create a new communications object and initialize the screen
    ''' layout.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        View.Text = viewText
        View.TabText = View.Text
        _graphLabel = MLString.ml_string(18208, "UEL Custom Curve")
        ' The typed references and FDApp are assigned before MyBase.Initialize so they are already
        ' set when base initialization runs.
        _app = CType(app, IRegulation)
        _curveView = CType(View, UELCustomCurve)
        _customCurveApp = CType(app, ICustomCurveApp)
        FDApp = CType(app, IFunctionDisabledApp)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' The graph control is looked up only after base initialization, from the view's control
        ' table.
        _graphControl = CType(View.ControlTable.Item("uiZedGraphControl"), ZedGraphControl)
        With _graphControl
            .IsEnableHZoom = True
            .IsEnableHPan = True
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

        UpdateViewControls()

        ' Curve info and the graph pane must exist before RefreshGraph and UpdateDisplayRange,
        ' which both use _curveInfo.GraphPane.
        SetupCurveInfo()

        CreateGraph()

        Call RefreshGraph(False)

        UpdateDisplayRange()

        _curveInfo.AutoAdjust = False ' The zedgraph will not resize automatically.

        _viewName = String.Format("CustomCurve{0}.uiCurveSelection", viewNameSuffix)
        ' Loads the selected curve last, once graph, range and format are in place.
        UpdateGraphPoints()
    End Sub

    Protected Overrides Sub ControlValidated(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim control As Control = CType(sender, Control)

        ' Only uiKVar triggers recomputing the internal curve and a sorted redraw; other validated
        ' controls are ignored here.
        Select Case control.Name
            Case "uiKVar"
                CalculateInternalCurvePoints()
                RefreshGraph(True)
        End Select
    End Sub

    Protected Overrides Sub Paste_Click()
        ' The paste result is not checked; SetSaveState runs either way to reflect the current
        ' dirty state.
        PasteFromClipboard(CurveView.DataGridControl)
        SetSaveState()
    End Sub

    Protected Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
    End Sub

    Public Overrides Sub Save()
        ' Receives the SaveCustomPoints result; only a successful save clears DataDirty.
        Dim hideProAccess As Boolean = False
        ' The save button is disabled during the save and re-enabled in Finally, even after an
        ' exception.
        Set_uiSaveCurve_Enable(False)
        Dim pplTemp As New PointPairList
        Try
            ' An Order error blocks saving. Yes sorts the points and clears the flags without
            ' saving; No offers to reload the stored points; a second No leaves everything
            ' unchanged. A Range error alone does not block the save.
            If (GraphError And ErrorType.Order) > 0 Then
                If MessageBox.Show(MLString.ml_string(18292, "The Real Power (kW) values should be entered in increasing order to view the correct custom UEL Curve used by the unit. Do you want to correctly order points?"), _
                                   MLString.ml_string(18293, "Custom UEL Curve Data"), _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                    GraphError = ErrorType.None
                    _curveInfo.ChangeMsgLbl.Invoke("", False)
                    RefreshGraph(True)
                Else
                    If MessageBox.Show(MLString.ml_string(18294, "The current values can not be saved.  Do you want to revert to the last correct values saved?"), _
                                     MLString.ml_string(18293, "Custom UEL Curve Data"), _
                                     MessageBoxButtons.YesNo, _
                                     MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        GraphError = ErrorType.None
                        _curveInfo.ChangeMsgLbl.Invoke("", False)
                        UpdateGraphPoints()
                    End If
                End If

            Else
                hideProAccess = SaveCustomPoints()
            End If

            If hideProAccess Then _curveInfo.DataDirty = False

        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so the caller sees no failure.
            Log.Error(ex)
            hideProAccess = False
        Finally
            Set_uiSaveCurve_Enable(True)
        End Try

    End Sub

    ''' <summary>
    ''' This method will create the graph to be displayed on the screen.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub CreateGraph()
        ' The X axis is requested as Log here and then switched to Linear below.
        _curveInfo.GraphPane = CurveUtils.CreateGraph(GRAPH_LBL,
                                                        CurveView.ZedGraphControl.Size,
                                                        _curveInfo,
                                                        AxisType.Log,
                                                        AxisType.Linear)

        _curveInfo.SetMinZero = True ' we want the graph to start at zero and not show negative numbers.
        'x-axis type needs to be linear
        _curveInfo.GraphPane.XAxis.Type = AxisType.Linear
        _curveInfo.GraphPane.XAxis.MinorGrid.IsVisible = False
        _curveInfo.GraphPane.XAxis.Scale.IsLabelsInside = True
        _curveInfo.GraphPane.XAxis.Title.Gap = 0

        ' Removes white space around the graph.
        _curveInfo.GraphPane.Margin.Top = 20

        ' Both axes start at 0 and cross at a fixed 0 instead of an automatic position.
        _curveInfo.GraphPane.XAxis.Scale.Min = 0
        _curveInfo.GraphPane.XAxis.Cross = 0
        _curveInfo.GraphPane.XAxis.CrossAuto = False


        _curveInfo.GraphPane.YAxis.Type = AxisType.Linear
        _curveInfo.GraphPane.YAxis.MinorGrid.IsVisible = False
        ' A reversed Y axis draws larger absorbed kvar values further down from the zero line.
        _curveInfo.GraphPane.YAxis.Scale.IsReverse = True
        _curveInfo.GraphPane.YAxis.Scale.Min = 0
        _curveInfo.GraphPane.YAxis.Cross = 0
        _curveInfo.GraphPane.YAxis.CrossAuto = False

        ' Unit suffixes are appended to the grid column names and the axis titles.
        UpdateLabels(X_COL_NAME & " {kW}", Y_COL_NAME & " {kvar}", _
                     X_AXIS_LBL & " {kW}", Y_AXIS_LBL & " {kvar}")
    End Sub

    ''' <summary>
    '''  Checks if the given value is within the X and Y axis boundaries and below maximum.
    '''  If the checks failes, an appropriate error message will be displayed and a status will be returned.
    '''  This method will add custom points and update the graph.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ValidateGrid()
        Dim message As String = String.Empty
        Dim error_detected As Boolean = False
        Dim temp As String

        ' Validation is skipped before Initialize completes, with no current row, or while a row
        ' is being deleted.
        If Not Initialized Then Return

        If CurveView.DataGridControl.CurrentRow Is Nothing Then Return

        With _curveInfo

            If .IsDeleting Then
                Exit Sub
            End If

            .ChangeMsgLbl.Invoke("", error_detected)

            ' The row being left is validated, and PreviousRowIndex moves to the current row for
            ' the next call; editing row 2 and then moving to row 4 validates row 2.
            Dim thisrow As Integer = CurveView.DataGridControl.PreviousRowIndex
            CurveView.DataGridControl.PreviousRowIndex = CurveView.DataGridControl.CurrentRow.Index
            ' Raw text is kept before the cell is rewritten in display format, with "0" as the
            ' fallback, so the numeric checks use what was entered.
            temp = _curveInfo.Table.Rows(thisrow).Item(.XColName).ToString
            _curveInfo.Table.Rows(thisrow).Item(.XColName) = FormatUtils.Format(_curveInfo.Table.Rows(thisrow).Item(.XColName), _curveInfo.ValueFormat, "0")

            Dim temp2 As String = _curveInfo.Table.Rows(thisrow).Item(.YColName).ToString
            _curveInfo.Table.Rows(thisrow).Item(.YColName) = FormatUtils.Format(_curveInfo.Table.Rows(thisrow).Item(.YColName), _curveInfo.ValueFormat, "0")

            If IsNumeric(temp) And IsNumeric(temp2) Then
                Dim x As Double = CDbl(temp)
                Dim y As Double = CDbl(temp2)

                ' Both values must lie between 0 and _maxRatedKVA; with rated kVA 100 the limit is
                ' 150, so x = 160 sets Range. The point is still stored, and the grid is rewritten
                ' from the point list.
                If Not CurveUtils.ValidateRange(x, 0, _maxRatedKVA) Or Not CurveUtils.ValidateRange(y, 0, _maxRatedKVA) Then
                    GraphError = GraphError Or ErrorType.Range
                    _curveInfo.SavePoint(thisrow, x, y)

                    UpdateCurveDataTable()
                Else
                    GraphError = GraphError And (Not ErrorType.Range)
                End If

                ' The Order bit is recomputed over the whole table on each call; kW values 0, 20,
                ' 15 set it at the third row.
                GraphError = GraphError And (Not ErrorType.Order)

                For index As Integer = 1 To _curveView.CurveDataTable.Rows.Count - 1
                    ' X values are compared as entered, so 10.2 after 10.4 is out of order.
                    If CDbl(_curveInfo.Table.Rows(index).Item(.XColName)) < CDbl(_curveInfo.Table.Rows(index - 1).Item(.XColName)) Then
                        GraphError = ErrorType.Order Or GraphError
                        Exit For
                    End If
                Next

                ' The point is stored whether or not the kW order is valid.
                _curveInfo.SavePoint(thisrow, x, y)
            Else
                ' Non-numeric text adds the Range flag, keeping any order flag, and the point
                ' is not stored.
                GraphError = GraphError Or ErrorType.Range
            End If

            If GraphError = ErrorType.None Then
                error_detected = False
            Else
                error_detected = True

                ' The Range message ends with a line break so that the Order message can follow it
                ' on a new line.
                If (GraphError And ErrorType.Range) > 0 Then
                    message = String.Format(MLString.ml_string(18295, "Points must be between {0} and {1} {2} and between {3} and {4} {5}."), _
                                            Format(.AxisInfo.XAxisMin, .ValueFormat), _
                                            Format(.AxisInfo.XAxisMax, .ValueFormat), _
                                            .AxisInfo.XAxisLbl, _
                                            Format(.AxisInfo.YAxisMin, .ValueFormat), _
                                            Format(.AxisInfo.YAxisMax, .ValueFormat), _
                                            .AxisInfo.YAxisLbl) & vbCrLf
                End If

                If (GraphError And ErrorType.Order) > 0 Then
                    message &= MLString.ml_string(18296, "The Real Power (kW) values should be entered in increasing order to view the correct custom UEL Curve.")
                End If
            End If

            ' The graph is redrawn before the message is shown, so the line color matches the
            ' message.
            RefreshGraph(False)
            .ChangeMsgLbl.Invoke(message, error_detected)

        End With
    End Sub

    Private Sub UpdateGraphPoints()
        ' The internal curve is recomputed; the custom curve is read from the five setting pairs
        ' and then copied into the grid.
        If GetCurveSelection() = CurveType.Internal Then
            CalculateInternalCurvePoints()

        Else
            GetCustomPointsFromXYSettings()

            UpdateCurveDataTable()
        End If

        ' Resetting the options also clears the dirty flag and the message before the sorted
        ' redraw.
        EnableSelectedCurveOptions()
        RefreshGraph(True)

    End Sub

    ''' <summary>
    ''' Reads the UEL internal curve constant from the VRM Controller Settings.
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetInternalCurveConstant() As Double
        ' CType throws if the stored setting cannot be converted to Double.
        Return CType(App.GetSettingValue("VrmControllerSettings.UelInternalCurveConstant"), Double)
    End Function

    Private Function GetCurveSelection() As CurveType
        ' A SelectedIndex of -1 matches neither value, so checks against Internal take the custom
        ' path and the check against Custom keeps the line blue.
        Return CType(_curveView.uiCurveSelection.SelectedIndex, CurveType)
    End Function

    ''' <summary>
    '''  Update the graph range using rated kVA from the Metering
    '''  Configuration screen for the X and Y axis.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateDisplayRange()
        ' Format returns a display string that is converted back to Double, so the limit is
        ' rounded; for example, rated 100 kVA gives 150 in the screen's number format.
        _maxRatedKVA = Format(_app.GetRatedKVA * 1.5, VALUE_FORMAT)

        _curveInfo.ValueFormat = VALUE_FORMAT
        _curveInfo.GraphPane.XAxis.Scale.Format = VALUE_FORMAT
        _curveInfo.GraphPane.YAxis.Scale.Format = VALUE_FORMAT

        ' AxisInfo maxima feed the range message in ValidateGrid.
        _curveInfo.AxisInfo.XAxisMax = _maxRatedKVA
        _curveInfo.AxisInfo.YAxisMax = _maxRatedKVA

    End Sub

    Private Function PasteFromClipboard(ByVal grid As BaslerDataGrid) As Boolean
        Try
            _curveInfo.ChangeMsgLbl.Invoke("", False)
            Dim data As String = Clipboard.GetDataObject.GetData(DataFormats.StringFormat).ToString
            ' Exactly MAX_NUM_POINTS lines are required; anything else is rejected before any cell
            ' changes.
            Dim pasteRows() As String = data.Split(vbLf.ToCharArray) ' White space is denoted by vbLf

            If pasteRows.Length <> MAX_NUM_POINTS Then
                _curveInfo.ChangeMsgLbl.Invoke(MLString.ml_string(18297, "Incorrect format of data to paste"), True)
                Return False
            End If

            Dim fields() As String
            ' Every line is checked for at least three tab-separated fields before any row is
            ' written, so a bad line leaves the table untouched.
            For Idx As Integer = 0 To pasteRows.Length - 1
                If pasteRows(Idx).Split(vbTab.ToCharArray).Length < 3 Then
                    _curveInfo.ChangeMsgLbl.Invoke(MLString.ml_string(18297, "Incorrect format of data to paste"), True)
                    Return False
                End If
            Next

            For Idx As Integer = 0 To pasteRows.Length - 1
                ' Column 0 is the point number and is skipped, and columns 1 and 2 are kW and
                ' kvar. Rows with fewer than three fields are rejected above, before any row
                ' is written.
                fields = pasteRows(Idx).Split(vbTab.ToCharArray) ' White space is denoted by vbTab
                _curveInfo.Table.Rows(Idx).Item(_curveInfo.XColName) = fields(1)
                _curveInfo.Table.Rows(Idx).Item(_curveInfo.YColName) = fields(2)
            Next

            ' Pasted values are not range-checked here; the data is marked dirty, the flags are
            ' cleared and the points are redrawn sorted.
            _curveInfo.DataDirty = True
            GraphError = ErrorType.None
            RefreshGraph(True)
            _curveInfo.ChangeMsgLbl.Invoke("", False)

        Catch ex As Exception
            ' Any failure, such as clipboard text that is not a string, is reported through
            ' ExceptionHandler and returns False.
            ExceptionHandler(ex, True)
            Return False
        End Try

        Return True
    End Function

    Private Sub GetCustomPointsFromXYSettings()
        ' The list is rebuilt from settings in index order, so point i always comes from the
        ' setting pair at index i.
        _curveInfo.PointPairList.Clear()
        For Idx As Integer = 0 To UELXPts.Length - 1
            _curveInfo.PointPairList.Add(CType(App.GetSettingValue(UELXPts(Idx)), Double), CType(App.GetSettingValue(UELYPts(Idx)), Double))
        Next
    End Sub

    ''' <summary>
    ''' This will save the X and Y points into the Settings Cache.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SaveCustomPoints() As Boolean

        ' In live mode with valid comms, keys and values go to the device as parallel lists
        ' ordered x key, x value, y key, y value for each point; otherwise each value is written
        ' to the settings cache and True is returned. Both paths read PointPairList indices 0 to
        ' 4, so the list must hold at least five points.
        If App.IsLiveMode And App.ServiceManager.IsValidComms Then
            Dim keyCol As New ArrayList
            Dim dataCol As New ArrayList
            For Idx As Integer = 0 To UELXPts.Length - 1
                keyCol.Add(App.GetSettingKey(UELXPts(Idx)))
                dataCol.Add(Format(_curveInfo.PointPairList(Idx).X, VALUE_FORMAT))
                keyCol.Add(App.GetSettingKey(UELYPts(Idx)))
                dataCol.Add(Format(_curveInfo.PointPairList(Idx).Y, VALUE_FORMAT))
            Next

            Return App.SaveAndSendDataToDevice(dataCol, keyCol, _curveView, MLString.ml_string(18298, "UEL Curve Settings"), True, False, True, False, True, True)
        Else

            For Idx As Integer = 0 To UELXPts.Length - 1
                App.SaveSetting(UELXPts(Idx), Format(_curveInfo.PointPairList(Idx).X, VALUE_FORMAT))
                App.SaveSetting(UELYPts(Idx), Format(_curveInfo.PointPairList(Idx).Y, VALUE_FORMAT))
            Next
            Return True
        End If

    End Function

    Private Sub UpdateCurveDataTable()

        Dim ppl As PointPairList = _curveInfo.PointPairList
        CurveView.DataGridControl.DataChangeInProcess = True
        ' Rows are added until the table is as long as the list but never removed, and each row is
        ' rewritten as a one-based point number, formatted kW and formatted kvar.
        While _curveView.CurveDataTable.Rows.Count < ppl.Count
            _curveView.CurveDataTable.Rows.Add(0, 0, 0)
        End While

        For idx As Integer = 0 To ppl.Count - 1
            _curveView.CurveDataTable.Rows(idx).ItemArray = {idx + 1, Format(ppl(idx).X, _curveInfo.ValueFormat), Format(ppl(idx).Y, _curveInfo.ValueFormat)}
        Next
        CurveView.DataGridControl.DataChangeInProcess = False

        ppl = Nothing
    End Sub

    Private Sub EnableSelectedCurveOptions()

        ' Internal disables the grid, sort, copy and paste, clears the grid, enables uiKVar and
        ' turns off dragging; Custom reverses each of these.
        If GetCurveSelection() = CurveType.Internal Then ' To internal curve properties
            _curveView.uiSortPoints.Enabled = False
            _curveView.uiCustomCurveGroup.Enabled = False
            _curveView.uiDataGrid.Enabled = False
            ClearGrid()

            _curveView.uiSortPoints.Enabled = False
            _curveView.uiCopy.Enabled = False
            _curveView.uiPaste.Enabled = False
            _curveView.uiKVar.Enabled = True
            _dragArgs.DragTurnedOn = False
        Else ' To custom curve properties
            _curveView.uiSortPoints.Enabled = True
            _curveView.uiCopy.Enabled = True
            _curveView.uiPaste.Enabled = True
            _curveView.uiCustomCurveGroup.Enabled = True
            _curveView.uiDataGrid.Enabled = True
            _curveView.uiKVar.Enabled = False
            _dragArgs.DragTurnedOn = True
        End If

        ' Both branches reset the dirty flag, the save state and the message.
        _curveInfo.DataDirty = False
        SetSaveState()

        _curveInfo.ChangeMsgLbl.Invoke("", False)
    End Sub

    ''' <summary>
    ''' Calculates the curve points for the internal curve on the screen.
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub CalculateInternalCurvePoints()

        ' This section will calculate the (kW) and (kVar) values to plot
        ' graph.
        Dim KW_PLOT(151) As Double
        Dim KVAR_PLOT(151) As Double
        Dim Point As Integer
        Dim MaxKwat45 As Double
        Dim CurvePoint As Double
        Dim Var As Double
        ' The internal curve constant; every kvar value below is a multiple of it.
        Dim temp As Double = GetInternalCurveConstant()

        For Point = 0 To 151
            KW_PLOT(Point) = 0.0#
            KVAR_PLOT(Point) = 0.0#
        Next

        KW_PLOT(0) = temp

        For Point = 1 To 150
            ' Point 1 is 1.5 times rated kVA, and each later point drops by 0.01 times rated kVA,
            ' down to 0.01 times at point 150.
            KW_PLOT(Point) = _app.GetRatedKVA() * ((150 - (Point - 1)) / 100)
            MaxKwat45 = temp * ((150 - (Point - 1)) / 100)

            ' A zero constant makes every kvar value 0 and avoids dividing by it.
            If temp = 0 Then
                KVAR_PLOT(Point) = 0.0#
            Else
                ' CurvePoint reduces to the same fraction (150 - (Point - 1)) / 100, so kvar is (1
                ' - 0.49 times the fraction squared) times the constant.
                CurvePoint = MaxKwat45 / temp
                KVAR_PLOT(Point) = -((CurveConstants.AUTO_COEF * CurvePoint ^ 2) - 1.0#) * temp

                ' Negative results are clipped to 0. At point 1 the fraction is 1.5, giving 1 -
                ' 1.1025 = -0.1025 and so 0, while point 51 gives 0.51 times the constant.
                If KVAR_PLOT(Point) < 0.0# Then
                    KVAR_PLOT(Point) = 0.0#
                End If
            End If
        Next Point

        ' Index 0 copies point 1, index 150 is pinned to 0 kW with the kvar value of point 149,
        ' and index 151 keeps 0 kW from the initial loop.
        KW_PLOT(0) = KW_PLOT(1)
        KVAR_PLOT(0) = KVAR_PLOT(1)
        KW_PLOT(150) = 0.0#
        KVAR_PLOT(150) = KVAR_PLOT(149)
        KVAR_PLOT(151) = KVAR_PLOT(150) + Var

        _curveInfo.PointPairList.Clear()
        ' All 152 entries replace the previous list in index order, which is descending kW.
        For Point = 0 To KW_PLOT.Length - 1
            _curveInfo.PointPairList.Add(KW_PLOT(Point), KVAR_PLOT(Point))
        Next

    End Sub

    ' Handle the user right-clicking on the ZedGraphControl
    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ' Set menu to export, print, and save
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

End Class
