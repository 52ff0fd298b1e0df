' Provides an abstract settings screen for editing a device curve, shown both as a grid of points
' and as a ZedGraph plot. Initialize binds to the view and the application and builds the shared
' CurveArgs, which carries the points, the grid table, the graph pane, the dirty flag and
' callbacks into this class that CurveUtils uses. When the settings have loaded,
' EndInitUpdateAllControls sets up the curve info and draws the graph. Each ControlsUpdated event
' then reloads the points from the application into the grid. Grid, button and drag edits all go
' through CurveUtils on the same CurveArgs, and SetSaveState then enables the save button from its
' dirty flag. Subclasses supply the table type, table number and X range, and may override any of
' the defaults below.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Imports ZedGraph
Imports DevExpress.XtraEditors
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports System.ComponentModel

Public MustInherit Class BaseCustomCurveController
    Inherits BaseSettingsController


#Region "Local Constants"
    Private Delegate Sub AutoScrollPositionDelegate(ByVal p As Point)
    Private _DEFAULT_SAVE_BACKCOLOR As Color = SystemColors.ControlLightLight
    Private _DIRTY_SAVE_BACKCOLOR As Color = Color.Gold
#End Region


#Region "Local Variables"
    ''' <summary>
    ''' State shared by this controller and every CurveUtils call. It is created in Initialize, so
    ''' it is Nothing before then.
    ''' </summary>
    Protected _curveInfo As CurveUtils.CurveArgs
    ''' <summary>
    ''' Carries drag state from graph MouseDown through MouseMove to MouseUp.
    ''' </summary>
    Protected _dragArgs As New CurveUtils.DragArgs(True)

    Protected _customCurveApp As ICustomCurveApp
#End Region
#Region "Events"
    ' event that is fired when a point is dragged on the savepoint curve
    Protected Event CurveDragged()
#End Region

    ''' <summary>
    ''' Together with TableType, selects the device table that LoadCurveFromMemory reads and Save
    ''' writes.
    ''' </summary>
    Protected MustOverride ReadOnly Property TableNumber As Integer

    Protected MustOverride ReadOnly Property TableType As ICustomCurveApp.TableCurveTypeEnum

    ''' <summary>
    ''' Declared WithEvents so that the ContextMenuBuilder handler below attaches when Initialize
    ''' assigns the field.
    ''' </summary>
    Protected WithEvents _graph As ZedGraphControl
    ''' <summary>
    ''' Every Handles _curveView.* handler in this class is wired only once Initialize assigns this
    ''' field.
    ''' </summary>
    Private WithEvents _curveView As ICustomCurveView
    Protected ReadOnly Property CurveView As ICustomCurveView
        Get
            Return _curveView
        End Get
    End Property

#Region "Overrides"

    ''' <summary>
    ''' Used for the X axis in CreateGraph, and by default for the Y axis through YAXIS_TYPE.
    ''' </summary>
    Protected Overridable ReadOnly Property AXIS_TYPE() As AxisType
        Get
            Return AxisType.Log
        End Get
    End Property

    Protected Overridable ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(470, "Time Overcurrent Characteristic Curves")
        End Get
    End Property


    Protected Overridable ReadOnly Property X_COL_NAME() As String
        Get
            Return MLString.ml_string(59, "xPU")
        End Get
    End Property

    Protected Overridable ReadOnly Property Y_COL_NAME() As String
        Get
            Return MLString.ml_string(60, "Time (Sec)")
        End Get
    End Property

    Protected Overridable ReadOnly Property X_AXIS_LBL() As String
        Get
            Return MLString.ml_string(1208, "Multiple of Pick-Up (xPU)")
        End Get
    End Property

    Protected MustOverride ReadOnly Property X_AXIS_MIN() As Double

    Protected MustOverride ReadOnly Property X_AXIS_MAX() As Double

    Protected Overridable ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return MLString.ml_string(472, "Time in Seconds")
        End Get
    End Property

    Protected Overridable ReadOnly Property PT_COL_WIDTH() As Integer
        Get
            Return 30
        End Get
    End Property

    Protected Overridable ReadOnly Property X_COL_WIDTH() As Integer
        Get
            Return 50
        End Get
    End Property

    Protected Overridable ReadOnly Property Y_COL_WIDTH() As Integer
        Get
            Return 70
        End Get
    End Property

    Protected Overridable ReadOnly Property COLUMN_HEADER_HEIGHT() As Integer
        Get
            Return 23
        End Get
    End Property

    ''' <summary>
    ''' The default Y range is 0.001 to 999 seconds; the minimum must stay above zero while the Y
    ''' axis is logarithmic.
    ''' </summary>
    Protected Overridable ReadOnly Property Y_AXIS_MAX() As Double
        Get
            Return 999
        End Get
    End Property

    Protected Overridable ReadOnly Property Y_AXIS_MIN() As Double
        Get
            Return 0.001
        End Get
    End Property

    Protected Overridable ReadOnly Property YAXIS_TYPE() As AxisType
        Get
            Return AXIS_TYPE()
        End Get
    End Property

    ''' <summary>
    ''' Also passed to SendAndSaveCurve as the point limit when saving.
    ''' </summary>
    Protected Overridable ReadOnly Property MAX_NUM_POINTS() As Integer
        Get
            Return 40
        End Get
    End Property

    Protected Overridable ReadOnly Property MIN_NUM_POINTS() As Integer
        Get
            Return 2
        End Get
    End Property

    ''' <summary>
    ''' Matches the three decimals of VALUE_FORMAT.
    ''' </summary>
    Protected Overridable ReadOnly Property VALUE_INC() As Double
        Get
            Return 0.001
        End Get
    End Property

    ''' <summary>
    ''' Grid cells are written with this format in SetCurves, so 1.23456 is shown as "1.235".
    ''' </summary>
    Protected Overridable ReadOnly Property VALUE_FORMAT() As String
        Get
            Return "0.000"
        End Get
    End Property

    Protected Overridable ReadOnly Property assymptoteOffset() As Double
        Get
            Return 0.0001
        End Get
    End Property

    ''' <summary>
    ''' Read once in Initialize, when it is passed to the CurveArgs constructor. An override must
    ''' therefore not depend on state that is set later.
    ''' </summary>
    Protected Overridable ReadOnly Property AllowYValuesToIncreaseAndDecrease() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property IsPositiveSlope() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overridable ReadOnly Property AutoAdjust() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overridable ReadOnly Property UseLogInsertPointRoutine() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Read again on every SetCurves, RefreshGraph and SetupCurveInfo, so a change in
    ''' FunctionDisabledCheck shows at the next refresh.
    ''' </summary>
    Protected Overridable ReadOnly Property GraphLineColor() As Color
        Get
            If FunctionDisabledCheck() Then
                Return Color.Gray
            Else
                Return Color.Blue
            End If
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the curve's own dirty flag, so the base settings code and the curve editors
    ''' share one flag.
    ''' </summary>
    Public Overrides Property IsDirty() As Boolean
        Get
            Return _curveInfo.DataDirty
        End Get
        Set(ByVal value As Boolean)
            _curveInfo.DataDirty = value
        End Set
    End Property

    ''' <summary>
    ''' The application is cast to both interfaces, and _curveInfo and _curveView are assigned,
    ''' before MyBase.Initialize runs. This wires the view's event handlers before base
    ''' initialization.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _customCurveApp = CType(app, ICustomCurveApp)
        FDApp = CType(app, IFunctionDisabledApp)


        ' The callbacks let CurveUtils show messages, log errors, rescale axes, reload the curve
        ' and refresh the controls and graph without knowing the view.
        _curveInfo = New CurveUtils.CurveArgs(AddressOf ChangeMsgLabl, AddressOf ExceptionHandler, AddressOf ScaleAxis,
                                            AddressOf LoadCurveFromMemory,
                                             AddressOf RefreshControls, AddressOf RefreshGraph, AllowYValuesToIncreaseAndDecrease)
        _curveView = CType(View, ICustomCurveView)
        _graph = _curveView.ZedGraphControl

        'this is the base class for the automation screens. Some version of this screen will be in every curve type.   
        'it is the abstarct class based on the two concrete classes  Curvecontroller and CurveController2.
        '  it is where all the default settings are found.
        SetSystemUnits()

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

#End Region

#Region "Form Load"
#End Region

#Region "Ribbon/Button Event Handlers"

    ''' <summary>
    ''' Save already updates the button; calling SetSaveState again keeps it in step with the dirty
    ''' flag.
    ''' </summary>
    Private Sub SaveCurve_Click() Handles _curveView.SaveCurve_Click
        Save()
        SetSaveState()
    End Sub

    Private Sub Copy_Click() Handles _curveView.CopyClick
        CurveUtils.CopyToClipboard(_curveInfo, vbCrLf)
    End Sub

    ''' <summary>
    ''' Overridable so a subclass can add steps around the paste; the pasted text is split on either
    ''' line-feed or carriage-return characters.
    ''' </summary>
    Protected Overridable Sub Paste_Click() Handles _curveView.PasteClick
        CurveUtils.PasteFromClipboard(_curveInfo, _curveView.DataGridControl, AddressOf ResizeDataGrid, vbLf, vbCr)
        SetSaveState()
    End Sub

    Private Sub AddPoint_Click() Handles _curveView.AddPointClick
        CurveUtils.AddPoint(_curveInfo, _curveView.DataGridControl, AddressOf ResizeDataGrid)
        SetSaveState()
    End Sub

    Private Sub DeletePoint_Click() Handles _curveView.DeletePointClick
        CurveUtils.DeletePoint(_curveInfo, _curveView.DataGridControl, AddressOf ResizeDataGrid)
        SetSaveState()
    End Sub

    ''' <summary>
    ''' Pressing Tab validates the row just left against the current row before the save state is
    ''' updated.
    ''' </summary>
    Private Sub DataGrid_TabPressed() Handles _curveView.DataGrid_TabPressed
        ValidateGrid()
        SetSaveState()
    End Sub

    Private Sub PrintCurve_Click() Handles _curveView.PrintCurve_Click
        CurveUtils.Print(_curveView.ZedGraphControl.GetImage)
    End Sub

#End Region

#Region "CheckedChanged"

    'prevents user from copying text into a cell
    Public Sub DataGrid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles _curveView.DataGrid_EditingControlShowing
        ' The grid reuses its editing control across cell edits. Removing the handler before
        ' adding it keeps exactly one KeyPress handler attached.
        RemoveHandler _curveView.DataGridControl.EditingControl.KeyPress, AddressOf DataGridKeyPress
        AddHandler _curveView.DataGridControl.EditingControl.KeyPress, AddressOf DataGridKeyPress
    End Sub

#End Region

#Region "Validations"

    Private Sub DataGridKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        CurveUtils.DataGridKeyPress(sender, e, True, False)
    End Sub

#End Region

#Region "Save Device Stuff"

    ''' <summary>
    ''' Used both directly and as the reload callback given to CurveArgs. It fetches the table,
    ''' converts it to display units, and fills _curveInfo and the grid through SetCurves.
    ''' </summary>
    Protected Overridable Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
        Dim ppl As PointPairList = _customCurveApp.LoadCurveFromMemory(TableType, TableNumber, tagInfo)
        ConvertToSystemUnits(ppl)
        SetCurves(ppl)
        SetSaveState()
    End Sub


    ''' <summary>
    ''' Overload that returns converted points from any table without touching _curveInfo or the
    ''' grid, so a subclass can read a second curve.
    ''' </summary>
    Protected Overridable Function LoadCurveFromMemory(ByVal tableType As ICustomCurveApp.TableCurveTypeEnum, ByVal tableNumber As Integer, Optional ByVal tagInfo As String = Nothing) As PointPairList
        Dim ppl As PointPairList = _customCurveApp.LoadCurveFromMemory(tableType, tableNumber, tagInfo)
        ConvertToSystemUnits(ppl)
        SetSaveState()
        Return ppl
    End Function

    ''' <summary>
    ''' The button is disabled for the duration of the send, so a second click cannot start another
    ''' save. If SendAndSaveCurve returns False or throws, DataDirty stays True, and Finally
    ''' re-enables the button.
    ''' </summary>
    Public Overrides Sub Save()
        Dim success As Boolean
        _curveView.SaveCurveButton.Enabled = False
        Try
            ' Subclasses convert display units to device units here before sending, on a copy, so the displayed
            ' points stay in display units; the base implementation leaves the points unchanged.
            Dim sendPoints As New PointPairList(_curveInfo.PointPairList)
            ' ConvertToBaseUnits changes the copy in place and leaves the grid and graph in
            ' display units.
            ConvertToBaseUnits(sendPoints)
            success = _customCurveApp.SendAndSaveCurve(TableType, TableNumber, sendPoints, AddressOf SaveAndSendDataToDevice, MAX_NUM_POINTS, "0")
            If success Then
                _curveInfo.DataDirty = False
            End If
            SetSaveState()
        Catch ex As Exception
            Log.Error(ex)
        Finally
            SetSaveState()
        End Try
    End Sub

