' Drives the 49TC thermal screen: it enables or disables controls by the selected mode and RTD
' settings, and draws a ZedGraph trip-time plot to the right of the main group box. ModeChanged
' stores the Mode combo index in _mode, reloads the four table curves, and calls UpdateGraph.
' UpdateGraph creates the graph on first use, clears it and adds empty curves for the active mode,
' and the Draw methods then fill them. Later edits and the graph control's IECCurveTypeChange
' event call RefreshGraph, which only replaces points. So UpdateGraph must have built the curve
' list for the current mode first, because the Draw methods index CurveList(0) and CurveList(1).
' Device settings come through the nested MySettings reader.
Imports Basler.Utilities.ZGraphStyles
Imports Basler.Utilities
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class _49TCController
    Inherits AppController

#Region "Member Vars"
    ''' <summary>
    ''' Holds the same application object that Initialize receives, typed as ICtApp.
    ''' </summary>
    Private _ctApp As ScreenLibrary.ICtApp
    ''' <summary>
    ''' Created in Initialize and used for every settings read: the RTD module state, the curve B/C
    ''' enables and the numeric curve inputs.
    ''' </summary>
    Private _mySettings As MySettings
    ''' <summary>
    ''' The Mode combo index cast to Modes, refreshed only in SetEnabledStates. It stays at its
    ''' default value, Disable (0), until the first ModeChanged, and ControlValidated, RefreshGraph
    ''' and the graph methods all read it.
    ''' </summary>
    Private _mode As Modes
#End Region

