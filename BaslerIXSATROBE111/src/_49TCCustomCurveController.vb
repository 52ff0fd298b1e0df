' Edits one of three overload curves, numbered 1, 2 and 3 and stored under the CurveA, CurveB and
' CurveC settings, while drawing the other two beside it, and lets the user copy one curve's saved
' points onto another. Radio buttons on the _49TCCustomCurve view choose the curve; _curveNumber
' mirrors that choice and is what TableNumber returns, so loads and the axis lookup follow it.
' Curves B and C count as enabled only when their voltage settings are not "0"; GetCurveState
' reads this each time and RefreshGraph uses it to hide disabled curves, disable their radios and
' fall back to curve 1. CreateGraph adds the two extra curves once and RefreshGraph updates them
' by position in the pane's curve list.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports ZedGraph
Imports System.Drawing.Drawing2D
Imports WeifenLuo.WinFormsUI.Docking

Public Class _49TCCustomCurveController
    Inherits BaseCustomCurveController

#Region "Enums"

    ''' <summary>
    ''' Snapshot of which optional curves exist; curve A, number 1, has no flag and is treated as
    ''' always present.
    ''' </summary>
    Public Structure CurveState

        Public CurveBEnabled As Boolean
        Public CurveCEnabled As Boolean

    End Structure

#End Region

#Region "Constants"

    ''' <summary>
    ''' A value of exactly "0" in these settings marks curve B or C as disabled (see GetCurveState).
    ''' </summary>
    Private Const CURVEBVOLTAGESETTING As String = "ThermalTableCurveConfig1.CurveBVoltage"
    Private Const CURVECVOLTAGESETTING As String = "ThermalTableCurveConfig1.CurveCVoltage"

    ''' <summary>
    ''' Curve numbers 1, 2 and 3 map to these A, B and C point settings in the copy handler.
    ''' </summary>
    Private Const CURVE1XSETTING As String = "ThermalCurve.CurveA.X"
    Private Const CURVE1YSETTING As String = "ThermalCurve.CurveA.Y"
    Private Const CURVE2XSETTING As String = "ThermalCurve.CurveB.X"
    Private Const CURVE2YSETTING As String = "ThermalCurve.CurveB.Y"
    Private Const CURVE3XSETTING As String = "ThermalCurve.CurveC.X"
    Private Const CURVE3YSETTING As String = "ThermalCurve.CurveC.Y"

#End Region