#End Region

#Region "Initialize Screen"

    ''' <summary>
    ''' Unit hooks that do nothing in the base class. ConvertToSystemUnits runs after every load and
    ''' ConvertToBaseUnits before every send, so any override of one needs the inverse in the other.
    ''' </summary>
    Protected Overridable Sub ConvertToBaseUnits(ByVal ppl As PointPairList)
    End Sub

    Protected Overridable Sub ConvertToSystemUnits(ByVal ppl As PointPairList)
    End Sub

    Protected Overridable Sub SetSystemUnits()
    End Sub

    Protected Overridable Sub VerifySystemUnits()
    End Sub


    ''' <summary>
    ''' Relies on the data table and the grid having the index in column 0, X in column 1 and Y in
    ''' column 2.
    ''' </summary>
    Protected Overridable Sub SetupCurveInfo()
        Dim ax As curveutils.axisargs = _curveInfo.AXisInfo
        ax.XAxisLbl = X_AXIS_LBL
        ax.XAxisMax = X_AXIS_MAX
        ax.XAxisMin = X_AXIS_MIN
        ax.YAxisLbl = Y_AXIS_LBL
        ax.YAxisMax = Y_AXIS_MAX
        ax.YAxisMin = Y_AXIS_MIN

        With _curveInfo
            .IsPositiveSlope = IsPositiveSlope
            .AutoAdjust = AutoAdjust
            .UseLogInsertPointRoutine = UseLogInsertPointRoutine
            .GraphPane = _curveView.ZedGraphControl.GraphPane
            .MaxNumPts = MAX_NUM_POINTS
            .MinNumPts = MIN_NUM_POINTS
            .Table = _curveView.CurveDataTable
            .ValueFormat = VALUE_FORMAT
            .ValueInc = VALUE_INC
            .XColName = _curveView.CurveDataTable.Columns(1).ColumnName
            .YColName = _curveView.CurveDataTable.Columns(2).ColumnName
            .IndexColName = _curveView.CurveDataTable.Columns(0).ColumnName
            .ShowXValuesInDecreasingOrder = False
            .LineColor = GraphLineColor

            ' Text placed in CurveUtils messages describing the slope the curve must keep.
            If IsPositiveSlope Then
                _curveInfo.SlopeDirection = MLString.ml_string(477, "an increasing")
            Else
                _curveInfo.SlopeDirection = MLString.ml_string(478, "a decreasing")
            End If
        End With

        With _curveView.ZedGraphControl.GraphPane
            .Title.Text = GRAPH_LBL()
            .XAxis.Title.Text = X_AXIS_LBL()
            .YAxis.Title.Text = Y_AXIS_LBL()
        End With

        ' Read-only because SetCurves renumbers the index column on every load.
        _curveView.DataGridControl.Columns(0).ReadOnly = True

        _curveView.DataGridControl.Columns(1).HeaderText = X_COL_NAME()
        _curveView.DataGridControl.Columns(2).HeaderText = Y_COL_NAME()
    End Sub


