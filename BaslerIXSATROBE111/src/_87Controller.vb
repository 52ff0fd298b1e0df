' Drives the settings screen for the 87 function: it enables and disables setting controls from
' the selected mode, from whether the minimum restrained pickup is zero, from the device style and
' from the active cCValue, and it draws a pickup characteristic chart beside the 87 group box.
' Combo changes, saves and validation each lead into _87ModeChanged and UpdateGraph.
' _87ModeChanged caches the mode and pickup state in _mode and _puMode, which UTripModeChanged,
' HarmonicModeChanged and IsGraphValid then read, so those fields must be refreshed before the
' dependent methods run. The chart is created lazily, and only when cCValue is 8 or more.
Option Explicit On
Option Strict On
Option Infer Off

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities

Imports ZedGraph

Public Class _87Controller
    Inherits AppController

    ''' <summary>
    ''' Both are casts of the same application object given to Initialize; one supplies the CT ratio
    ''' for primary conversions, the other the input CT mode.
    ''' </summary>
    Private _conversionApp As IConversionHelpers
    Private _ctApp As ICtApp

#Region "Constants"
    ''' <summary>
    ''' Name given to the chart user control when AddGraph creates it.
    ''' </summary>
    Public Const GraphName As String = "PhaseDiffGph"

    Public Const CT1Tap As String = "_87GroupCT1Tap"
    Public Const CT2Tap As String = "_87GroupCT2Tap"
    Public Const SecondRestrainedPickup As String = "_87Group_2ndRestrainedPickup"
    Public Const UTripPickupValue As String = "UTripGroupPickupValue"
    Public Const AlarmSlope As String = "AlarmGroupAlarmSlope"
    Public Const Slope1 As String = "_87GroupSlope1"
    Public Const Slope2 As String = "_87GroupSlope2"

    Private Const _87MODE As String = "_87GroupMode"
    Private Const FLUXPICKUP As String = "_87GroupFluxPickup"

    Private Const UTRIPMODE As String = "UTripGroupMode"
    Private Const UTRIPPICKUP As String = "UTripGroupPickupValue"

    Private Const HARMONICSHARED As String = "HarmonicGroupShared"
    Private Const HARMONIC2ND As String = "HarmonicGroup_2nd"
    Private Const HARMONIC5TH As String = "HarmonicGroup_5th"

    Private Const TRANSIENTGROUP As String = "TransientGroup"
    Private Const TRANSIENTDELAY As String = "TransientGroupDelay"
    Private Const TRANSIENTOPR As String = "TransientGroupOperate"
    Private Const ALARMFLUXPICKUP As String = "AlarmGroupAlarmFluxPickup"
    Private Const FLUXSOURCE As String = "_87GroupFluxSource"
    Private Const GROUP87 As String = "_87Group"
    Private Const GROUPALARM As String = "AlarmGroup"
    Private Const GROUPUTRIP As String = "UTripGroup"
    Private Const GROUPHARMONIC As String = "HarmonicGroup"
    Private Const MINRESTRAINEDPIKCUP As String = "_87GroupMinRestrainedPickup"
    Private Const _87TIMEDELAY As String = "_87GroupTimeDelay"

    Private Enum UTripModes
        Disabled
        Enabled
    End Enum

    Private Enum PickupAttribute
        _5A
        _1A
    End Enum

    ''' <summary>
    ''' Values line up with the item indices of the mode combo, because _87ModeChanged casts the
    ''' selected index straight to this enum; index 2 is the item removed for T styles.
    ''' </summary>
    Private Enum Modes
        Disabled
        PhaseDifferential
        FluxBalance
    End Enum

    ''' <summary>
    ''' Not chosen by the user: Disabled when the minimum restrained pickup value is zero, Enabled
    ''' otherwise.
    ''' </summary>
    Private Enum PickupModes
        Disabled
        Enabled
    End Enum

    ''' <summary>
    ''' Last applied mode and pickup state; _87ModeChanged compares against them to skip redundant
    ''' enable updates, and the UTrip, harmonic and graph checks read them.
    ''' </summary>
    Private _mode As Modes
    Private _puMode As PickupModes

#End Region

#Region " Constructor "

    Public Sub New()
    End Sub

#End Region

#Region " Privates "

    ''' <summary>
    ''' Enabled only in flux balance mode, and hidden entirely for T styles by the ControlsUpdated
    ''' handler.
    ''' </summary>
    Private ReadOnly FLUXBALANCECONTROLS() As String = New String() {FLUXPICKUP, ALARMFLUXPICKUP, FLUXSOURCE}

    ''' <summary>
    ''' Enabled only in phase differential mode with a non-zero minimum restrained pickup.
    ''' </summary>
    Private ReadOnly PHASEDIFFERENTIALCONTROLS() As String = New String() {Slope1,
                                                                  SecondRestrainedPickup,
                                                                  Slope2,
                                                                  "_87GroupSlopeMode",
                                                                  AlarmSlope}
    Private ReadOnly UTRIPCONTROLS() As String = New String() {UTRIPMODE, UTRIPPICKUP}
    Private ReadOnly HARMONICCONTROLS() As String = New String() {HARMONICSHARED, HARMONIC2ND, HARMONIC5TH}