#Region " Screen object names "
    ''' <summary>
    ''' Control names, used both as keys into View.ControlTable and to match the sender's Name in
    ''' the event overrides.
    ''' </summary>
    Private Const MAINGROUPBOX As String = "GroupBox"
    Private Const STANDARDCURVETD As String = "StandardCurveTD"
    Private Const RTDBIASING As String = "RTDBiasing"
    Private Const RTDSOURCE As String = "RTDSource"
    Private Const MODE As String = "Mode"
    Private Const OVERLOADSCALER As String = "Overload"
    Private Const IECHOTSTARTTC As String = "IECHotStartTC"
    Private Const IECHOTCURVECURRENT As String = "IECHotCurveCurrent"
    Private Const IECTIMECONSTANT As String = "IECTimeConstant"

    ''' <summary>
    ''' Groups passed whole to SetEnabled, so that one call changes every control in the group.
    ''' </summary>
    Private ReadOnly IECControls() As String = {IECTIMECONSTANT, IECHOTCURVECURRENT, IECHOTSTARTTC}
    Private ReadOnly RTDControls As String() = {RTDBIASING, RTDSOURCE}
#End Region

#Region "Graphing"

#Region "Member Vars"
    Private WithEvents _uiGraph As ZedGraph.ZedGraphControl
    Private WithEvents _uiGphUC As _49TCGraph
    ''' <summary>
    ''' Set after the Try block, so it becomes True even when AddGraph logged an exception, and
    ''' AddGraph is then not attempted again.
    ''' </summary>
    Private _GraphAdded As Boolean
    ''' <summary>
    ''' UpdateUserCurves loads this many table curves into _curveData. DrawUserCurves then reads
    ''' index 0 as OC1, 1 as OC2, 2 as OC3 and 3 as LR.
    ''' </summary>
    Private Const NUM_TABLE_CURVES As Integer = 4
    Protected _curveData As New List(Of ZedGraph.PointPairList)
#End Region

#End Region

    ''' <summary>
    ''' _ctApp and _mySettings are assigned before the base initialization runs. MySettings is keyed
    ''' by View.Name plus the suffix.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Me._ctApp = app
        Me._mySettings = New MySettings(app, Me.View.Name, viewNameSuffix)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#Region "Standard Overrides"
    ''' <summary>
    ''' When RTD biasing changes, the RTD source enable state is worked out again before the base
    ''' class handles the event.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case DirectCast(sender, Control).Name
            Case RTDBIASING : UpdateRTDSourceControl()
        End Select

        MyBase.ControlSelectedIndexChanged(sender, e)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return MyBase.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.t49)
    End Function

    ''' <summary>
    ''' The order matters. SetEnabledStates must set _mode before UpdateGraph and UpdateGraphLabels
    ''' read it, and UpdateUserCurves must refill _curveData before UpdateGraph can call
    ''' DrawUserCurves.
    ''' </summary>
    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()

        SetEnabledStates()

        UpdateUserCurves()

        UpdateGraph()
        UpdateGraphLabels()
    End Sub

    ''' <summary>
    ''' Rebuilds the RTD source item list while keeping the current selection. The IEC hot-start
    ''' control is shown only when the active CCValue is below 8, so a CCValue of 5 shows it and 8
    ''' hides it.
    ''' </summary>
    Private Sub _49TCController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        Dim currentRTDSysSource As Integer = GetSelectedIndex(RTDSOURCE)
        ResetComboBoxItems(RTDSOURCE, currentRTDSysSource, True)

        Dim displayStartHot As Boolean = Me.App.ActiveCCData().CCValue < 8

        View.ControlTable(IECHOTSTARTTC).Visible = displayStartHot
    End Sub

#End Region

#Region "Enabled State Management"

    ''' <summary>
    ''' Only disables controls here; the sole enabling path is the RTD source step. Modes.Disable
    ''' has no case, so that mode changes nothing in this method. For example, Mode index 2 maps to
    ''' IECCurve, which disables the standard-curve time dial.
    ''' </summary>
    Private Sub SetEnabledStates()
        _mode = DirectCast(GetSelectedIndex(MODE), Modes)

        Select Case _mode
            Case Modes.IECCurve
                SetEnabled(STANDARDCURVETD, False)
                UpdateRTDSourceControl()
            Case Modes.StandardCurve
                SetEnabled(IECControls, False)
                UpdateRTDSourceControl()
            Case Modes.UserCurve
                SetEnabled(STANDARDCURVETD, False)
                SetEnabled(IECControls, False)
                UpdateRTDSourceControl()
        End Select
    End Sub

    ''' <summary>
    ''' When both remote modules read as disabled, both RTD controls are disabled. Any other state,
    ''' including PartialEnabled, lets RTD source follow the biasing index: 0 disables it, 1 enables
    ''' it, and any other index leaves it as it is.
    ''' </summary>
    Private Sub UpdateRTDSourceControl()
        If _mySettings.GetRTDModuleEnableType() = MySettings.RTDModuleEnabledType.Disabled Then
            SetEnabled(RTDControls, False)
        Else
            Select Case GetSelectedIndex(RTDBIASING)
                Case RTDBiasModes.Disable
                    SetEnabled(RTDSOURCE, False)
                Case RTDBiasModes.Enable
                    SetEnabled(RTDSOURCE, True)
            End Select
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Base validation runs first. After that, the plot is recalculated only when the edited
    ''' control feeds the curve for the current mode. Overload always asks for a redraw, but
    ''' RefreshGraph does nothing in the Disable or UserCurve modes.
    ''' </summary>
    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlValidated(sender, e)

        Select Case DirectCast(sender, Control).Name
            Case OVERLOADSCALER
                RefreshGraph()
            Case STANDARDCURVETD
                If _mode = Modes.StandardCurve Then RefreshGraph()
            Case IECHOTCURVECURRENT
                If _mode = Modes.IECCurve Then RefreshGraph()
            Case IECTIMECONSTANT
                If _mode = Modes.IECCurve Then RefreshGraph()
        End Select
    End Sub

    ''' <summary>
    ''' Raised by the graph user control when its hot/cold curve selection changes, so that curve
    ''' visibility is worked out again.
    ''' </summary>
    Protected Sub RefreshIECGraph() Handles _uiGphUC.IECCurveTypeChange
        RefreshGraph()
    End Sub