#End Region

#Region "Draw Screen"

    Protected Sub ClearGrid()
        ' Marks the table change as programmatic while the rows are cleared, as SetCurves does.
        _curveView.DataGridControl.DataChangeInProcess = True
        _curveView.CurveDataTable.Rows.Clear()
        ' previous row doesn't get reset with clear
        _curveView.DataGridControl.PreviousRowIndex = 0
        _curveView.DataGridControl.DataChangeInProcess = False
    End Sub

    ''' <summary>
    ''' Each argument defaults to an empty string, so any label that is left out is blanked.
    ''' </summary>
    Protected Sub UpdateLabels(Optional ByVal x_col As String = "", Optional ByVal y_col As String = "", Optional ByVal x_axis As String = "", Optional ByVal y_axis As String = "")
        _curveView.DataGridControl.Columns(1).HeaderText = x_col
        _curveView.DataGridControl.Columns(2).HeaderText = y_col
        _curveView.ZedGraphControl.GraphPane.XAxis.Title.Text = x_axis
        _curveView.ZedGraphControl.GraphPane.YAxis.Title.Text = y_axis
    End Sub

    ''' <summary>
    ''' True once SetCurves has created the list. The list is never set back to Nothing here.
    ''' </summary>
    Protected Function HasCurveData() As Boolean
        Return Not _curveInfo.PointPairList Is Nothing
    End Function

    ''' <summary>
    ''' After the first call, the same list instance is refilled rather than replaced, so anything
    ''' holding _curveInfo.PointPairList sees the new points.
    ''' </summary>
    Protected Sub SetCurves(ByVal PPL As PointPairList)
        Try
            If _curveInfo.PointPairList Is Nothing Then
                _curveInfo.PointPairList = New PointPairList(PPL)
            Else
                _curveInfo.PointPairList.Clear()
                _curveInfo.PointPairList.AddRange(PPL)
            End If

            _curveInfo.LineColor = GraphLineColor

            Dim curvePoints As PointPairList = _curveInfo.PointPairList
            Dim i As Integer
            _curveView.DataGridControl.DataChangeInProcess = True
            ' can't just clear the data table as above because the datasource won't be updated and the rows that aren;t automattically deleted 
            ' will bw wtill there 
            _curveView.CurveDataTable.Rows.Clear()
            ' previous row doesn't get reset with clear
            _curveView.DataGridControl.PreviousRowIndex = 0
            ' Pads the table with placeholder rows up to the point count before they are
            ' overwritten. For 5 points this gives rows 0 to 4.
            While _curveView.CurveDataTable.Rows.Count < curvePoints.Count
                _curveView.CurveDataTable.Rows.Add(New Object() {0, 0, 0})
            End While

            For i = 0 To curvePoints.Count - 1
                ' The index is 1-based and the values are stored as formatted strings. The point
                ' (2.5, 0.1) becomes row {1, "2.500", "0.100"}.
                _curveView.CurveDataTable.Rows(i).ItemArray = New Object() {i + 1, Format(curvePoints(i).X, _curveInfo.ValueFormat), Format(curvePoints(i).Y, _curveInfo.ValueFormat)}
            Next
            _curveView.DataGridControl.DataChangeInProcess = False

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Protected Overridable Sub CreateGraph()
        ' Replaces the GraphPane stored by SetupCurveInfo with the one that CurveUtils builds from
        ' the axis settings.
        _curveInfo.GraphPane = CurveUtils.CreateGraph(GRAPH_LBL(), _curveView.ZedGraphControl.Size, _curveInfo, AXIS_TYPE(), YAXIS_TYPE())
    End Sub

    ''' <summary>
    ''' Also the graph callback in CurveArgs. It recolors the line before redrawing, so the gray or
    ''' blue state stays current.
    ''' </summary>
    Protected Overridable Sub RefreshGraph()
        _curveInfo.LineColor = GraphLineColor
        CurveUtils.RefreshGraph(_curveInfo, True)
        ResizeDataGrid()
    End Sub

    ''' <summary>
    ''' Sizes the columns and rows to fit their current content.
    ''' </summary>
    Protected Sub ResizeDataGrid()
        With _curveView.DataGridControl
            .AutoResizeColumns()
            .AutoResizeRows()
        End With
    End Sub

#End Region

#Region "Validate Grid"

    Protected Overridable Sub ValidateGrid()
        ' Nothing is validated when the grid has no current row, for example when it is empty.
        If _curveView.DataGridControl.CurrentRow Is Nothing Then Exit Sub
        CurveUtils.ValidateGrid(_curveInfo, _curveView.DataGridControl.PreviousRowIndex, _curveView.DataGridControl.CurrentRow.Index)
    End Sub

#End Region

#Region "ZedGraph"

    ''' <summary>
    ''' MouseDown, MouseMove and MouseUp share _dragArgs to pick, move and then commit a point.
    ''' </summary>
    Private Sub ZedGraphControl1_MouseDown(ByVal e As System.Windows.Forms.MouseEventArgs) Handles _curveView.Graph_MouseDown
        CurveUtils.ZedGraphControl_MouseDown(e, _curveInfo, _dragArgs, _curveView.DataGridControl)
    End Sub

    Private Sub ZedGraphControl1_MouseMove(ByVal e As System.Windows.Forms.MouseEventArgs) Handles _curveView.Graph_MouseMove
        CurveUtils.ZedGraphControl_MouseMove(e, _dragArgs, _curveInfo, _curveView.ZedGraphControl)
    End Sub

    Private Sub ZedGraphControl1_MouseUp(ByVal e As System.Windows.Forms.MouseEventArgs) Handles _curveView.Graph_MouseUp
        ' After the drag is committed, the save state is updated and subclasses are told through
        ' CurveDragged.
        CurveUtils.ZedGraphControl_MouseUp(_dragArgs, _curveInfo)
        SetSaveState()
        ' notify child class that the curve has been altered with dragging
        RaiseEvent CurveDragged()
    End Sub

    ''' <summary>
    ''' Lets outside code force the button state. The next SetSaveState call replaces it with the
    ''' dirty-flag value.
    ''' </summary>
    Public Sub Set_uiSaveCurve_Enable(ByVal enable As Boolean)
        _curveView.SaveCurveButton.Enabled = enable
    End Sub