#Region "Fields"

    ''' <summary>
    ''' WithEvents so the view's CopyCurveToButton_Click event reaches the handler below; assigned
    ''' from View in Initialize.
    ''' </summary>
    Private WithEvents _curveView As _49TCCustomCurve
    ''' <summary>
    ''' Starts at 1 and is resynced from the radios by UpdateCurveNumber, ControlClick and the
    ''' RefreshGraph fallback; BeforeControlClick relies on it still naming the curve being edited
    ''' while a radio change is pending.
    ''' </summary>
    Private _curveNumber As Integer = 1

    Private _curveXAxisRange As ICustomCurveApp.Range
    Private _curveYAxisRange As ICustomCurveApp.Range


#End Region

#Region "Properties"

    ''' <summary>
    ''' Read by the base class; SetAxisType below sets the pane's axes itself and does not use this
    ''' value.
    ''' </summary>
    Protected Overrides ReadOnly Property AXIS_TYPE() As ZedGraph.AxisType
        Get
            If Me.App.ActiveCCData.CCValue < 8 Then
                Return ZedGraph.AxisType.Linear
            Else
                Return ZedGraph.AxisType.Log
            End If
        End Get
    End Property

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(4218, "Overload Characteristic Curves")
        End Get
    End Property

    Protected Overrides ReadOnly Property GraphLineColor() As System.Drawing.Color
        Get
            If FunctionDisabledCheck() = True Then
                Return Color.Gray
            End If

            ' Same color per curve as CreateGraph and RefreshGraph use: 1 red, 2 blue, 3 green.
            If _curveView.uiCurve2.Checked = True Then
                Return Color.Blue
            ElseIf _curveView.uiCurve3.Checked = True Then
                Return Color.Green
            Else
                Return Color.Red
            End If
        End Get
    End Property

    ''' <summary>
    ''' Follows the selected radio, so anything reading TableNumber, including the axis range lookup
    ''' in Initialize, works on the selected curve.
    ''' </summary>
    Protected Overrides ReadOnly Property TableNumber() As Integer
        Get
            Return _curveNumber
        End Get
    End Property

    Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
        Get
            Return ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup
        End Get
    End Property

    Protected Overrides ReadOnly Property X_AXIS_LBL() As String
        Get
            Return MLString.ml_string(4219, "Multiple of Overload Pick-Up (xPU)")
        End Get
    End Property

    Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
        Get
            Return _curveXAxisRange.Maximum
        End Get
    End Property

    Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
        Get
            Return _curveXAxisRange.Minimum
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
        Get
            Return _curveYAxisRange.Maximum
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
        Get
            Return _curveYAxisRange.Minimum
        End Get
    End Property

#End Region


#Region "Other Methods"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' The view is cast and the curve number synced first because TableNumber must name the
        ' selected curve before GetAxisRange runs below.
        _curveView = CType(View, _49TCCustomCurve)
        UpdateCurveNumber() 'Make sure we have the current curve number

        If (TypeOf app Is ICustomCurveApp) = False Then
            Throw New Exception(MLString.ml_string(10979, "Operation not valid for this device."))
        End If

        ' Ranges are read once, for the curve selected at start-up; later curve changes do not
        ' refetch them.
        _curveXAxisRange = CType(app, ICustomCurveApp).GetAxisRange(TableType, TableNumber, ICustomCurveApp.AxisEnum.Xaxis)
        _curveYAxisRange = CType(app, ICustomCurveApp).GetAxisRange(TableType, TableNumber, ICustomCurveApp.AxisEnum.Yaxis)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Set after the base call so this caption and tab text win over any the base sets.
        View.Text = MLString.ml_string(4220, "49TC Overload Curves")
        CType(View, DockContent).TabText = View.Text

    End Sub

    Private Sub _curveView_CopyCurveToButton_Click() Handles _curveView.CopyCurveToButton_Click

        Dim originalCurveNumber As Integer
        ' The enabled flags are handed to the copy dialog together with the source curve number.
        Dim state As CurveState = GetCurveState()
        Dim originalSourceXSetting As String
        Dim originalSourceYSetting As String

        ' The source is the curve selected on the view; with neither radio 2 nor 3 checked it is
        ' curve 1.
        If _curveView.uiCurve2.Checked = True Then
            originalCurveNumber = 2
            originalSourceXSetting = CURVE2XSETTING
            originalSourceYSetting = CURVE2YSETTING
        ElseIf _curveView.uiCurve3.Checked = True Then
            originalCurveNumber = 3
            originalSourceXSetting = CURVE3XSETTING
            originalSourceYSetting = CURVE3YSETTING
        Else
            originalCurveNumber = 1
            originalSourceXSetting = CURVE1XSETTING
            originalSourceYSetting = CURVE1YSETTING
        End If

        Using View As New _49TCCopyCurveToView(originalCurveNumber, state)

            ' Any dialog result other than Cancel counts as confirmation.
            If View.ShowDialog() <> DialogResult.Cancel Then

                ' CopyToSelection picks the target; any value other than 2 or 3 is treated as
                ' curve 1.
                Dim targCurve As Integer = View.CopyToSelection
                Dim destinationXSetting As String
                Dim destinationYSetting As String

                'Get targeted setting location for save
                If targCurve = 2 Then
                    destinationXSetting = CURVE2XSETTING
                    destinationYSetting = CURVE2YSETTING
                ElseIf targCurve = 3 Then
                    destinationXSetting = CURVE3XSETTING
                    destinationYSetting = CURVE3YSETTING
                Else
                    destinationXSetting = CURVE1XSETTING
                    destinationYSetting = CURVE1YSETTING
                End If

                ' Copies the setting text as stored, not on-screen edits; the copy button is only
                ' enabled while nothing is dirty. Example: curve 3 selected and target 1 writes
                ' the CurveC.X and CurveC.Y values into CurveA.X and CurveA.Y.
                App.SaveSetting(destinationXSetting, App.GetSettingValue(originalSourceXSetting))
                App.SaveSetting(destinationYSetting, App.GetSettingValue(originalSourceYSetting))

                RefreshGraph()

            End If

        End Using

    End Sub

#End Region

#Region "CurveViewController Methods"

    Public Overrides Sub BeforeControlClick(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' Runs before a curve radio change takes effect, so unsaved edits of the current curve can
        ' be saved, dropped or kept.
        If MyBase._curveInfo.DataDirty = True Then
            Dim result As DialogResult = MessageBox.Show(String.Format(MLString.ml_string(4221, "There are changes made to curve {0} that have not been saved into the current settings data.  Would you like to save the changes now?"), _curveNumber), MLString.ml_string(4222, "Save Changes"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Dim saveFailed As Boolean = False

            ' Yes saves, and if the data is still dirty afterwards the save counts as failed. No
            ' leaves saveFailed False and lets the switch go on; ControlClick then reloads from
            ' memory and clears the dirty flag.
            If result = DialogResult.Yes Then
                Save()
                If MyBase._curveInfo.DataDirty = True Then
                    saveFailed = True
                End If
            ElseIf result = DialogResult.Cancel Then
                saveFailed = True
            End If

            If saveFailed = True Then
                ' Cancelling the event stops the switch; the radio is put back on _curveNumber,
                ' which still names the edited curve, with ViewActive off during the change and
                ' then restored to its earlier value.
                e.Cancel = True
                Dim viewStateHolder As Boolean = MyBase.ViewActive

                MyBase.ViewActive = False

                'Reset Radio Check if data needed to be saved but was canceled
                If _curveNumber = 2 Then
                    _curveView.uiCurve2.Checked = True
                ElseIf _curveNumber = 3 Then
                    _curveView.uiCurve3.Checked = True
                Else
                    _curveView.uiCurve1.Checked = True
                End If

                MyBase.ViewActive = viewStateHolder


            End If
        End If

        ' The base handler runs in every case, including after e.Cancel was set.
        MyBase.BeforeControlClick(sender, e)

    End Sub

    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim ctl As Control = TryCast(sender, Control)
        If ctl IsNot Nothing Then
            ' Only controls tagged "EditCurveChange" switch curves; other clicks do nothing here.
            If ctl.Tag.ToString = "EditCurveChange" Then
                Dim tempCurveNum As Integer
                If _curveView.uiCurve2.Checked = True Then
                    tempCurveNum = 2
                ElseIf _curveView.uiCurve3.Checked = True Then
                    tempCurveNum = 3
                Else
                    tempCurveNum = 1
                End If

                _curveNumber = tempCurveNum

                ' Before the view has loaded only the number is updated; after that, the new curve
                ' is read from memory, marked clean and redrawn.
                If ViewLoaded = True Then
                    LoadCurveFromMemory()
                    _curveInfo.DataDirty = False
                    RefreshGraph()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same mapping as ControlClick: with neither radio 2 nor 3 checked the result is 1.
    ''' </summary>
    Private Sub UpdateCurveNumber()
        'Check curve number
        If _curveView.uiCurve2.Checked = True Then
            _curveNumber = 2
        ElseIf _curveView.uiCurve3.Checked = True Then
            _curveNumber = 3
        Else
            _curveNumber = 1
        End If
    End Sub

    Protected Overrides Sub BaseCustomCurveController_ControlsUpdated(ByVal initializedState As Boolean)

        ' Synced before the base handler so anything it does through TableNumber sees the current
        ' radio.
        UpdateCurveNumber()

        MyBase.BaseCustomCurveController_ControlsUpdated(initializedState)

    End Sub