#Region "Graphing"

    ''' <summary>
    ''' Builds the graph user control and takes its inner ZedGraph control. It places the graph 16
    ''' pixels right of the main group box, top-aligned with it, at a fixed 550 x 500 size. Any
    ''' exception is logged rather than raised.
    ''' </summary>
    Private Sub AddGraph()
        Try

            Me._uiGphUC = New _49TCGraph

            Me._uiGraph = Me._uiGphUC.uiGph
            Me._uiGraph.IsShowContextMenu = True

            Me.View.Controls.Add(_uiGphUC)

            With Me._uiGphUC
                Dim groupBox As GroupBox = DirectCast(View.ControlTable(MAINGROUPBOX), GroupBox)

                .Top = groupBox.Top
                .Left = groupBox.Right + 16
                .Width = 550
                .Height = 500
            End With

            UpdateGraphLabels()
        Catch ex As Exception
            Log.Error(ex)
        End Try

        _GraphAdded = True

    End Sub

    ''' <summary>
    ''' The generic title is set first and then replaced for the IEC, standard and user modes, so
    ''' the Disable mode keeps the generic title. Axis titles are the same in every mode.
    ''' </summary>
    Private Sub UpdateGraphLabels()
        With Me._uiGraph
            .GraphPane.Title.Text = ml_string(4208, "49TC Pickup Characteristic")
            .GraphPane.XAxis.Title.Text = ml_string(4209, "Multiple of Pick-Up (xPU)")
            .GraphPane.YAxis.Title.Text = ml_string(4210, "Time (in seconds)")

            Select Case Me._mode
                Case Modes.IECCurve
                    .GraphPane.Title.Text = ml_string(4211, "49TC IEC Curve")
                Case Modes.StandardCurve
                    .GraphPane.Title.Text = ml_string(4212, "49TC Standard Curve")
                Case Modes.UserCurve
                    .GraphPane.Title.Text = ml_string(4213, "49TC User Curves")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Each mode switches the user control's display mode and clears the curve list before adding
    ''' curves. After this, CurveList(0) is the cold or standard curve and CurveList(1) is the hot
    ''' curve, which is exactly what DrawIECCurve and DrawStandardCurve index.
    ''' </summary>
    Private Sub UpdateGraph()
        If Not _GraphAdded Then AddGraph()

        With Me._uiGraph
            Select Case Me._mode
                Case Modes.Disable
                    DrawDisabledCurve()
                    .Enabled = False

                Case Modes.IECCurve
                    Me._uiGphUC.SetDisplayMode(_49TCGraph.DisplayMode.IEC)
                    ClearGraph()

                    .GraphPane.YAxis.Type = ZedGraph.AxisType.Log
                    EnableGraph(True)
                    .Enabled = True

                    ' Added with no points. The order of these two AddCurve calls puts the cold
                    ' curve at index 0 and the hot curve at index 1.
                    Dim ColdCurve As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve(ml_string(4214, "IEC Cold Curve"), Nothing, System.Drawing.Color.Blue, ZedGraph.SymbolType.Default)
                    ColdCurve.Line.Width = 3.0
                    ColdCurve.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

                    Dim HotCurve As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve(ml_string(4215, "IEC Hot Curve"), Nothing, System.Drawing.Color.Red, ZedGraph.SymbolType.Default)
                    HotCurve.Line.Width = 3.0
                    HotCurve.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

                    DrawIECCurve()

                Case Modes.StandardCurve
                    Me._uiGphUC.SetDisplayMode(_49TCGraph.DisplayMode.Standard)
                    ClearGraph()

                    .GraphPane.YAxis.Type = ZedGraph.AxisType.Log
                    EnableGraph(True)
                    .Enabled = True

                    Dim StandardCurve As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve(ml_string(4216, "Standard Curve"), Nothing, System.Drawing.Color.Blue, ZedGraph.SymbolType.Default)
                    StandardCurve.Line.Width = 3.0
                    StandardCurve.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

                    DrawStandardCurve()

                Case Modes.UserCurve
                    Me._uiGphUC.SetDisplayMode(_49TCGraph.DisplayMode.User)
                    ClearGraph()

                    ' Uses the same CCValue threshold as the hot-start control's visibility: below
                    ' 8 the user curves get a linear time axis, otherwise a logarithmic one.
                    If Me.App.ActiveCCData.CCValue < 8 Then
                        .GraphPane.YAxis.Type = ZedGraph.AxisType.Linear
                    Else
                        .GraphPane.YAxis.Type = ZedGraph.AxisType.Log
                    End If
                    EnableGraph(True)
                    .Enabled = True

                    DrawUserCurves()
            End Select
        End With

        ' IsGraphValid reads the Mode combo directly, so this final refresh follows the current
        ' selection rather than _mode.
        If IsGraphValid() Then ZGphUtils.Refresh(_uiGraph)
    End Sub

    ''' <summary>
    ''' Only recalculates points on curves that UpdateGraph already created. User curves and the
    ''' disabled plot are redrawn only through ModeChanged.
    ''' </summary>
    Private Sub RefreshGraph()
        Select Case Me._mode
            Case Modes.IECCurve
                DrawIECCurve()
            Case Modes.StandardCurve
                DrawStandardCurve()
        End Select
    End Sub

    ''' <summary>
    ''' The pane null check keeps clearing safe before any pane exists; only the curves are removed,
    ''' and the axis settings are kept.
    ''' </summary>
    Private Sub ClearGraph()
        If (Me._uiGraph.GraphPane IsNot Nothing) Then
            Me._uiGraph.GraphPane.CurveList.Clear()
        End If
    End Sub

    Private Function IsGraphValid() As Boolean
        Return GetSelectedIndex(MODE) <> Modes.Disable
    End Function

    ''' <summary>
    ''' Passed as a callback to ZGphUtils.FormatGraph. It applies the shared FormatStandard2 style,
    ''' then adds a black chart border, shows both axis titles, and auto-scales both axes with a log
    ''' Y axis.
    ''' </summary>
    Private Function StyleGraph(ByVal gph As ZedGraph.GraphPane) As ZedGraph.GraphPane
        gph = FormatStandard2(gph)

        With gph
            'Add a border to the chart
            .Chart.Border.IsVisible = True
            .Chart.Border.Color = System.Drawing.Color.Black

            .XAxis.Title.IsVisible = True
            ZGphUtils.SetAutoMinMax(.XAxis, True)

            .YAxis.Title.IsVisible = True
            .YAxis.Type = ZedGraph.AxisType.Log
            ZGphUtils.SetAutoMinMax(.YAxis, True)
        End With

        Return gph
    End Function

    ''' <summary>
    ''' Enabled and disabled states differ only in the gradient's second colour (LightSteelBlue or
    ''' Gray) at 45 degrees and in the user control's Enabled flag. The context menu is switched
    ''' back on after formatting.
    ''' </summary>
    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim brush As ZedGraph.Fill

        If enable Then
            brush = New ZedGraph.Fill(System.Drawing.Color.White, System.Drawing.Color.LightSteelBlue, 45.0F)
        Else
            brush = New ZedGraph.Fill(System.Drawing.Color.White, System.Drawing.Color.Gray, 45.0F)
        End If

        ZGphUtils.FormatGraph(Me._uiGraph, brush, AddressOf StyleGraph, True)

        Me._uiGraph.IsShowContextMenu = True

        Me._uiGphUC.Enabled = enable
    End Sub

    ''' <summary>
    ''' Replaces the graph's default context menu with print, copy and save entries.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _uiGraph.ContextMenuBuilder
        'Add Print, Copy and Save context Menu
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    ''' <summary>
    ''' Clears _curveData first so that repeated mode changes do not add to it. It then loads table
    ''' curves numbered 1 to 4 into indices 0 to 3.
    ''' </summary>
    Protected Sub UpdateUserCurves()
        Dim customCurveApp As ScreenLibrary.ICustomCurveApp = CType(Me.App, ICustomCurveApp)
        Me._curveData.Clear()

        For i As Integer = 0 To NUM_TABLE_CURVES - 1
            Me._curveData.Add(customCurveApp.LoadCurveFromMemory(ICustomCurveApp.TableCurveTypeEnum.Table_Overcurrent, (i + 1), Nothing))
        Next
    End Sub

    ''' <summary>
    ''' Switches the user control to its disabled display, removes all curves, greys the background
    ''' and sets a linear time axis.
    ''' </summary>
    Protected Sub DrawDisabledCurve()
        With Me._uiGraph
            Me._uiGphUC.SetDisplayMode(_49TCGraph.DisplayMode.Disabled)
            ClearGraph()

            EnableGraph(False)

            .GraphPane.YAxis.Type = ZedGraph.AxisType.Linear

            ZGphUtils.Refresh(Me._uiGraph)
        End With
    End Sub

    ''' <summary>
    ''' Both data sets are always calculated, and the selection only controls visibility. Hot hides
    ''' the cold curve, Cold hides the hot curve, and any other selection, such as Neither, shows
    ''' both.
    ''' </summary>
    Protected Sub DrawIECCurve()

        With Me._uiGraph
            'Update Cold Curve
            Dim pairList As ZedGraph.PointPairList
            pairList = GetIECData(_49TCGraph.IECCurveType.Cold)

            .GraphPane.CurveList(0).Points = pairList

            'Set visibility status
            .GraphPane.CurveList(0).IsVisible = (Me._uiGphUC.GetIECCurveType <> _49TCGraph.IECCurveType.Hot)

            'Update Hot Curve
            pairList = GetIECData(_49TCGraph.IECCurveType.Hot)

            .GraphPane.CurveList(1).Points = pairList

            'Set visibility status
            .GraphPane.CurveList(1).IsVisible = (Me._uiGphUC.GetIECCurveType <> _49TCGraph.IECCurveType.Cold)

            ZGphUtils.Refresh(Me._uiGraph)
        End With

    End Sub

    Protected Sub DrawStandardCurve()
        With Me._uiGraph
            Dim PairList As ZedGraph.PointPairList
            PairList = GetStandardData()

            .GraphPane.CurveList(0).Points = PairList
            ZGphUtils.Refresh(Me._uiGraph)
        End With

    End Sub

    ''' <summary>
    ''' OC1 and LR are always added, but OC2 and OC3 only when their voltage settings are nonzero,
    ''' so the positions in the curve list depend on the settings. This relies on _curveData already
    ''' holding four entries.
    ''' </summary>
    Protected Sub DrawUserCurves()
        With Me._uiGraph
            Dim lpOC1 As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve("OC1", Me._curveData(0), System.Drawing.Color.Red, ZedGraph.SymbolType.Default)
            lpOC1.Line.Width = 3.0
            lpOC1.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

            If Me._mySettings.IsCurveBEnabled Then
                Dim lpOC2 As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve("OC2", Me._curveData(1), System.Drawing.Color.Blue, ZedGraph.SymbolType.Default)
                lpOC2.Line.Width = 3.0
                lpOC2.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid
            End If

            If Me._mySettings.IsCurveCEnabled Then
                Dim lpOC3 As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve("OC3", Me._curveData(2), System.Drawing.Color.Green, ZedGraph.SymbolType.Default)
                lpOC3.Line.Width = 3.0
                lpOC3.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid
            End If

            Dim lpLR As ZedGraph.LineItem = _uiGraph.GraphPane.AddCurve("LR", Me._curveData(3), System.Drawing.Color.DarkOrange, ZedGraph.SymbolType.Default)
            lpLR.Line.Width = 3.0
            lpLR.Line.Style = System.Drawing.Drawing2D.DashStyle.Solid

            ZGphUtils.Refresh(Me._uiGraph)
        End With

    End Sub

    ''' <summary>
    ''' The exponent steps by 0.001 from 0.001 to 1.2, so x runs from about 1.0023 to about 15.85.
    ''' Points with x above 12, an exponent above about 1.079, are dropped. With IL = S*SF*FLA and I
    ''' = x*IL, the cold time reduces to T*ln(x²/(x²-1)); at x = 2 that is T*ln(4/3), about 0.288*T.
    ''' Neither returns Nothing. A failed settings read is swallowed, and whatever points were
    ''' collected so far (possibly none) are returned.
    ''' </summary>
    Private Function GetIECData(ByVal type As _49TCGraph.IECCurveType) As ZedGraph.PointPairList
        If type = _49TCGraph.IECCurveType.Neither Then Return Nothing

        Dim retVal As New ZedGraph.PointPairList()

        Try
            'Pull Setting from device
            Dim S As Double = Me._mySettings.GetVar("_49TC.Overload.Group#")
            Dim SF As Double = Me._mySettings.GetVar("MotorConfig.ServiceFactor")
            Dim FLA As Double = Me._mySettings.GetVar("MotorConfig.FullLoadAmps")
            Dim T As Double = Me._mySettings.GetVar("_49TC.IEC_TimeConst.Group#")
            Dim Ip As Double = Me._mySettings.GetVar("_49TC.HotCurveCurrent.Group#")

            'Calculate Values needed
            Dim IL As Double = S * SF * FLA

            'Used to determine plot resolution (along x-axis)
            Dim delta As Double = 1.0 / 1000.0

            Dim x As Double
            For xExp As Double = 1.0 / 1000 To 1.2 Step delta
                x = Math.Pow(10, xExp)


                'Calculate instantaneous line current
                Dim I As Double = x * IL

                Dim TCC As Double

                Select Case type 'Switch for Hot/Cold curve answer and equation
                    Case _49TCGraph.IECCurveType.Cold
                        TCC = T * Math.Log(Math.Pow(I, 2) / (Math.Pow(I, 2) - Math.Pow(IL, 2)))
                    Case _49TCGraph.IECCurveType.Hot
                        ' Worked example with IL = 10, x = 2 (so I = 20) and Ip = 5: the integrand
                        ' is (400-25)/(400-100) = 1.25, and the time is T*ln(1.25), about 0.223*T.
                        ' With Ip = 10 the integrand is exactly 1, so the fixed 0.001 second value
                        ' is used.
                        Dim Integrand As Double = (Math.Pow(I, 2) - Math.Pow(Ip, 2)) / (Math.Pow(I, 2) - Math.Pow(IL, 2))

                        'Avoid log zero
                        If (Integrand <= 1.001) Then
                            TCC = 0.001
                        Else
                            TCC = T * Math.Log(Integrand)
                        End If
                End Select

                If x <= 12.0 Then retVal.Add(New ZedGraph.PointPair(x, TCC))


            Next xExp


        Catch ex As Exception

        End Try

        Return retVal
    End Function

    ''' <summary>
    ''' Samples the same x range as GetIECData. Because IL cancels, v equals xPU, capped at 10. At
    ''' xPU = 2, TCC = TD*88.744132*ln(4/3), about 25.53*TD. From v = 10 onward the time stays flat
    ''' at about 0.892*TD. Exceptions are swallowed and the partial list is returned.
    ''' </summary>
    Private Function GetStandardData() As ZedGraph.PointPairList
        Dim retVal As New ZedGraph.PointPairList()
        Try

            'Pull Setting from device
            Dim S As Double = Me._mySettings.GetVar("_49TC.Overload.Group#")
            Dim SF As Double = Me._mySettings.GetVar("MotorConfig.ServiceFactor")
            Dim FLA As Double = Me._mySettings.GetVar("MotorConfig.FullLoadAmps")
            Dim TD As Double = Me._mySettings.GetVar("_49TC.StandardCurveTD.Group#")

            Dim IL As Double = S * SF * FLA

            'used to determine plot resolution (along x-axis)
            Dim delta As Double = 1.0 / 1000.0
            Dim v As Double, xPU As Double

            For xExp As Double = 1.0 / 1000.0 To 1.2 Step delta
                xPU = Math.Pow(10, xExp)

                v = xPU * IL / IL
                If v > 10 Then v = 10 ' upper limit set by standard

                Dim TCC As Double = TD * 88.744132 * Math.Log(Math.Pow(v, 2) / (Math.Pow(v, 2) - 1))
                If xPU <= 12 Then retVal.Add(New ZedGraph.PointPair(xPU, TCC))
            Next xExp

        Catch ex As Exception

        End Try

        Return retVal
    End Function