#End Region

#Region "Status Messages"

    ''' <summary>
    ''' The message callback given to CurveArgs.
    ''' </summary>
    Private Sub ChangeMsgLabl(ByVal msg As String, ByVal visible As Boolean)
        _curveView.MessageLabel.Text = msg
        _curveView.MessageLabel.Visible = visible
    End Sub

#End Region

#Region "Error Catching"
    ''' <summary>
    ''' The error callback given to CurveArgs; the exception is only logged.
    ''' </summary>
    Protected Sub ExceptionHandler(ByVal ex As Exception, ByVal showStackTrace As Boolean)
        Log.Error(ex)
    End Sub
#End Region

#Region "Draw/Refresh"

    ''' <summary>
    ''' The axis callback. AxisChange recalculates the scales using a Graphics from the view, and
    ''' Using disposes it afterwards.
    ''' </summary>
    Private Sub ScaleAxis(ByVal pane As GraphPane)
        ' do not move or remove this
        Using g As Graphics = _curveView.CreateGraphics
            pane.AxisChange(g)
        End Using
    End Sub

    ''' <summary>
    ''' The refresh callback given to CurveArgs; the grid is resized after the redraw.
    ''' </summary>
    Protected Sub RefreshControls()
        _curveView.ZedGraphControl.Refresh()
        _curveView.DataGridControl.Refresh()
        ResizeDataGrid()
    End Sub

#End Region

    ''' <summary>
    ''' The save button is enabled exactly when the curve has unsaved changes.
    ''' </summary>
    Protected Overridable Sub SetSaveState()
        If _curveInfo.DataDirty Then
            _curveView.SaveCurveButton.Enabled = True
        Else
            _curveView.SaveCurveButton.Enabled = False
        End If
    End Sub

    Private Sub Me_EndInitUpdateAllControls() Handles MyBase.EndInitUpdateAllControls
        'me used to be in beginupdatecontrols
        'was moved to endinitupdates 2/8/2012 so that it could occur after settings are loaded in begininit/endinitupdate region
        'this is becuase there are validation checks in createtime dial that move things around so  that they are correct for the relay maybe
        'but not necessarily for the stations, pick-up setting.
        SetupCurveInfo()
        CreateGraph()
        RefreshGraph()
    End Sub

    ''' <summary>
    ''' Before initialization the curve is always loaded. Afterwards it is reloaded only when the
    ''' settings changed, and RefreshGraph runs in both cases.
    ''' </summary>
    Protected Overridable Sub BaseCustomCurveController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If initializedState Then
            VerifySystemUnits()
            If SettingsChangedSinceLastUpdate() Then
                LoadCurveFromMemory()
                ' The freshly loaded curve matches the device, so it is marked clean.
                ' LoadCurveFromMemory set the button while the flag was still set, so SetSaveState
                ' runs again.
                _curveInfo.DataDirty = False
                SetSaveState()
            End If
        Else
            LoadCurveFromMemory()
        End If

        RefreshGraph()
    End Sub

#Region "ZedGraph Context Menu"

    ' At the moment, the Curve print dialog is disabled and replaced by the simple print document function. This is to
    '  put more importance on the high resolution graph options which have been set for printing graphics.
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graph.ContextMenuBuilder
        ' Replaces the ZedGraph context menu items with print, copy and save entries.
        Basler.Utilities.ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region
End Class
