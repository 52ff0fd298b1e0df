' Edits an under-excitation limit curve of real power against absorbed reactive power. The curve
' is either five user-entered points, edited in a grid or by dragging on a ZedGraph pane, or an
' internal curve generated from a single kvar entry. Points are read from a primary or secondary
' set of device settings and converted between base and per-unit display units. They are checked
' for range and ascending real power, then written back to the device or to local settings. The
' lists _customCurvePoints, _internalCurvePoints and _curveInfo.PointPairList hold the live data,
' with GraphError and _activeDisplayUnits tracking their state. Initialize must set its fields
' before the base initialization, and unit conversion must follow UpdateDisplayRange so that range
' and formats match the points.
Imports ZedGraph
Imports System.Drawing
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary.CurveUtils
Imports Basler.Utilities

Public Class UELCustomCurveController
    Inherits BaseCustomCurveController

    ''' <summary>
    ''' AUTO_MAX_POINTS sizes the generated internal curve. Its arrays run from 0 to AUTO_MAX_POINTS
    ''' + 1, which gives 152 points; AUTO_COEF shapes the curve and AUTO_OFFSET pins its end points.
    ''' </summary>
    Public Structure CurveConstants
        Public Count As Integer
        Public Const AUTO_MAX_POINTS As Integer = 150
        Public Const AUTO_COEF As Single = 0.49
        Public Const AUTO_OFFSET As Integer = 0
    End Structure

    Public Enum Units
        Base
        PerUnit
    End Enum

    Public Enum CurveType
        Custom
        Internal
    End Enum

    Public Enum CurveGroup
        Primary
        Secondary
    End Enum

    ''' <summary>
    ''' Flags, so a range error and an order error can be set together in GraphError and tested
    ''' separately with And.
    ''' </summary>
    <Flags()> Public Enum ErrorType
        None = 0
        Order = 1
        Range = 2
    End Enum

    Private WithEvents _graphControl As ZedGraph.ZedGraphControl
    ''' <summary>
    ''' Setting names for the five X and Y values of each curve group, index-matched. Save and
    ''' InitializeCurveDataFromMemory pick one pair by _curveGroup and assume both arrays are the
    ''' same length.
    ''' </summary>
    Protected UELPrimaryXPts As String() = {"DecsLimiters.UelPriCurveX1", "DecsLimiters.UelPriCurveX2", "DecsLimiters.UelPriCurveX3", "DecsLimiters.UelPriCurveX4", "DecsLimiters.UelPriCurveX5"}
    Protected UELPrimaryYPts As String() = {"DecsLimiters.UelPriCurveY1", "DecsLimiters.UelPriCurveY2", "DecsLimiters.UelPriCurveY3", "DecsLimiters.UelPriCurveY4", "DecsLimiters.UelPriCurveY5"}
    Protected UELSecondaryXPts As String() = {"DecsLimiters.UelSecCurveX1", "DecsLimiters.UelSecCurveX2", "DecsLimiters.UelSecCurveX3", "DecsLimiters.UelSecCurveX4", "DecsLimiters.UelSecCurveX5"}
    Protected UELSecondaryYPts As String() = {"DecsLimiters.UelSecCurveY1", "DecsLimiters.UelSecCurveY2", "DecsLimiters.UelSecCurveY3", "DecsLimiters.UelSecCurveY4", "DecsLimiters.UelSecCurveY5"}

  Private _curveGroup As CurveGroup
  Private _curveType As CurveType
  Private _graphLabel As String
  Private _ratedKVA As Double

  Private _maxRatedKVA As Double
  Private WithEvents _curveView As CustomCurve
  ''' <summary>
  ''' In internal mode only point 0's Y is meaningful: it holds the kvar entry, and the other four
  ''' points are zeros as stored.
  ''' </summary>
  Private _internalCurvePoints As New PointPairList
  ''' <summary>
  ''' Custom points in the current display units; kept so that switching to internal mode and back
  ''' restores the user's edits.
  ''' </summary>
  Private _customCurvePoints As New PointPairList
  Private _gridTextColor As System.Drawing.Color
  Private _app As IRegulation
  ''' <summary>
  ''' The units the point lists are currently in, as the numeric string of Units ("0" base, "1" per
  ''' unit). Comparing it with the ThresholdDisplayMode setting decides whether a conversion is
  ''' still due.
  ''' </summary>
  Private _activeDisplayUnits As String

  Private _displayFormat As String
  Private _viewName As String
  ''' <summary>
  ''' Accumulated validation state. Order only colours the line red in custom mode; any set flag
  ''' blocks a clean message.
  ''' </summary>
  Private GraphError As ErrorType = ErrorType.None