#End Region

    Protected Overrides Sub CreateGraph()

        ' The selected curve is loaded and marked clean before the base builds the pane; the two
        ' other curves are added afterwards.
        LoadCurveFromMemory()
        _curveInfo.DataDirty = False

        MyBase.CreateGraph()

        Dim state As CurveState = GetCurveState()
        Dim lineColor1 As Color
        Dim lineColor2 As Color
        Dim pts As PointPairList
        Dim pts2 As PointPairList

        ' Picks the two curves not being edited, with fixed colors. Example: TableNumber 2 loads
        ' curve 1 in red and curve 3 in green.
        Select Case TableNumber
            Case 2
                lineColor1 = Color.Red
                lineColor2 = Color.Green
                pts = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 1)
                pts2 = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 3)
            Case 3
                lineColor1 = Color.Red
                lineColor2 = Color.Blue
                pts = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 1)
                pts2 = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 2)
            Case Else
                lineColor1 = Color.Blue
                lineColor2 = Color.Green
                pts = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 2)
                pts2 = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 3)
        End Select

        Dim myCurve As LineItem() = New LineItem(2) {}

        ' Points are sorted by X so each line runs left to right.
        pts.Sort(SortType.XValues)
        pts2.Sort(SortType.XValues)


        'Create Graph
        myCurve(0) = _curveInfo.GraphPane.AddCurve("", CType(pts, IPointList), lineColor1, SymbolType.UserDefined)
        myCurve(0).Line.Width = 3.0F
        myCurve(0).Line.Style = DashStyle.Solid

        myCurve(0).Symbol.Size = 8.0F
        myCurve(0).Symbol.Fill.Type = ZedGraph.FillType.Solid

        ' RefreshGraph writes pts into CurveList(1) and pts2 into CurveList(2) by index, so these
        ' two must keep this add order.
        myCurve(1) = _curveInfo.GraphPane.AddCurve("", CType(pts2, IPointList), lineColor2, SymbolType.UserDefined)
        myCurve(1).Line.Width = 3.0F
        myCurve(1).Line.Style = DashStyle.Solid

        myCurve(1).Symbol.Size = 8.0F
        myCurve(1).Symbol.Fill.Type = ZedGraph.FillType.Solid

        ' Both extra curves are drawn here whatever their enabled state; RefreshGraph is where
        ' disabled ones become transparent.
        SetOtherPointPairLists(pts, pts2, state)

    End Sub

    ''' <summary>
    ''' Puts the other two curves' points in OtherPointPairLists, each only when that curve is
    ''' loaded.
    ''' </summary>
    Private Sub SetOtherPointPairLists(ByVal pts As PointPairList, ByVal pts2 As PointPairList, ByVal state As CurveState)
        With _curveInfo.OtherPointPairLists


            .Clear()

            ' pts is curve 1 whenever the table is 2 or 3, and curve A has no disable flag; for
            ' table 1 pts is curve B, so it depends on CurveBEnabled.
            If TableNumber = 2 OrElse TableNumber = 3 OrElse state.CurveBEnabled = True Then
                .Add(pts)
            End If

            ' pts2 is curve B when editing curve 3 and curve C otherwise. Example: editing curve 1
            ' with B off and C on leaves only curve C's points in the list.
            If (TableNumber = 3 AndAlso state.CurveBEnabled = True) OrElse (TableNumber <> 3 AndAlso state.CurveCEnabled = True) Then
                .Add(pts2)
            End If

        End With
    End Sub

    Protected Overrides Sub SetSaveState()
        MyBase.SetSaveState()

        If Me.App.IsLiveMode = True Then
            'Disable copy button in Live Edit.
            _curveView.uiCopyCurveTo.Enabled = False
            Exit Sub
        End If

        ' Copying needs clean data and at least one of curves B or C enabled; with both disabled
        ' only curve A exists.
        If _curveInfo.DataDirty = False Then
            'Check if either Curve B or C is enabled
            Dim state As CurveState = GetCurveState()

            If state.CurveBEnabled = True OrElse state.CurveCEnabled = True Then
                _curveView.uiCopyCurveTo.Enabled = True
            Else
                _curveView.uiCopyCurveTo.Enabled = False
            End If

        Else
            _curveView.uiCopyCurveTo.Enabled = False
        End If

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        ' A true result makes GraphLineColor return gray.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.JAM, String.Empty, SettingsCollection.SettingCollectionTypeEnum.Active)

    End Function

    Protected Overrides Sub RefreshGraph()

        Dim state As CurveState = GetCurveState()

        'Check for a Disabled state
        Dim vState As Boolean = ViewActive
        ' A selected curve whose voltage setting is now "0" is replaced by curve 1, with
        ' ViewActive off while the radio changes, and curve 1 is reloaded from memory.
        If _curveView.uiCurve2.Checked = True AndAlso state.CurveBEnabled = False Then
            ViewActive = False
            _curveView.uiCurve1.Checked = True
            _curveNumber = 1
            ViewActive = vState
            LoadCurveFromMemory()

        End If

        If _curveView.uiCurve3.Checked = True AndAlso state.CurveCEnabled = False Then

            ViewActive = False
            _curveView.uiCurve1.Checked = True
            _curveNumber = 1
            ViewActive = vState
            LoadCurveFromMemory()

        End If

        Dim lineColor As Color
        Dim lineColor2 As Color
        Dim lineColor3 As Color
        Dim pts As PointPairList
        Dim pts2 As PointPairList

        ' Index 0 gets the edited curve's color; the other two are reloaded with the "Disabled"
        ' tag and drawn transparent when their curve is disabled. Example: editing curve 1 with B
        ' enabled and C disabled gives red, blue and transparent.
        Select Case TableNumber
            Case 2
                lineColor = Color.Blue
                lineColor2 = Color.Red

                If state.CurveCEnabled = True Then
                    lineColor3 = Color.Green
                Else
                    lineColor3 = Color.Transparent
                End If

                pts = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 1, "Disabled")
                pts2 = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 3, "Disabled")
            Case 3
                lineColor = Color.Green
                lineColor2 = Color.Red

                If state.CurveBEnabled = True Then
                    lineColor3 = Color.Blue
                Else
                    lineColor3 = Color.Transparent
                End If

                pts = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 1, "Disabled")
                pts2 = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 2, "Disabled")
            Case Else
                lineColor = Color.Red

                If state.CurveBEnabled = True Then
                    lineColor2 = Color.Blue
                Else
                    lineColor2 = Color.Transparent
                End If

                If state.CurveCEnabled = True Then
                    lineColor3 = Color.Green
                Else
                    lineColor3 = Color.Transparent
                End If

                pts = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 2, "Disabled")
                pts2 = LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup, 3, "Disabled")
        End Select

        ' These indexes assume the layout built by CreateGraph.
        With _curveInfo.GraphPane
            CType(.CurveList(0), LineItem).Color = lineColor

            CType(.CurveList(1), LineItem).Points = pts
            CType(.CurveList(1), LineItem).Color = lineColor2

            CType(.CurveList(2), LineItem).Points = pts2
            CType(.CurveList(2), LineItem).Color = lineColor3

        End With

        SetOtherPointPairLists(pts, pts2, state)

        ' The B and C radios follow the enabled flags, so a disabled curve cannot be
        ' reselected.
        If state.CurveBEnabled = True Then
            _curveView.uiCurve2.Enabled = True
        Else
            _curveView.uiCurve2.Enabled = False
        End If

        If state.CurveCEnabled = True Then
            _curveView.uiCurve3.Enabled = True
        Else
            _curveView.uiCurve3.Enabled = False
        End If

        ' Same enabling rule as SetSaveState, reapplied here because the enabled flags may have
        ' changed.
        If state.CurveBEnabled = True OrElse state.CurveCEnabled = True Then
            If _curveInfo.DataDirty = False AndAlso Not Me.App.IsLiveMode Then
                _curveView.uiCopyCurveTo.Enabled = True
            Else
                _curveView.uiCopyCurveTo.Enabled = False
            End If
        Else
            _curveView.uiCopyCurveTo.Enabled = False
        End If

        ' Axis types are applied before the base refresh and RefreshControls run.
        SetAxisType()

        MyBase.RefreshGraph()

        _curveInfo.RefreshControls()

    End Sub

    Private Function GetCurveState() As CurveState

        Dim results As CurveState

        ' Exact string compare: only the text "0" disables, so any other text, such as "0.0",
        ' counts as enabled.
        If Me.App.GetSettingValue(CURVEBVOLTAGESETTING) = "0" Then
            results.CurveBEnabled = False
        Else
            results.CurveBEnabled = True
        End If

        If Me.App.GetSettingValue(CURVECVOLTAGESETTING) = "0" Then
            results.CurveCEnabled = False
        Else
            results.CurveCEnabled = True
        End If

        Return results

    End Function

    Protected Overloads Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
        ' Axis types are set before each base load so the scale matches the current CCValue.
        SetAxisType()
        MyBase.LoadCurveFromMemory(tagInfo)
    End Sub

    Protected Sub SetAxisType()
        ' X stays linear; Y is linear below CCValue 8 and log from 8, so CCValue 9 gives a log Y
        ' axis.
        Me._curveInfo.GraphPane.XAxis.Type = ZedGraph.AxisType.Linear
        If Me.App.ActiveCCData.CCValue < 8 Then
            Me._curveInfo.GraphPane.YAxis.Type = ZedGraph.AxisType.Linear
        Else
            Me._curveInfo.GraphPane.YAxis.Type = ZedGraph.AxisType.Log
        End If
        Basler.Utilities.ZGphUtils.Refresh(Me._graph)
    End Sub
End Class