#End Region

    ''' <summary>
    ''' Reads device settings by name through the application held by the ReportDataReader base
    ''' class.
    ''' </summary>
    Private Class MySettings
        Inherits ReportDataReader

        Public Enum RTDModuleEnabledType
            Enabled = 0
            PartialEnabled = 1
            Disabled = 2
        End Enum

        ''' <summary>
        ''' A remote module counts as disabled when its enable setting reads exactly "0".
        ''' </summary>
        Public Const RemoteModule1 As String = "Remote_Module_1.Enable_Module"
        Public Const RemoteModule2 As String = "Remote_Module_2.Enable_Module"
        Const CurveBVoltage As String = "ThermalTableCurveConfig1.CurveBVoltage"
        Const CurveCVoltage As String = "ThermalTableCurveConfig1.CurveCVoltage"

        ''' <summary>
        ''' In each setting name, '#' stands for the active setting group and is replaced by GetVar.
        ''' The graph methods pass the same strings as literals.
        ''' </summary>
        Public Const VarFLA As String = "MotorConfig.FullLoadAmps"
        Public Const VarS As String = "_49TC.Overload.Group#"
        Public Const VarSF As String = "MotorConfig.ServiceFactor"
        Public Const VarIP As String = "_49TC.HotCurveCurrent.Group#"
        Public Const VarT As String = "_49TC.IEC_TimeConst.Group#"
        Public Const VarTD As String = "_49TC.StandardCurveTD.Group#"
        Public Sub New(ByVal App As MainLibrary.IApplication, ByVal viewName As String, ByVal viewNameSuffix As String)
            MyBase.New(App, viewName, viewNameSuffix)
        End Sub

        ''' <summary>
        ''' R1 and R2 are true when their module reads "0". Both true gives Disabled, neither gives
        ''' Enabled, and exactly one gives PartialEnabled.
        ''' </summary>
        Public Function GetRTDModuleEnableType() As RTDModuleEnabledType
            Dim R1 As Boolean = (Me.App.GetSettingValue(RemoteModule1) = 0.ToString())
            Dim R2 As Boolean = (Me.App.GetSettingValue(RemoteModule2) = 0.ToString())


            If R1 And R2 Then Return RTDModuleEnabledType.Disabled
            If Not (R1 Or R2) Then Return RTDModuleEnabledType.Enabled
            Return RTDModuleEnabledType.PartialEnabled
        End Function

        ''' <summary>
        ''' The test is an exact string comparison with "0", so any other text, including an empty
        ''' value, counts as enabled.
        ''' </summary>
        Public Function IsCurveBEnabled() As Boolean
            Return (Me.App.GetSettingValue(CurveBVoltage) <> 0.ToString())
        End Function

        Public Function IsCurveCEnabled() As Boolean
            Return (Me.App.GetSettingValue(CurveCVoltage) <> 0.ToString())
        End Function

        ''' <summary>
        ''' Every '#' is replaced with the current setting group number, so with group 2,
        ''' "_49TC.Overload.Group#" reads "_49TC.Overload.Group2". A value that cannot convert to
        ''' Double throws, and the data methods catch that.
        ''' </summary>
        Public Function GetVar(ByVal name As String) As Double
            name = name.Replace("#", Me.App.SettingGroup(True).ToString)
            Return CType(Me.App.GetSettingValue(name), Double)
        End Function
    End Class

    ''' <summary>
    ''' Values follow the Mode combo's item order, because SetEnabledStates casts the selected index
    ''' straight to this enum.
    ''' </summary>
    Protected Enum Modes
        Disable
        StandardCurve
        IECCurve
        UserCurve
    End Enum

    Private Enum PickupAttribute
        _5A
        _1A
    End Enum

    ''' <summary>
    ''' Values follow the RTD biasing combo's item order: index 0 disables RTD source, index 1
    ''' enables it.
    ''' </summary>
    Protected Enum RTDBiasModes
        Disable
        Enable
    End Enum
End Class