#Region "Base Property Overrides"

  Protected Overrides ReadOnly Property MAX_NUM_POINTS() As Integer
    Get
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
      Return MLString.ml_string(7034, "Real Power")
    End Get
  End Property

  Protected Overrides ReadOnly Property Y_COL_NAME() As String
    Get
      Return MLString.ml_string(7035, "Reactive Power")
    End Get
  End Property

  Protected Overrides ReadOnly Property X_AXIS_LBL() As String
    Get
      Return MLString.ml_string(7036, "Real Power Generate")
    End Get
  End Property

  Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
    Get
      Return MLString.ml_string(7037, "Reactive Power Absorb")
    End Get
  End Property

  ''' <summary>
  ''' Both axes share 1.5 times the rated kVA, as set by UpdateDisplayRange, so the grid range and
  ''' the uiKVar maximum agree.
  ''' </summary>
  Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
    Get
      Return _maxRatedKVA
    End Get
  End Property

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

  Protected Overrides ReadOnly Property VALUE_INC() As Double
    Get
      Return 0.0
    End Get
  End Property

  Protected Overrides ReadOnly Property VALUE_FORMAT() As String
    Get
      Return "#0"
    End Get
  End Property

  Protected ReadOnly Property PU_VALUE_FORMAT() As String
    Get
      Return "#0.000"
    End Get
  End Property

  Protected Overrides ReadOnly Property assymptoteOffset As Double
    Get
      Return 0.001
    End Get
  End Property

  Protected Overrides ReadOnly Property COLUMN_HEADER_HEIGHT() As Integer
    Get
      Return 46
    End Get
  End Property

  Protected Overrides ReadOnly Property TableNumber() As Integer
    Get
    End Get
  End Property
  Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
    Get
    End Get
  End Property
#End Region

  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' The fields the handlers below read are set before the base initialization, which already updates the
  ''' controls. View name suffix "2" is the secondary curve, any other the primary one.
  ''' </summary>
  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    _app = CType(app, IRegulation)
    _curveView = CType(View, CustomCurve)
    _curveGroup = If(viewNameSuffix = "2", CurveGroup.Secondary, CurveGroup.Primary)
    _graphLabel = viewText
    _gridTextColor = _curveView.uiDataGrid.ForeColor
    ' Key under which the controls update stores the chosen curve type name.
    _viewName = String.Format("CustomCurve{0}.uiCurveSelection", viewNameSuffix)
    _ratedKVA = _app.GetRatedKVA
    MyBase.Initialize(app, viewNameSuffix, viewText)
    ' The first update ran before the stored points were read and the screen initialized: read them,
    ' update as on a re-activation (range, kvar box, options of the chosen curve) and draw them.
    InitializeCurveDataFromMemory()
    BaseCustomCurveController_ControlsUpdated(True)
    RefreshGraph(False)
  End Sub