#End Region

#Region " Overrides "

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication,
                                       ByVal viewNameSuffix As String,
                                       ByVal viewText As String)
        ' DirectCast throws if the application does not implement these types; the fields are set
        ' before base initialization so they are already available to anything it triggers.
        _conversionApp = DirectCast(app, IConversionHelpers)
        _ctApp = DirectCast(app, ICtApp)
        _app = DirectCast(app, Domain)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Saving the minimum restrained pickup can switch it between zero and non-zero, which changes
    ''' the pickup state, so the mode logic is rerun before the base handling.
    ''' </summary>
    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        Select Case DirectCast(sender, Control).Name
            Case MINRESTRAINEDPIKCUP
                _87ModeChanged()
        End Select
        MyBase.ControlSaved(sender, e)
    End Sub
    ''' <summary>
    ''' A mode change can enable or disable whole control sets, so the screen is relaid out; the
    ''' graph is redrawn after any combo change because the mode and UTrip mode both affect what it
    ''' shows.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        Select Case DirectCast(sender, Control).Name
            Case _87MODE
                _87ModeChanged()
                ResizeAndLayoutScreen()
            Case UTRIPMODE
                UTripModeChanged()
        End Select
        Me.UpdateGraph()

    End Sub

    ''' <summary>
    ''' Cached by FunctionDisabledCheck so that DisplayFunctionDisabledMessage reports the result of
    ''' the latest check.
    ''' </summary>
    Dim _fdInfo As Domain.FunctionDisabledInfo
    Private _app As Domain

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The empty string is the element argument; _87NController passes its element name in the
        ' same position.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._87, "", SettingsCollection.SettingCollectionTypeEnum.Active)
        Return _fdInfo.IsDisabled
    End Function


#End Region

#Region " Publishable "

    ''' <summary>
    ''' forceUpdate bypasses the cache so a fresh screen is always brought in line. Example: mode
    ''' PhaseDifferential with minimum restrained pickup 0 gives pickup Disabled, so the pickup box
    ''' stays enabled while the slopes, UTrip and harmonic controls are disabled; saving a non-zero
    ''' pickup then re-enables them.
    ''' </summary>
    Protected Sub _87ModeChanged(Optional forceUpdate As Boolean = False)
        Dim m As Modes = CType(Me.GetSelectedIndex(_87MODE), Modes)
        Dim p As PickupModes = If(CDbl(Me.GetNumericValue(MINRESTRAINEDPIKCUP)) = 0,
                                  PickupModes.Disabled,
                                  PickupModes.Enabled)

        If forceUpdate OrElse _mode <> m OrElse _puMode <> p Then
            _mode = m
            _puMode = p
            Me.SetEnabled(MINRESTRAINEDPIKCUP, m = Modes.PhaseDifferential)
            Me.SetEnabled(PHASEDIFFERENTIALCONTROLS, m = Modes.PhaseDifferential AndAlso p = PickupModes.Enabled)
            Me.SetEnabled(_87TIMEDELAY, (m <> Modes.Disabled))
            Me.SetEnabled(FLUXBALANCECONTROLS, m = Modes.FluxBalance)
            Me.SetEnabled(TRANSIENTDELAY, m = Modes.PhaseDifferential)
            Me.SetEnabled(TRANSIENTOPR, m = Modes.PhaseDifferential)
            ' These run after _mode and _puMode are updated because they read those fields rather
            ' than the controls.
            UTripModeChanged()
            HarmonicModeChanged()
        End If
    End Sub

#End Region

#Region " Event Handlers "

#Region " AppController "

    ''' <summary>
    ''' Registers the primary-unit conversions once the generated controls exist.
    ''' </summary>
    Private Sub _87Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    ''' <summary>
    ''' Creates the chart before the controls are refreshed so the ControlsUpdated handler can style
    ''' and draw it.
    ''' </summary>
    Private Sub _87Controller_OnBeginControlsUpdated() Handles Me.BeginUpdateAllControls
        If _gphUC Is Nothing Then
            Me.AddGraph()
        End If
    End Sub


    Private Sub _87Controller_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        If (Me.View IsNot Nothing) Then

            Me.SetGraphStyle()

            Try
                ' The eighth character of the active style number is the style type compared
                ' against "T" and "G" here and in ShowHideGroupBoxesBasedOnStyle.
                Dim styleType As String = CStr(Me.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)(7))

                Dim combo As IComboBox = DirectCast(Me.View.ControlTable(_87MODE), IComboBox)
                Dim selectedIndex As Integer = combo.SelectedIndex

                Dim removeTag As Boolean = False

                ' For T styles the flux balance item at index 2 is removed; if it was selected,
                ' the selection moves to index 0 (Disabled) so the combo does not end up with no
                ' valid selection.
                If styleType = "T" Then
                    'remove the item
                    If selectedIndex = 2 Then
                        removeTag = True
                    End If

                    If (selectedIndex = 2) Then
                        selectedIndex = 0
                    End If
                    combo.Items.RemoveAt(2)
                    combo.Tag = "0,1"

                    If removeTag Then
                        combo.SelectedIndex = selectedIndex
                    End If
                Else
                    ' Other styles clear the tag and restore the full item list, keeping the
                    ' current selection.
                    Me.View.ControlTable(_87MODE).Tag = Nothing
                    Me.ResetComboBoxItems(_87MODE, selectedIndex, True)
                End If

                'fluxbalance controls should know if they are visible and should remember
                For Each e As String In FLUXBALANCECONTROLS
                    ' Flux balance controls are hidden, not just disabled, for T styles, matching
                    ' the removed mode item.
                    Me.View.ControlTable(e).Visible = If(styleType = "T", False, True)
                Next

                ' Forced because the cached mode may already equal the combo value, yet the
                ' freshly updated controls still need their enable states applied.
                _87ModeChanged(forceUpdate:=True)
                UpdateGraph()
                ShowHideGroupBoxesBasedOnStyle()

            Catch ex As Exception
                Log.Error(ex)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Redraws after each validated entry so the chart follows edited slopes and pickups.
    ''' </summary>
    Protected Overrides Sub ControlValidated(sender As Object, e As EventArgs)
        MyBase.ControlValidated(sender, e)
        UpdateGraph()
    End Sub
#End Region

#End Region