#Region " Window events "

  ''' <summary>
  ''' The curve type enum values (Custom 0, Internal 1) equal the selection indices, so a mismatch
  ''' means the user switched. Leaving custom mode first copies the displayed points into
  ''' _customCurvePoints so they can be restored later. Only two choices exist, so the type is
  ''' simply toggled.
  ''' </summary>
  Private Sub CurveSelectionChange() Handles _curveView.CurveSelectionChange
    If Initialized Then
      If _curveType <> _curveView.uiCurveSelection.SelectedIndex Then
        If _curveType = CurveType.Custom Then
          _customCurvePoints.Clear()
          _customCurvePoints.AddRange(_curveInfo.PointPairList)
          _curveType = CurveType.Internal
        Else
          _curveType = CurveType.Custom
        End If
        EnableSelectedCurveOptions()
        _curveInfo.DataDirty = True
        SetSaveState()
      End If
    End If
  End Sub

  ''' <summary>
  ''' Sorting resolves an order error, so the flags and message are cleared before redrawing with
  ''' sortTablePoints set.
  ''' </summary>
  Private Sub SortPointsSelected() Handles _curveView.SortPointsClick
    _curveInfo.ChangeMsgLbl.Invoke("", False)
    GraphError = ErrorType.None
    RefreshGraph(True)
  End Sub

  ''' <summary>
  ''' A dragged point is validated like a grid edit, which also mirrors it into _customCurvePoints.
  ''' </summary>
  Private Sub GraphUpdates() Handles MyBase.CurveDragged
    ValidateGrid()
  End Sub

#End Region

#Region " Base Method Overrides "

  ''' <summary>
  ''' Red marks an order error, but only while the custom curve is shown; internal curves always
  ''' draw blue.
  ''' </summary>
  Protected Overrides ReadOnly Property GraphLineColor() As Color
    Get
      If ((CInt(GraphError) And ErrorType.Order) > 0) And
      (_curveView.uiCurveSelection.SelectedIndex = CurveType.Custom) Then
        Return Color.Red
      Else
        Return Color.Blue
      End If
    End Get
  End Property

  ''' <summary>
  ''' The colour is refreshed before every redraw because GraphError may have changed since the last
  ''' one.
  ''' </summary>
  Protected Overloads Sub RefreshGraph(ByVal sortTablePoints As Boolean)
    _curveInfo.LineColor = GraphLineColor
    CurveUtils.RefreshGraph(_curveInfo, sortTablePoints)
  End Sub

  Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As MainLibrary.ValidatingEventArgs)
    Select Case CType(sender, Control).Name
      Case "uiKVar"
        If ValidateInternalCurveValue(sender, e) AndAlso _curveView.uiKVar.ControlDataDirty Then
          ' Point 0's Y holds the kvar entry for the internal curve. It is what gets recalculated
          ' from and shown in uiKVar; only a changed entry marks the curve changed.
          _internalCurvePoints(0).Y = _curveView.uiKVar.Text
          ' Regenerates the whole internal curve from the new kvar value, then redraws it sorted.
          CalculateInternalCurveParams(_internalCurvePoints(0).Y)

          RefreshGraph(True)

          _curveInfo.DataDirty = True
          SetSaveState()
        End If
      Case Else
        MyBase.ControlValidating(sender, e)
    End Select

  End Sub

  ''' <summary>
  ''' With initializedState set, this re-reads stored points if the settings changed. It then
  ''' recomputes range and formats, brings both point lists into the current display units, and
  ''' restores the curve selection and kvar box. Without it, only the chosen curve is reloaded.
  ''' </summary>
  Protected Overrides Sub BaseCustomCurveController_ControlsUpdated(ByVal initializedState As Boolean)
    If initializedState Then
      'Base class tracks the settings changes since last update
      If SettingsChangedSinceLastUpdate Then
        ' Stored values are in base units, so this marks the freshly read lists as base.
        ' ConvertAllDataPoints then converts them once if per unit is active.
        _activeDisplayUnits = Units.Base
        InitializeCurveDataFromMemory()
        UpdateDisplayRange()
        _curveInfo.DataDirty = False
        SetSaveState()
      End If
      ' Must run before the conversion and the kvar box update so that the value format and
      ' maximum match the active units.
      UpdateDisplayRange()
      ConvertAllDataPoints()

      AppendGraphLabelUnits()

      _curveView.uiCurveSelection.SelectedIndex = _curveType
      Me.SaveSetting(_viewName, _curveType.ToString)

      _curveView.uiKVar.Text = Format(_internalCurvePoints(0).Y, _curveInfo.ValueFormat)
      EnableSelectedCurveOptions()

    Else
      LoadCurveFromMemory()
    End If
  End Sub

  Protected Overrides Sub Paste_Click()
    PasteFromClipboard(CurveView.DataGridControl)
    SetSaveState()
  End Sub

  ''' <summary>
  ''' Shows whichever curve is selected. Internal mode regenerates from the kvar box text. Custom
  ''' mode copies _customCurvePoints into the displayed list and table and revalidates, so any order
  ''' error is flagged again.
  ''' </summary>
  Protected Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
    ConvertAllDataPoints()
    If _curveView.uiCurveSelection.SelectedIndex = CurveType.Internal Then
      CalculateInternalCurveParams(_curveView.uiKVar.Text)
      RefreshGraph(True)
    Else
      _curveInfo.PointPairList.Clear()
      _curveInfo.PointPairList.AddRange(_customCurvePoints)

      SetCurves(_customCurvePoints)

      ValidateGrid()
    End If
    SetSaveState()
  End Sub

#End Region

#Region " Private Methods "

  ''' <summary>
  ''' Makes the displayed list a copy of PPL, then rewrites every table row as {row number, X, Y} in
  ''' the current value format. The grid's DataChangeInProcess flag is held true only while the rows
  ''' are rewritten. Any exception is logged and not rethrown.
  ''' </summary>
  Protected Sub SetCurves(ByVal PPL As PointPairList)
    Try
      ' Set curve info
      If _curveInfo.PointPairList Is Nothing Then
        _curveInfo.PointPairList = New PointPairList(PPL)

      Else
        _curveInfo.PointPairList.Clear()
        _curveInfo.PointPairList.AddRange(PPL)
      End If

      _curveInfo.LineColor = GraphLineColor

      ' Fill in table
      With _curveInfo.PointPairList
        Dim i As Integer

        CurveView.DataGridControl.DataChangeInProcess = True
        _curveView.CurveDataTable.Rows.Clear()

        While _curveView.CurveDataTable.Rows.Count < .Count
          _curveView.CurveDataTable.Rows.Add(New Object() {0, 0, 0})
        End While

        For i = 0 To .Count - 1
          _curveView.CurveDataTable.Rows(i).ItemArray = New Object() {i + 1, Format(.Item(i).X, _curveInfo.ValueFormat),
                                                              Format(.Item(i).Y, _curveInfo.ValueFormat)}
        Next i

        CurveView.DataGridControl.DataChangeInProcess = False
      End With
      ' Before initialization the graph pane may not be ready, so only the table is filled.
      If Initialized Then
        RefreshGraph(False)
      End If
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Builds the five points to store. Internal mode saves the kvar as point 0's Y with four zero
  ''' points, which is the layout InitializeCurveDataFromMemory reads back. Custom mode saves the
  ''' displayed list, after offering to sort it if an order error is set. The save button is
  ''' disabled for the duration and re-enabled in Finally, even on the early exit.
  ''' </summary>
  Public Overrides Sub Save()
    Dim blnSuccess As Boolean = True
    Set_uiSaveCurve_Enable(False)
    Dim ppl As New PointPairList

    Try
      ' Index 1 is CurveType.Internal.
      If _curveView.uiCurveSelection.SelectedIndex = 1 Then
        ppl.Add(0, _curveView.uiKVar.Text)
        ppl.Add(0, 0)
        ppl.Add(0, 0)
        ppl.Add(0, 0)
        ppl.Add(0, 0)
        _internalCurvePoints = ppl.Clone
      ElseIf (CInt(GraphError) And ErrorType.Order) > 0 Then
        If MessageBox.Show(MLString.ml_string(7038, "The Real Power (kW) values should be entered in increasing order to view the correct custom UEL Curve used by the unit. Do you want to correctly order points?"),
                           MLString.ml_string(7039, "Custom UEL Curve Data"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
          GraphError = ErrorType.None
          _curveInfo.ChangeMsgLbl.Invoke("", False)
          RefreshGraph(True)
          ppl = _curveInfo.PointPairList.Clone
          _customCurvePoints = ppl.Clone
        ElseIf MessageBox.Show(MLString.ml_string(7040, "The current values can not be saved.  Do you want to revert to the last correct values saved?"),
                               MLString.ml_string(7039, "Custom UEL Curve Data"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
          GraphError = ErrorType.None
          _curveInfo.ChangeMsgLbl.Invoke("", False)
          LoadCurveFromMemory()
        End If
        If ppl.Count = 0 Then
          Exit Sub
        End If
      Else 'insures save "_internalCurvePoints" when a custom curve is saved
        ppl = _curveInfo.PointPairList.Clone
        _customCurvePoints = ppl.Clone
      End If
      ' If displaying Per Unit values then convert to base before saving
      If _activeDisplayUnits = CStr(Units.PerUnit) Then
        ConvertPoints(ppl, False)
      End If

      Dim xcoordinatesettings As String() = New String() {}
      Dim ycoordinatesettings As String() = New String() {}
      Select Case _curveGroup
        Case CurveGroup.Primary
          xcoordinatesettings = UELPrimaryXPts
          ycoordinatesettings = UELPrimaryYPts
        Case CurveGroup.Secondary
          xcoordinatesettings = UELSecondaryXPts
          ycoordinatesettings = UELSecondaryYPts
      End Select

      If xcoordinatesettings.Length > 0 And ycoordinatesettings.Length > 0 Then
        ' The live path sends key and value lists interleaved as X1, Y1, X2, Y2 and so on to the
        ' device. Otherwise each value is saved as a setting. Both paths read ppl(0) to ppl(4), so
        ' ppl must hold at least five points.
        If App.IsLiveMode And App.ServiceManager.IsValidComms Then
          Dim SettingList As New ArrayList
          Dim settingValueList As New ArrayList

          For index As Integer = 0 To xcoordinatesettings.Length - 1 'both arrays will be of same length
            SettingList.Add(App.GetSettingKey(xcoordinatesettings(index)))
            settingValueList.Add(Format(ppl(index).X, VALUE_FORMAT))

            SettingList.Add(App.GetSettingKey(ycoordinatesettings(index)))
            settingValueList.Add(Format(ppl(index).Y, VALUE_FORMAT))
          Next

          'save points to the device
          blnSuccess = App.SaveAndSendDataToDevice(settingValueList, SettingList, _curveView, MLString.ml_string(7041, "UEL Curve Settings"),
                                                    True, False, True, False, True, True)
        Else
          For index As Integer = 0 To xcoordinatesettings.Length - 1 'both arrays will be of same length
            App.SaveSetting(xcoordinatesettings(index), Format(ppl(index).X, VALUE_FORMAT))
            App.SaveSetting(ycoordinatesettings(index), Format(ppl(index).Y, VALUE_FORMAT))
          Next
        End If
      Else
        blnSuccess = False
      End If
      ' DataDirty is cleared only when the device send succeeds or the offline save completes
      ' without an exception.
      If blnSuccess Then
        _curveInfo.DataDirty = False
      End If
    Catch ex As Exception
      Log.Error(ex)
      blnSuccess = False
    Finally
      Set_uiSaveCurve_Enable(True)
    End Try
  End Sub

  Protected Overrides Sub CreateGraph()
    _curveInfo.GraphPane = CurveUtils.CreateGraph(GRAPH_LBL, CurveView.ZedGraphControl.Size, _curveInfo, AxisType.Log, AxisType.Linear)
    _curveInfo.SetMinZero = True
    ' The helper is asked for a log X axis, and it is replaced by a linear one here.
    _curveInfo.GraphPane.XAxis.Type = AxisType.Linear
    _curveInfo.GraphPane.XAxis.MinorGrid.IsVisible = False
    _curveInfo.GraphPane.XAxis.Scale.IsLabelsInside = True
    _curveInfo.GraphPane.XAxis.Title.Gap = 0
    _curveInfo.GraphPane.Margin.Top = 20 'to make top x-axis tick visible
    _curveInfo.GraphPane.XAxis.Scale.Min = 0 'Otherwise, the minimum was 0.9 of something, not 0
    _curveInfo.GraphPane.XAxis.Cross = 0        ' Force the two axes to cross on the Y axis
    _curveInfo.GraphPane.XAxis.CrossAuto = False
    _curveInfo.GraphPane.YAxis.Type = AxisType.Linear
    _curveInfo.GraphPane.YAxis.MinorGrid.IsVisible = False
    ' Absorbed reactive power is plotted growing downward from the top-left origin.
    _curveInfo.GraphPane.YAxis.Scale.IsReverse = True         ' Show the y axis flipped
    _curveInfo.GraphPane.YAxis.Scale.Min = 0
    _curveInfo.GraphPane.YAxis.Cross = 0        ' Force the two axes to cross on the X axis
    _curveInfo.GraphPane.YAxis.CrossAuto = False
    AppendGraphLabelUnits()
  End Sub

  ''' <summary>
  ''' Validates the row the user just left (PreviousRowIndex) and then records the current row for
  ''' the next call. Out-of-range values are still saved into the curve and table so the user sees
  ''' them. A non-numeric entry sets GraphError to Range alone, dropping any Order flag. The order
  ''' check compares every X with the one before it: X values 0, 200, 150 fail at the third row.
  ''' </summary>
  Protected Overrides Sub ValidateGrid()
    Dim errMsg As String = String.Empty
    Dim errExists As Boolean = False

    If Initialized AndAlso CurveView.DataGridControl.CurrentRow IsNot Nothing Then

      With _curveInfo
        If Not _curveInfo.IsDeleting Then
          .ChangeMsgLbl.Invoke("", errExists)
          ' PreviousRowIndex must be updated here, before the reads, or the next call would check
          ' the same row again.
          Dim prevIdx As Integer = CurveView.DataGridControl.PreviousRowIndex
          CurveView.DataGridControl.PreviousRowIndex = CurveView.DataGridControl.CurrentRow.Index

          Dim txtX As String = _curveInfo.Table.Rows(prevIdx)(.XColName).ToString
          Dim txtY As String = _curveInfo.Table.Rows(prevIdx)(.YColName).ToString

          If (IsNumeric(txtX) And IsNumeric(txtY)) Then
            Dim ptX As Double = CDbl(txtX)
            Dim ptY As Double = CDbl(txtY)

            ' Limits are 0 to _maxRatedKVA in display units, for example 0 to 1500 kW at 1000 kVA
            ' rated, or 0 to 1.5 per unit.
            If Not ValidateRange(ptX, 0, _maxRatedKVA) Or Not ValidateRange(ptY, 0, _maxRatedKVA) Then
              GraphError = GraphError Or ErrorType.Range
              _curveInfo.SavePoint(prevIdx, ptX, ptY)
              UpdateCurveDataTable()

            Else
              GraphError = GraphError And (Not ErrorType.Range)
            End If
            GraphError = GraphError And (Not ErrorType.Order)

            For index As Integer = 1 To _curveView.CurveDataTable.Rows.Count - 1
              If CDbl(_curveInfo.Table.Rows(index)(.XColName)) < CDbl(_curveInfo.Table.Rows(index - 1)(.XColName)) Then
                GraphError = ErrorType.Order Or GraphError
                Exit For
              End If
            Next

            _curveInfo.SavePoint(prevIdx, ptX, ptY)
          Else
            GraphError = ErrorType.Range
          End If

          If GraphError = ErrorType.None Then
            errExists = False
          Else
            errExists = True

            If (CInt(GraphError) And ErrorType.Range) > 0 Then

              errMsg = String.Format(MLString.ml_string(7042, "Points must be between {0} and {1} {2} and between {3} and {4} {5}."),
                                    Format(.AxisInfo.XAxisMin, .ValueFormat), Format(.AxisInfo.XAxisMax, .ValueFormat), .AxisInfo.XAxisLbl,
                                    Format(.AxisInfo.YAxisMin, .ValueFormat), Format(.AxisInfo.YAxisMax, .ValueFormat), .AxisInfo.YAxisLbl) + vbNewLine

            End If
            If (CInt(GraphError) And ErrorType.Order) > 0 Then
              errMsg += MLString.ml_string(7043, "The Real Power (kW) values should be entered in increasing order to view the correct custom UEL Curve.")
            End If
          End If

          ' In custom mode the edited list is mirrored into _customCurvePoints, so switching
          ' curves or saving sees the edit.
          If _curveView.uiCurveSelection.SelectedIndex = 0 Then
            _customCurvePoints.Clear()
            _customCurvePoints.AddRange(_curveInfo.PointPairList)
          End If

          RefreshGraph(False)

          .ChangeMsgLbl.Invoke(errMsg, errExists)

        End If

      End With

    End If
  End Sub

  ''' <summary>
  ''' Recomputes the display limit from the current rated kVA and applies matching formats to the
  ''' kvar box, the table and both axis scales.
  ''' </summary>
  Private Sub UpdateDisplayRange()
    _ratedKVA = _app.GetRatedKVA
    ' Rounded to a whole number through the "#0" format, then converted back to Double: 1000 kVA
    ' gives 1500.
    _maxRatedKVA = Format((_ratedKVA * 1.5), VALUE_FORMAT)
    If App.GetSettingValue("ThresholdDisplayMode") = CStr(Units.PerUnit) Then
      ' In per-unit mode the limit becomes a ratio, 1500 / 1000 = 1.5, shown with three decimals.
      _maxRatedKVA = _maxRatedKVA / _ratedKVA

      _curveView.uiKVar.DeviceFormat = PU_VALUE_FORMAT
      _curveView.uiKVar.DeviceNumMax = Format(_maxRatedKVA, PU_VALUE_FORMAT)
      _curveView.uiKVar.DeviceNumIncrement = "0.001"
      _curveView.uiKVar.AllowDecimalPoint = True

      _curveInfo.ValueFormat = PU_VALUE_FORMAT
      _curveInfo.GraphPane.XAxis.Scale.Format = PU_VALUE_FORMAT
      _curveInfo.GraphPane.YAxis.Scale.Format = PU_VALUE_FORMAT

    Else
      _curveView.uiKVar.DeviceFormat = VALUE_FORMAT
      _curveView.uiKVar.DeviceNumMax = Format(_maxRatedKVA, VALUE_FORMAT)
      _curveView.uiKVar.DeviceNumIncrement = "1"
      _curveView.uiKVar.AllowDecimalPoint = False

      _curveInfo.ValueFormat = VALUE_FORMAT
      _curveInfo.GraphPane.XAxis.Scale.Format = VALUE_FORMAT
      _curveInfo.GraphPane.YAxis.Scale.Format = VALUE_FORMAT
    End If
    _curveView.uiKVar.DeviceNumMin = "0"
    _curveInfo.AxisInfo.XAxisMax = _maxRatedKVA
    _curveInfo.AxisInfo.YAxisMax = _maxRatedKVA

  End Sub

  ''' <summary>
  ''' Expects exactly five line-feed-separated lines, each tab-separated as row header, X, Y, as a
  ''' grid copy produces. Text ending in a line feed yields an extra empty piece and is rejected.
  ''' The table is written directly and then redrawn sorted.
  ''' </summary>
  Private Function PasteFromClipboard(ByVal grid As BaslerDataGrid) As Boolean
    Try
      _curveInfo.ChangeMsgLbl.Invoke("", False)

      Dim Columns() As String = Clipboard.GetDataObject().GetData(DataFormats.StringFormat).ToString().Split(vbLf.ToCharArray())

      If Columns.Length = MAX_NUM_POINTS Then
        Dim Rows() As String
        For i As Integer = 0 To Columns.Length - 1
          Rows = Columns(i).Split(vbTab.ToCharArray())
          ' Row(0) is row header
          _curveInfo.Table.Rows(i)(_curveInfo.XColName) = Rows(1)
          _curveInfo.Table.Rows(i)(_curveInfo.YColName) = Rows(2)

        Next i
        _curveInfo.DataDirty = True
        GraphError = ErrorType.None
        RefreshGraph(True)
        _curveInfo.ChangeMsgLbl.Invoke("", False)
        Return True
      End If

      _curveInfo.ChangeMsgLbl.Invoke(MLString.ml_string(7044, "Incorrect format of data to paste"), True)

      Return False

    Catch ex As Exception
      ExceptionHandler(ex, True)

    End Try
  End Function

  ''' <summary>
  ''' Accepts a non-empty kvar entry between 0 and _maxRatedKVA in display units. Otherwise it
  ''' cancels validation and shows the error, and the function returns its default False.
  ''' </summary>
  Private Function ValidateInternalCurveValue(ByVal sender As Object, ByVal e As MainLibrary.ValidatingEventArgs) As Boolean
    ' The text is compared with numbers through Visual Basic's implicit string-to-number
    ' conversion.
    If _curveView.uiKVar.Text <> "" AndAlso _curveView.uiKVar.Text >= 0 AndAlso _curveView.uiKVar.Text <= _maxRatedKVA Then
      Return True
    Else
      e.Cancel = True
      e.ShowErrorMessage = True
      ShowErrorTypeMessage(_curveView.uiKVar)
    End If
  End Function

  ''' <summary>
  ''' Five zero points, matching MAX_NUM_POINTS.
  ''' </summary>
  Private Function GetDefaultPoints() As PointPairList
    Dim ppl As New PointPairList
    For i As Integer = 0 To MAX_NUM_POINTS - 1
      ppl.Add(0.0, 0.0)
    Next i
    Return ppl
  End Function

  ''' <summary>
  ''' Like the table fill in SetCurves, but the existing rows are kept. Rows are only added until
  ''' there are enough, and then overwritten.
  ''' </summary>
  Private Sub UpdateCurveDataTable()
    With _curveInfo.PointPairList
      Dim i As Integer

      CurveView.DataGridControl.DataChangeInProcess = True

      While _curveView.CurveDataTable.Rows.Count < .Count
        _curveView.CurveDataTable.Rows.Add(New Object() {0, 0, 0})
      End While

      For i = 0 To .Count - 1
        _curveView.CurveDataTable.Rows(i).ItemArray = New Object() {i + 1, Format(.Item(i).X, _curveInfo.ValueFormat),
                                                              Format(.Item(i).Y, _curveInfo.ValueFormat)}
      Next i

      CurveView.DataGridControl.DataChangeInProcess = False
    End With
  End Sub

#End Region

#Region "Display Unit Conversion"

  ''' <summary>
  ''' The ThresholdDisplayMode setting is used as an index, 0 for base and 1 for per unit, to choose
  ''' unit suffixes for the table headers and axis titles.
  ''' </summary>
  Private Sub AppendGraphLabelUnits()
    Dim xLabelUnits() As String = {MLString.ml_string(7045, "{kW}"), MLString.ml_string(7046, "{Per Unit}")}
    Dim yLabelUnits() As String = {MLString.ml_string(7047, "{kvar}"), MLString.ml_string(7046, "{Per Unit}")}
    Dim tableUnits() As String = {MLString.ml_string(7045, "{kW}"), MLString.ml_string(7048, "{PU}")}
    Dim colUnits() As String = {MLString.ml_string(7047, "{kvar}"), MLString.ml_string(7048, "{PU}")}

    Dim index As Integer = CInt(App.GetSettingValue("ThresholdDisplayMode"))
    UpdateLabels(X_COL_NAME & " " & tableUnits(index), Y_COL_NAME & " " & colUnits(index),
                 X_AXIS_LBL & " " & xLabelUnits(index), Y_AXIS_LBL & " " & yLabelUnits(index))
  End Sub

  ''' <summary>
  ''' Converts only when the list's units differ from the setting and the setting is numeric. "1"
  ''' converts to per unit and any other value converts to base.
  ''' </summary>
  Private Sub ConvertDisplayUnits(ByRef ppl As PointPairList)
    Dim newUnits As String = App.GetSettingValue("ThresholdDisplayMode")
    If _activeDisplayUnits <> newUnits AndAlso IsNumeric(newUnits) Then
      If newUnits = "1" Then
        ConvertPoints(ppl, True)
      Else
        ConvertPoints(ppl, False)
      End If
    End If
  End Sub

  ''' <summary>
  ''' The active units are recorded only after both lists are converted, so a repeated call does not
  ''' convert them a second time.
  ''' </summary>
  Private Sub ConvertAllDataPoints()
    ConvertDisplayUnits(_internalCurvePoints)
    ConvertDisplayUnits(_customCurvePoints)
    _activeDisplayUnits = App.GetSettingValue("ThresholdDisplayMode")
  End Sub

  ''' <summary>
  ''' Both X and Y are scaled against the rated kVA, in place, in the direction given by toPerUnit.
  ''' </summary>
  Private Sub ConvertPoints(ByRef ppl As PointPairList, ByVal toPerUnit As Boolean)
    Dim kW As Double = _app.GetRatedKW()
    Dim kVA As Double = _app.GetRatedKVA()

    For i As Integer = 0 To ppl.Count - 1
      ppl(i).X = SettingDisplayFunctions.PerUnitConversion_PrimaryBase(ppl(i).X, kVA, toPerUnit)
      ppl(i).Y = SettingDisplayFunctions.PerUnitConversion_PrimaryBase(ppl(i).Y, kVA, toPerUnit)
    Next
  End Sub

#End Region

#Region " Methods To Manipulate Internal and Custom points "

  ''' <summary>
  ''' Clears and refills both lists with five points from the selected group's settings. Nothing
  ''' changes when no group matched.
  ''' </summary>
  Private Sub InitializeCurveDataFromMemory()
    ' Load both internal and custom points from memory

    Dim xcoordinatesettings As String() = New String() {}
    Dim ycoordinatesettings As String() = New String() {}
    Select Case _curveGroup
      Case CurveGroup.Primary
        xcoordinatesettings = UELPrimaryXPts
        ycoordinatesettings = UELPrimaryYPts
      Case CurveGroup.Secondary
        xcoordinatesettings = UELSecondaryXPts
        ycoordinatesettings = UELSecondaryYPts
    End Select

    If xcoordinatesettings.Length > 0 And ycoordinatesettings.Length > 0 Then

      ' clear points from last bankselection if any
      _customCurvePoints.Clear()
      _internalCurvePoints.Clear()
      'set curvetype first
      If CDbl(App.GetSettingValue(xcoordinatesettings(1))) = 0 And CDbl(App.GetSettingValue(ycoordinatesettings(1))) = 0 Then
        _curveType = CurveType.Internal
        For index As Integer = 0 To xcoordinatesettings.Length - 1 'both arrays will be of same length
          _customCurvePoints.Add(0, 0)
          _internalCurvePoints.Add(0, 0)
        Next
        ' Point 0's Y carries the internal kvar, and the rest stay zero.
        _internalCurvePoints(0).Y = CDbl(App.GetSettingValue(ycoordinatesettings(0)))
      Else
        'custom curve
        _curveType = CurveType.Custom
        For index As Integer = 0 To xcoordinatesettings.Length - 1 'both arrays will be of same length
          Log.VerboseFormat("'({0},{1})'", xcoordinatesettings(index), ycoordinatesettings(index))
          _customCurvePoints.Add(CDbl(FormatUtils.SetDecimalSeparator(App.GetSettingValue(xcoordinatesettings(index)))), CDbl(FormatUtils.SetDecimalSeparator(App.GetSettingValue(ycoordinatesettings(index)))))
          _internalCurvePoints.Add(0, 0)
        Next
      End If
    Else
      Exit Sub
    End If

  End Sub

  ''' <summary>
  ''' Internal mode locks the grid, sort, copy, paste and dragging, greys the grid text and enables
  ''' only the kvar box. Custom mode reverses this and restores the grid's original text colour.
  ''' </summary>
  Private Sub EnableSelectedCurveOptions()
    If _curveView.uiCurveSelection.SelectedIndex = CurveType.Internal Then
      'autotuning selected
      _curveView.uiSortPoints.Enabled = False
      _curveView.uiCustomCurveGroup.Enabled = False
      _curveView.uiDataGrid.Enabled = False
      ClearGrid()
      _curveView.uiSortPoints.Enabled = False
      _curveView.uiCopy.Enabled = False
      _curveView.uiPaste.Enabled = False
      _curveView.uiKVar.Enabled = True
      _curveView.uiDataGrid.ForeColor = Color.Gray

      ' Point 0's Y is the kvar in current display units; CalculateInternalCurveParams converts it
      ' to base itself if needed.
      CalculateInternalCurveParams(_internalCurvePoints(0).Y) ' calculate points and redraw curve
      RefreshGraph(True)
      _dragArgs.DragTurnedOn = False
    Else
      'custom curve selected
      _curveView.uiSortPoints.Enabled = True
      _curveView.uiCopy.Enabled = True
      _curveView.uiPaste.Enabled = True
      _curveView.uiCustomCurveGroup.Enabled = True
      _curveView.uiDataGrid.Enabled = True
      _curveView.uiKVar.Enabled = False
      _curveView.uiDataGrid.ForeColor = _gridTextColor
      _dragArgs.DragTurnedOn = True
    End If
    _curveInfo.ChangeMsgLbl.Invoke("", False)
    ' Reloading shows the newly chosen curve in both the table and the graph.
    LoadCurveFromMemory()
  End Sub

  ''' <summary>
  ''' Generates a 152-point curve from a kvar value in display units. For n = 1 to 150 it sets r =
  ''' (151 - n) / 100, X = rated kVA × r and Y = kvar × (1 - 0.49 × r²), clamping negative Y to
  ''' zero. The end points are then pinned, and the result is converted back to per unit if that
  ''' mode is active.
  ''' </summary>
  Private Sub CalculateInternalCurveParams(ByVal kVarValue As Double)
    'Custom automatic Curve calculations
    Dim pttIn(CurveConstants.AUTO_MAX_POINTS + 1) As Double
    Dim pttOut(CurveConstants.AUTO_MAX_POINTS + 1) As Double
    Dim newPtIn As Double
    Dim newPtOut As Double

    ' Generation works in base units, so a per-unit entry is converted to base first.
    If _activeDisplayUnits = CStr(Units.PerUnit) Then
      kVarValue = SettingDisplayFunctions.PerUnitConversion_PrimaryBase(kVarValue, _ratedKVA, False)
    End If

    For n As Integer = 0 To CurveConstants.AUTO_MAX_POINTS + 1 'initialize Points to zero
      pttIn(n) = 0.0
      pttOut(n) = 0.0
    Next

    'On seleting Internal checkbox, calculate internal curve points from the given KVar value
    pttIn(0) = kVarValue
    'on changing KVar value, calculate points and redraw curve
    For n As Integer = 1 To CurveConstants.AUTO_MAX_POINTS
      ' With a kvar of 100 and 1000 kVA rated: at n = 1, r = 1.5 gives X = 1500 and Y = 100 × (1 -
      ' 1.1025), clamped to 0. At n = 51, r = 1.0 gives X = 1000 and Y = 51.
      pttIn(n) = _ratedKVA * (((CurveConstants.AUTO_MAX_POINTS - (n - 1))) / 100)
      newPtIn = kVarValue * ((CurveConstants.AUTO_MAX_POINTS - (n - 1)) / 100)
      If kVarValue = 0 Then
        pttOut(n) = 0
      Else
        newPtOut = newPtIn / kVarValue
        pttOut(n) = -((CurveConstants.AUTO_COEF * (newPtOut ^ 2)) - 1) * kVarValue
        If pttOut(n) < 0 Then
          pttOut(n) = 0
        End If
      End If
    Next

    ' Point 0 duplicates point 1. Points 150 and 151 move to X = 0 while keeping point 149's Y, so
    ' the curve reaches the Y axis.
    pttIn(0) = pttIn(1)
    pttOut(0) = pttOut(1)
    pttIn(150) = CurveConstants.AUTO_OFFSET
    pttOut(150) = pttOut(149)
    pttOut(151) = pttOut(150) + CurveConstants.AUTO_OFFSET

    'set PointPairList
    _curveInfo.PointPairList.Clear()
    For n As Integer = 0 To pttIn.Length - 1
      _curveInfo.PointPairList.Add(pttIn(n), pttOut(n))
    Next

    ' The generated list replaces the displayed points, so it must be converted to the same units
    ' as the grid and axes.
    If _activeDisplayUnits = CStr(Units.PerUnit) Then
      ConvertPoints(_curveInfo.PointPairList, True)
    End If
  End Sub
#End Region

#Region "Menu Click Handler"

  ''' <summary>
  ''' Every graph context menu is reset through ZGphUtils.Menu before it is shown.
  ''' </summary>
  Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, _
                                               ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, _
                                               ByVal mousePt As System.Drawing.Point, _
                                               ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
    ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
  End Sub

#End Region

End Class