#Region " Publics "
    ''' <summary>
    ''' For cCValue 8 or more, the harmonic and UTrip groups show only for generator or transformer
    ''' application styles, and the transient group only for style type "G"; below 8, all three
    ''' groups are hidden.
    ''' </summary>
    Private Sub ShowHideGroupBoxesBasedOnStyle()
        Dim ccValue As Integer
        Dim styleNum As String
        Dim styleType As String

        Try

            ccValue = Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).cCValue
            styleNum = Me.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)
            styleType = CStr(Me.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)(7))

            If ccValue >= 8 Then

                'groupboxes
                Me.View.ControlTable(GROUPHARMONIC).Visible =
                    (StyleParser.IsAnyStyleSelected(styleNum, New BE1_11Style() {BE1_11Style.Application_G_Generator,
                                                                       BE1_11Style.Application_T_Transformer}))

                Me.View.ControlTable(GROUPUTRIP).Visible =
                    (StyleParser.IsAnyStyleSelected(styleNum, New BE1_11Style() {BE1_11Style.Application_G_Generator,
                                                                   BE1_11Style.Application_T_Transformer}))

                If styleType = "G" Then
                    Me.View.ControlTable(TRANSIENTGROUP).Visible = True
                    Me.View.ControlTable(TRANSIENTGROUP).Enabled = True
                Else
                    Me.View.ControlTable(TRANSIENTGROUP).Visible = False
                End If
            Else
                'pre-BE1-11T 3.07
                Me.View.ControlTable(GROUPHARMONIC).Visible = False
                Me.View.ControlTable(GROUPUTRIP).Visible = False
                Me.View.ControlTable(TRANSIENTGROUP).Visible = False '(IXSATRO11-887)

            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#Region " Primary/Secondary Conversions "

    ''' <summary>
    ''' Flux pickup and alarm flux pickup get an alternate display unit computed by
    ''' PrimaryCurrentConversion, using the secondary and primary unit formats.
    ''' </summary>
    Private Sub InitPrimaryConversions()
        Me.AddSpecialAltDisplayUnit(New String() {FLUXPICKUP,
                                                  ALARMFLUXPICKUP},
                                    AddressOf PrimaryCurrentConversion,
                                    ProgramData.SecondaryUnitFormat,
                                    ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Single-phase-1 CT modes, standard or anti-aliasing, map to _1A; every other input CT mode
    ''' maps to _5A.
    ''' </summary>
    Private Function GetPickupAttributeMode() As PickupAttribute
        Select Case _ctApp.PhaseCTMode(ICtApp.Group.Input)
            Case ICtApp.CtMode.SinglePhase1AntiAliasing, ICtApp.CtMode.SinglePhase1Standard : Return PickupAttribute._1A
            Case Else : Return PickupAttribute._5A
        End Select
    End Function

#End Region

#Region " Pickup/Delay Shared Settings "

    ''' <summary>
    ''' Nothing changes below cCValue 8. The UTrip pickup is enabled only when the UTrip mode combo
    ''' index equals Enabled, and both UTrip controls are disabled outside phase differential with a
    ''' non-zero pickup.
    ''' </summary>
    Protected Overridable Sub UTripModeChanged()
        If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).cCValue >= 8 Then
            If (_mode = Modes.PhaseDifferential) AndAlso (_puMode = PickupModes.Enabled) Then
                Me.SetEnabled(UTRIPMODE, True)
                Me.SetEnabled(UTRIPPICKUP, (Me.GetSelectedIndex(UTRIPMODE) = CInt(UTripModes.Enabled)))
            Else
                Me.SetEnabled(UTRIPCONTROLS, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Harmonic controls follow the same mode and pickup condition as the phase differential
    ''' controls, again only for cCValue 8 or more.
    ''' </summary>
    Protected Overridable Sub HarmonicModeChanged()
        If Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).cCValue >= 8 Then
            Me.SetEnabled(HARMONICCONTROLS, (_mode = Modes.PhaseDifferential) AndAlso (_puMode = PickupModes.Enabled))
        End If
    End Sub

    Private Function PrimaryCurrentConversion(ByVal controlName As String,
                                                ByVal e As SpecialConversionEventArgs) As Double
        ' With the mode combo at index 0 (Disabled) the factor is 1.0; otherwise the protection
        ' group CT ratio is used.
        Dim factor As Double = If(Me.GetSelectedIndex(_87MODE) = 0, 1.0, _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.ProtectionGroupCT))
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value,
                                                                factor,
                                                                e.Undo)
    End Function

    ''' <summary>
    ''' Shows the alternate unit box exactly when the conversion above uses the CT ratio, that is,
    ''' when the mode is not Disabled.
    ''' </summary>
    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        If Me.GetSelectedIndex(_87MODE) <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

#End Region

#Region "Graph"

    ''' <summary>
    ''' Stays Nothing until AddGraph succeeds; AddGraph leaves it Nothing when cCValue is below 8.
    ''' </summary>
    Private _gphUC As PhaseDiffOpChartUC = Nothing
    ''' <summary>
    ''' Controls whether the unrestrained curve is drawn; loaded from and saved to the
    ''' "ShowUnrestrainedGraph" setting as "1" or "0".
    ''' </summary>
    Private _showUnrestrainedGraph As Boolean

    ''' <summary>
    ''' Points at the chart inside the user control so its context menu event can be handled here.
    ''' </summary>
    Private WithEvents uiGraph As ZedGraphControl

    ''' <summary>
    ''' Replaces all curves each call; each of the three curves is added only when the calculator
    ''' produced points for it, and only the alarm curve has a legend label.
    ''' </summary>
    Private Sub DrawGraph(ByVal zgph As ZedGraphControl,
                          ByVal pd As PhaseDiffLineCalulator,
                          Optional ByVal includeFill As Boolean = False)

        With zgph

            .GraphPane.CurveList.Clear()

            'add grading line
            If (pd.AlarmPts.Count > 0) Then
                Dim pdAlarmLine As LineItem = .GraphPane.AddCurve(MLString.ml_string(149, "Alarm"), pd.AlarmPts, Color.Orange)
                pdAlarmLine.Symbol.Type = ZedGraph.SymbolType.Default
                pdAlarmLine.Line.Width = 3.0F
            End If

            If (pd.RestraintedTripPts.Count > 0) Then
                Dim pdRestrainedLine As LineItem = .GraphPane.AddCurve("", pd.RestraintedTripPts, Color.DodgerBlue)
                pdRestrainedLine.Symbol.Type = ZedGraph.SymbolType.Default
                pdRestrainedLine.Line.Width = 3.0F
            End If

            ' The unrestrained curve also requires the user toggle and the UTrip mode combo at its
            ' Enabled index.
            If _showUnrestrainedGraph AndAlso pd.UnrestraintedPUPts.Count > 0 AndAlso Me.GetSelectedIndex(UTRIPMODE) = UTripModes.Enabled Then
                Dim pdRestrainedLine As LineItem = .GraphPane.AddCurve("", pd.UnrestraintedPUPts, Color.Lime)
                pdRestrainedLine.Symbol.Type = ZedGraph.SymbolType.Default
                pdRestrainedLine.Line.Width = 3.0F
            End If

            ' Recomputes the axis ranges from the new curves before the control repaints.
            .GraphPane.AxisChange()
            .Invalidate()
        End With
    End Sub

    ''' <summary>
    ''' Used as the styling callback in EnableGraph; adds a black chart border on top of the
    ''' standard format.
    ''' </summary>
    Private Function StyleGraph(ByVal gph As GraphPane) As GraphPane

        gph = ZGraphStyles.FormatStandard2(gph)

        With gph
            .Chart.Border.IsVisible = True
            .Chart.Border.Color = Color.Black
        End With

        Return gph

    End Function

    ''' <summary>
    ''' Creates the chart user control, reads the motor style and the saved unrestrained flag, sets
    ''' localized titles and places the control at the top of the 87 group box and to its right,
    ''' with the standard horizontal spacing.
    ''' </summary>
    Private Sub AddGraph()

        Try

            Dim ccValue As Integer

            ccValue = Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).cCValue

            If ccValue < 8 Then Exit Sub

            _gphUC = New PhaseDiffOpChartUC
            _gphUC.Name = GraphName

            Dim isMotor As Boolean = StyleParser.IsStyleSelected(Me.App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active), BE1_11Style.Application_M_Motor)
            Me._showUnrestrainedGraph = (App.GetSettingValue("ShowUnrestrainedGraph") = "1")

            _gphUC.Initialize(isMotor,
                              _showUnrestrainedGraph,
                              New PhaseDiffOpChartUC.UpdateGraphDelegate(AddressOf UpdateGraph))

            uiGraph = _gphUC.uiGph
            uiGraph.IsShowContextMenu = True

            _gphUC.uiGph.GraphPane.Title.Text = MLString.ml_string(4240, "87 Pickup Characteristic")
            _gphUC.uiGph.GraphPane.XAxis.Title.Text = MLString.ml_string(4241, "Restraint Current (In Multiples of Tap)")
            _gphUC.uiGph.GraphPane.YAxis.Title.Text = MLString.ml_string(4242, "Operating Current (In Multiples of Tap)")

            With _gphUC
                Me.View.Controls.Add(_gphUC)
                Dim gb As System.Windows.Forms.GroupBox = DirectCast(Me.View.ControlTable(GROUP87), System.Windows.Forms.GroupBox)
                .Top = gb.Top
                .Left = gb.Right + BaslerControlSpacing.GetHorizontalSpacing(View.ControlTable(GROUP87))
                .Width = 550
                .Height = 500
            End With

        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Persists the user's unrestrained choice so AddGraph reads it back the next time the chart is
    ''' created, then redraws.
    ''' </summary>
    Private Sub UpdateGraph(ByVal showUnrestrainedGraph As Boolean)
        Me._showUnrestrainedGraph = showUnrestrainedGraph

        App.SaveSetting("ShowUnrestrainedGraph", If(showUnrestrainedGraph, "1", "0"))
        UpdateGraph()
    End Sub

    ''' <summary>
    ''' Does nothing below cCValue 8. When the mode is not phase differential or the pickup is zero,
    ''' the chart is grayed out and emptied instead of drawn.
    ''' </summary>
    Private Sub UpdateGraph()

        Dim ccValue As Integer

        ccValue = Me.App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Active).cCValue

        If ccValue < 8 Then Exit Sub

        Try

            If _gphUC Is Nothing Then Me.AddGraph()

            If Not IsGraphValid() Then
                EnableGraph(False)
                Me.ClearGraph()
                Exit Sub
            End If

            'Enable the graph
            Me.EnableGraph(True)

            'Get the line data
            Dim pdGph As New PhaseDiffLineCalulator

            ' Values come from the in-memory settings, so unsaved edits on screen are what the
            ' chart reflects.
            With pdGph
                .MinRestraintPU_Iop = CDbl(GetNumericValue(MINRESTRAINEDPIKCUP))
                .SecondSlopePU_Ir = CDbl(GetNumericValue(SecondRestrainedPickup))
                .Unrestrainted_Iop = CDbl(GetNumericValue(UTripPickupValue))

                'Slope 1 is always a requirement
                .RestraintSlope1 = CDbl(GetNumericValue(Slope1))
                .RestraintSlope2 = CDbl(GetNumericValue(Slope2))

                'Alarm Slope
                .AlarmSlope = CDbl(GetNumericValue(AlarmSlope))

                .ShowUnrestrainedGraph = Me._showUnrestrainedGraph
            End With

            With pdGph
                uiGraph.GraphPane.CurveList.Clear()
                ZGphUtils.Refresh(uiGraph)
                .GenerateLines()

                ' Draws only if the calculator accepts the inputs; otherwise the curve list stays
                ' empty from the clear above.
                If pdGph.IsValid Then

                    ' Auto scale is on while DrawGraph runs its axis change; afterwards both
                    ' minimums are pinned at 0, auto scale is switched off, and the maximums are
                    ' taken from the calculator so the axes keep those fixed bounds.
                    SetXYAutoScale(uiGraph.GraphPane, True) 'resets the scales to graph

                    DrawGraph(uiGraph, pdGph)

                    uiGraph.GraphPane.XAxis.Scale.Min = 0
                    uiGraph.GraphPane.YAxis.Scale.Min = 0

                    SetXYAutoScale(uiGraph.GraphPane, False) 'sets the scales to user defined

                    With uiGraph.GraphPane
                        .XAxis.Scale.Max = pdGph.MaxX
                        .YAxis.Scale.Max = pdGph.MaxY
                    End With

                End If

            End With

        Catch ex As Exception
            Log.Error(ex)
        End Try

        ' Runs even after a logged exception so the control repaints in whatever state it reached.
        ZGphUtils.Refresh(uiGraph)

    End Sub

    Private Shared Sub SetXYAutoScale(ByVal gphPane As GraphPane, ByVal autoOn As Boolean)
        With gphPane
            .XAxis.Scale.MinAuto = autoOn
            .XAxis.Scale.MaxAuto = autoOn
            .YAxis.Scale.MinAuto = autoOn
            .YAxis.Scale.MaxAuto = autoOn
        End With
    End Sub

    ''' <summary>
    ''' Enabled charts get a white-to-light-steel-blue 45-degree fill, disabled ones a white-to-gray
    ''' fill; the user control is enabled or disabled to match.
    ''' </summary>
    Private Sub EnableGraph(ByVal enable As Boolean)

        ZGphUtils.FormatGraph(uiGraph,
                              If(enable,
                                 New Fill(Color.White, Color.LightSteelBlue, 45.0F),
                                 New Fill(Color.White, Color.Gray, 45.0F)),
                                 AddressOf StyleGraph,
                                 True)

        uiGraph.IsShowContextMenu = True
        _gphUC.Enabled = enable

    End Sub

    ''' <summary>
    ''' Creates the chart first if needed so there is a graph control to clear.
    ''' </summary>
    Private Sub ClearGraph()

        If _gphUC Is Nothing Then Me.AddGraph()

        If uiGraph.GraphPane IsNot Nothing Then uiGraph.GraphPane.CurveList.Clear()

        ZGphUtils.Refresh(uiGraph)

    End Sub

    ''' <summary>
    ''' Returns the stored setting text; on a lookup exception it logs the name and the error and
    ''' returns an empty string.
    ''' </summary>
    Private Function GetNumericValue(ByVal name As String) As String

        Try
            Return MyBase.GetSettingValueFromMemory(name)
        Catch ex As Exception
            MyBase.Log.ErrorFormat("_87Controller Error: value : {0} not found", name)
            MyBase.Log.Error(ex)
        End Try

        Return String.Empty

    End Function

    ''' <summary>
    ''' Same condition that enables the phase differential and harmonic controls.
    ''' </summary>
    Private Function IsGraphValid() As Boolean
        Return (_mode = Modes.PhaseDifferential) AndAlso (_puMode = PickupModes.Enabled)
    End Function

    ''' <summary>
    ''' Limits the chart context menu to print, copy and save.
    ''' </summary>
    Private Sub uiGph_ContextMenuBuilder(control As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As System.Drawing.Point, objState As ZedGraphControl.ContextMenuObjectState) Handles uiGraph.ContextMenuBuilder

        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)

    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Passes the motor style flag to the chart control; skipped when no chart exists.
    ''' </summary>
    Private Sub SetGraphStyle()
        If _gphUC IsNot Nothing Then
            Dim styleNum As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active)
            _gphUC.SetAppStyle(
               StyleParser.IsStyleSelected(styleNum, BE1_11Style.Application_M_Motor))
        End If
    End Sub
End Class
