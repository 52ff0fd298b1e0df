' Two screen controllers extend a shared application controller: one for a 67N element screen and
' one for an 81 element screen. The 67N controller reads its element number from the view caption.
' It hides or shows a settings group and graph depending on the active data and style, and enables
' the zero-sequence mode controls only while ui67N_V is checked. It redraws two filled forward and
' reverse regions on a ZedGraph pane whenever a setting is validated. The 81 controller converts
' InhibitVoltage using the VT ratio picked by the Source setting. It also trims the Mode combo box
' per application option and view suffix, keeping a Tag that maps combo positions back to mode
' values.
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.Utilities
Imports ZedGraph
Imports System.Math
Imports Basler.IXSATRO.LogicLibrary2

Public Class _67NController
    Inherits AppController

#Region "Constants"

    ''' <summary>
    ''' Control names shared by the alt-unit registration, the bulk enable/disable array and the
    ''' graph reads in UpdateGraph, so renaming a control means changing only these constants.
    ''' </summary>
    Private Const MINFWDLOADNAME As String = "uiMinFwdLoadZ"
    Private Const MINREVLOADNAME As String = "uiMinRevLoadZ"
    Private Const POSFWDANGLENAME As String = "uiPosFwdAngle"
    Private Const NEGFWDANGLENAME As String = "uiNegFwdAngle"
    Private Const POSREVANGLENAME As String = "uiPosRevAngle"
    Private Const NEGREVANGLENAME As String = "uiNegRevAngle"
    Private Const CTSELECTIONGROUP As String = "uiCTSelectionGroup"
    Private Const POLARIZATIONGROUP As String = "uiPolarizationGroup"

#End Region

#Region "Fields"

    Private _view As _67NView
    Private _conversionApp As IConversionHelpers
    Private _67NRules As _67NRules
    ''' <summary>
    ''' Stays empty unless the view caption holds text in parentheses. Several checks below compare
    ''' it with "67-2".
    ''' </summary>
    Private _elementNumber As String = String.Empty
    ''' <summary>
    ''' Set in Check51LESettingsStatus on every ControlsUpdated. It gates whether the graph and
    ''' enable state are refreshed there.
    ''' </summary>
    Private _51LEEnabled As Boolean

    ''' <summary>
    ''' The six inputs that SetEnabled turns on or off together, depending on whether uiMode is at
    ''' index 1.
    ''' </summary>
    Private _51LEControls() As String = _
        New String() {MINFWDLOADNAME, MINREVLOADNAME, POSFWDANGLENAME, NEGFWDANGLENAME, POSREVANGLENAME, NEGREVANGLENAME}

#End Region

#Region "Methods"

    ''' <summary>
    ''' Splits the caption on both '(' and ')'. For example, "Directional (67-2)" gives "Directional
    ''' ", "67-2" and "", so _elementNumber becomes "67-2", and the polarization title uses "67N-2".
    ''' Every field and the graph are set before the base call, because the event handlers below
    ''' rely on _view, _conversionApp and _67NRules.
    ''' </summary>
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)

        Dim suffixParts As String() = viewText.Split("()".ToCharArray)
        If suffixParts.Length > 1 Then
            _elementNumber = suffixParts(1)
        End If

        _view = CType(Me.View, _67NView)
        CType(_view.uiTitle, System.Windows.Forms.Label).Text = viewText

        CType(_view.uiCTSelectionGroup, BaslerGroupBoxBase).Text = _
            String.Format(MLString.ml_string(12813, "{0} CT Selection"), _elementNumber)

        Dim styleElementNumber As String = _elementNumber.Replace("67", "67N")
        CType(_view.uiPolarizationGroup, BaslerGroupBoxBase).Text = _
            String.Format(MLString.ml_string(12814, "{0} Polarization Method(s)"), styleElementNumber)

        _conversionApp = app
        _67NRules = New _67NRules(app)

        InitializeGraph()
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' Uses the base message only when CCValue is below 12 and this is element 67-2. Every other
    ''' disabled case shows the style-number message.
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()

        If App.ActiveCCData.CCValue < 12 AndAlso _elementNumber = "67-2" Then
            MyBase.DisplayFunctionDisabledMessage()
            Return
        End If

        ' Display function disabled warning.
        Dim msg As String = MLString.ml_string(4185, "This function is currently disabled by the current style number.")

        View.ShowFunctionDisabledMessage(msg, App.ProgramData.DeviceName, True)

    End Sub

    ''' <summary>
    ''' Used so a message can be displayed before a change is made to the device via the changes table
    ''' </summary>
    ''' <param name="sender">The control that triggered the event.</param>
    ''' <param name="e">The cancel argument used to stop changes from being made.</param>
    ''' <remarks></remarks>
    Public Overrides Sub BeforeControlClick(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' The base handler runs first. If none of the three polarization boxes then reads as
        ' checked, the clicked box is forced back to checked, OldState is set to match and the
        ' change is cancelled. The sender must be a checkbox of this type, or the cast throws.
        MyBase.BeforeControlClick(sender, e)

        If Not (GetChecked("ui67N_Q") OrElse GetChecked("ui67N_V") OrElse GetChecked("ui67N_IG")) Then
            Dim myChecklistbox = DirectCast(sender, BaslerCheckBox)
            DirectCast(myChecklistbox, CheckBox).Checked = True
            myChecklistbox.OldState = True
            e.Cancel = True
            Dim message = MLString.ml_string(4233, "At least one 67N Polarization method must be selected.")
            Dim caption = MLString.ml_string(4234, "67N Selection Message")
            MessageBox.Show(message, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If
    End Sub

    Protected Overrides Sub ControlSaved(sender As Object, e As EventArgs)
        MyBase.ControlSaved(sender, e)
    End Sub

    ''' <summary>
    ''' Only a uiMode change matters here. It re-evaluates which inputs and graph colours are active
    ''' and re-lays out the screen.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)

        Dim ctrl As Control = CType(sender, Control)
        Select Case ctrl.Name

            Case "uiMode"
                Check51LEEnabledState()
                ResizeAndLayoutScreen()

        End Select
    End Sub

    ''' <summary>
    ''' Redraws the graph after any validated control, even one unrelated to the graph.
    ''' </summary>
    Protected Overrides Sub ControlValidated(sender As Object, e As EventArgs)
        MyBase.ControlValidated(sender, e)

        UpdateGraph()
    End Sub

    ''' <summary>
    ''' Checked in order. A style-disabled function wins and returns True. Otherwise, units with
    ''' multiple CT sets are never disabled, and the rest are disabled only for element 67-2. For
    ''' example, "67-1" on a single-CT unit returns False.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Function_50NTP, _elementNumber, SettingCollectionTypeEnum.Active) Then
            Return True
        End If

        If BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber()) Then
            Return False
        End If
        Return _elementNumber = "67-2"

    End Function

    Public Overrides Function GetPrintColumnCount() As Integer
        Return 2
    End Function

    ''' <summary>
    ''' Any mode index other than 0 shows the alternate-unit box. Only index 1 enables the graph
    ''' inputs (see Check51LEEnabledState).
    ''' </summary>
    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        If GetSelectedIndex("uiMode") <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    ''' <summary>
    ''' Runs once the generated controls exist. It wires ui67N_V to the zero-sequence enable logic
    ''' and registers the ohm conversions for the two magnitude inputs.
    ''' </summary>
    Private Sub _67NController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("ui67N_V", AddressOf ZeroSequenceOptionChanged)
        InitPrimaryConversions()
    End Sub

    ''' <summary>
    ''' The zero-sequence group and the settings visibility are refreshed on every update. The
    ''' enable state and graph are refreshed only when the settings group is visible.
    ''' </summary>
    Private Sub _67NController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        ZeroSequenceOptionChanged()
        Check51LESettingsStatus()
        If _51LEEnabled Then
            Check51LEEnabledState()
            UpdateGraph()
        End If
    End Sub

    Private Sub Check51LEEnabledState()

        ' Only index 1 enables the six inputs and the blue fill. Index 0 or any higher index greys
        ' them out.
        Dim enabled As Boolean = GetSelectedIndex("uiMode") = 1

        SetEnabled(_51LEControls, enabled)
        EnableGraph(enabled)

    End Sub

    ''' <summary>
    ''' Starts as True and is cleared if CCValue is below 10 or neither application style option is
    ''' selected. The settings group, graph and legend share that one visibility flag.
    ''' </summary>
    Private Sub Check51LESettingsStatus()
        _51LEEnabled = True
        If App.ActiveCCData.CCValue < 10 Then
            _51LEEnabled = False
        ElseIf Not StyleParser.IsAnyStyleSelected(App.StyleNumber, BE1_11Style.Application_F_Feeder, BE1_11Style.Application_I_Interie) Then
            _51LEEnabled = False
        End If

        CType(_view.ui51LESettingGroup, Control).Visible = _51LEEnabled
        CType(_view.ui51LEGraph, Control).Visible = _51LEEnabled
        _view.uiLegendGroup.Visible = _51LEEnabled
    End Sub

    ''' <summary>
    ''' Passes Nothing as the style callback, so only the background fill changes. Blue means
    ''' enabled and gray means disabled, with a 45-degree gradient in both cases.
    ''' </summary>
    Private Sub EnableGraph(enable As Boolean)

        Dim graphFill As Fill
        If enable Then
            graphFill = New Fill(Color.White, Color.LightSteelBlue, 45.0!)
        Else
            graphFill = New Fill(Color.White, Color.Gray, 45.0!)
        End If
        ZGphUtils.FormatGraph(_view.ui51LEGraph, graphFill, Nothing, True)

    End Sub

    ''' <summary>
    ''' Registers StyleGraph so the title, axis labels and standard formatting are applied to the
    ''' pane.
    ''' </summary>
    Private Sub InitializeGraph()

        Dim graphFill As Fill = New Fill(Color.White, Color.LightSteelBlue, 45.0!)
        ZGphUtils.FormatGraph(_view.ui51LEGraph, graphFill, AddressOf StyleGraph, True)
        _view.ui51LEGraph.IsShowContextMenu = True

    End Sub

    Private Sub InitPrimaryConversions()
        ' Both load magnitude inputs share one conversion callback that maps between the secondary
        ' and primary unit formats.
        AddSpecialAltDisplayUnit(New String() {MINFWDLOADNAME, MINREVLOADNAME}, AddressOf PrimaryOhmsConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Uses the bus CT ratio when bus CT is selected, otherwise the line CT ratio, and always the
    ''' line VT ratio. The direction comes from e.Undo. ConvertOhmsValue repeats this ratio choice,
    ''' so the two must stay in step.
    ''' </summary>
    Private Function PrimaryOhmsConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim ctRatio As Double = 1.0

        If _conversionApp.GetBusCTSelection() = IConversionHelpers.BusCTCircuit.BusCT Then
            ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Bus)
        Else
            ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Line)
        End If

        Dim vtRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Line)

        Return SettingDisplayFunctions.PrimaryOhmsConversion(e.Value, ctRatio, vtRatio, e.Undo)
    End Function

    Private Function StyleGraph(graphPane As GraphPane) As GraphPane
        Dim result As GraphPane = graphPane

        result.Title.Text = MLString.ml_string(89, "Load Encroachment")

        result.XAxis.Title.Text = MLString.ml_string(4196, "R")
        result.YAxis.Title.Text = MLString.ml_string(10991, "X")

        result.YAxis.Title.FontSpec.Angle = 90.0!
        Return ZGraphStyles.FormatStandard1(result)
    End Function

    ''' <summary>
    ''' Adds points on a circle of the given radius every 0.005 rad, from startAngle upward. When
    ''' startAngle exceeds endAngle the loop body never runs and no points are added.
    ''' </summary>
    Private Sub AddCurvePoints(points As PointPairList, radius As Double, startAngle As Double, endAngle As Double)
        For angle As Double = startAngle To endAngle Step 0.005
            If angle > endAngle Then
                points.Add(radius * Cos(endAngle), radius * Sin(endAngle))
            Else
                points.Add(radius * Cos(angle), radius * Sin(angle))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Leaves the value as is when uiMode is at index 0. Otherwise it applies the same CT/VT ratios
    ''' as PrimaryOhmsConversion, passing True as the undo argument.
    ''' </summary>
    Private Function ConvertOhmsValue(value As Double) As Double

        If GetSelectedIndex("uiMode") <> 0 Then ' Primary
            Dim ctRatio As Double = 1.0

            If _conversionApp.GetBusCTSelection() = IConversionHelpers.BusCTCircuit.BusCT Then
                ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Bus)
            Else
                ctRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Line)
            End If

            Dim vtRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Line)

            value = SettingDisplayFunctions.PrimaryOhmsConversion(value, ctRatio, vtRatio, True)
        End If

        Return value
    End Function

    Private Sub UpdateGraph()
        ' Values are read from memory rather than the device, so the graph follows unsaved edits.
        ' Angles are entered in degrees and converted to radians for Cos/Sin.
        Dim fwdMag As Double = ConvertOhmsValue(CDbl(GetSettingValueFromMemory(MINFWDLOADNAME)))
        Dim revMag As Double = ConvertOhmsValue(CDbl(GetSettingValueFromMemory(MINREVLOADNAME)))

        Dim fwdAngleHi As Double = MathUtils.DegreesToRadians(CDbl(GetSettingValueFromMemory(POSFWDANGLENAME)))
        Dim fwdAngleLo As Double = MathUtils.DegreesToRadians(CDbl(GetSettingValueFromMemory(NEGFWDANGLENAME)))
        Dim revAngleHi As Double = MathUtils.DegreesToRadians(CDbl(GetSettingValueFromMemory(POSREVANGLENAME)))
        Dim revAngleLo As Double = MathUtils.DegreesToRadians(CDbl(GetSettingValueFromMemory(NEGREVANGLENAME)))

        Dim enableFill As Boolean = GetSelectedIndex("uiMode") = 1

        With _view.ui51LEGraph
            .GraphPane.CurveList.Clear()

            Dim maxOhms As Double = Max(fwdMag, revMag)
            Dim maxX As Double
            Dim maxY As Double
            Dim minX As Double
            Dim minY As Double

            ' A near-zero largest magnitude gives a fixed ±10 window. Otherwise the window is ±1.5
            ' times the larger magnitude. For example, forward 20 and reverse 8 give axes from -30
            ' to 30.
            If maxOhms < 0.001 Then
                maxOhms = 10.0#
                minX = -10.0#
                maxX = 10.0#
                minY = -10.0#
                maxY = 10.0#
            Else
                maxX = maxOhms * 1.5
                maxY = maxX
                minX = -maxX
                minY = -maxX
            End If

            ' The forward region runs out along the high angle, back along its arc from high to
            ' low (hence the Reverse), then out along the low angle. Outer points sit 1.5 times
            ' past the axis limit so the edges leave the visible plot.
            If fwdMag > 0.001 Then
                Dim fwdPoints As New PointPairList()
                ' With maxX 30 and a 60° angle, xPoint is 45 × 0.5 = 22.5, which is under 31, so a
                ' point at x = 31 is added first to push the fill past the right edge. At 30°
                ' xPoint is about 39, and no extra point is needed.
                Dim xPoint As Double = maxX * 1.5 * Cos(fwdAngleHi)
                ' Make sure Positive data series will be drawn outside of negative data series (but does not need to be to the max x range)
                If xPoint < maxX + 1.0 Then
                    fwdPoints.Add(maxX + 1.0, maxY * 1.5 * Sin(fwdAngleHi))
                End If
                fwdPoints.Add(xPoint, maxY * 1.5 * Sin(fwdAngleHi))
                Dim arcPoint As New PointPairList()
                AddCurvePoints(arcPoint, fwdMag, fwdAngleLo, fwdAngleHi)
                arcPoint.Reverse()
                fwdPoints.AddRange(arcPoint)

                xPoint = maxX * 1.5 * Cos(fwdAngleLo)
                fwdPoints.Add(xPoint, maxY * 1.5 * Sin(fwdAngleLo))
                ' Make sure Positive data series will be drawn outside of negative data series (but does not need to be to the max x range)
                If xPoint < maxX + 1.0 Then
                    fwdPoints.Add(maxX + 1.0, maxY * 1.5 * Sin(fwdAngleLo))
                End If


                ' Blue fill only when uiMode is at index 1, gray otherwise. A magnitude of 0.001
                ' or less draws no curve at all.
                With .GraphPane.AddCurve(MLString.ml_string(4235, "Forward Line"), fwdPoints, Color.Black, SymbolType.Default)
                    .Line.Fill = If(enableFill, New Fill(Color.White, Color.LightSteelBlue, 45.0!), New Fill(Color.White, Color.Gray, 45.0!))
                End With
            End If
            ' Mirrors the forward region on the left using minX - 1. The arc is added in the order
            ' AddCurvePoints produces it, from revAngleHi to revAngleLo.
            If revMag > 0.001 Then
                Dim revPoints As New PointPairList()
                Dim xPoint As Double = maxX * 1.5 * Cos(revAngleHi)
                ' Make sure negative data series will be drawn outside of positive data series (but does not need to be to the max x range)
                If xPoint > minX - 1.0 Then
                    revPoints.Add(minX - 1.0, maxY * 1.5 * Sin(revAngleHi))
                End If
                revPoints.Add(xPoint, maxY * 1.5 * Sin(revAngleHi))
                Dim arcPoint As New PointPairList()
                AddCurvePoints(arcPoint, revMag, revAngleHi, revAngleLo)
                revPoints.AddRange(arcPoint)

                xPoint = maxX * 1.5 * Cos(revAngleLo)
                revPoints.Add(xPoint, maxY * 1.5 * Sin(revAngleLo))
                ' Make sure negative data series will be drawn outside of positive data series (but does not need to be to the max x range)
                If xPoint > minX - 1.0 Then
                    revPoints.Add(minX - 1.0, maxY * 1.5 * Sin(revAngleLo))
                End If


                ' The gradient colours are swapped relative to the forward curve so the two
                ' regions look different.
                With .GraphPane.AddCurve(MLString.ml_string(4236, "Reverse Line"), revPoints, Color.Black, SymbolType.Default)
                    .Line.Fill = If(enableFill, New Fill(Color.LightSteelBlue, Color.White, 45.0!), New Fill(Color.Gray, Color.White, 45.0!))
                End With
            End If

            'format graph so it isnt auto scaling
            ZGphUtils.SetAutoXMinMax(_view.ui51LEGraph, False)
            ' Autoscaling is turned off and the limits are fixed to the computed window, so the
            ' extended outer points are clipped rather than widening the axes.
            ZGphUtils.SetAutoYMinMax(_view.ui51LEGraph, False)
            ZGphUtils.SetXMinMax(_view.ui51LEGraph, minX, maxX)
            ZGphUtils.SetYMinMax(_view.ui51LEGraph, minY, maxY)
            ZGphUtils.Refresh(_view.ui51LEGraph)
        End With

    End Sub

    ''' <summary>
    ''' The children of the zero-sequence group are enabled only while ui67N_V is checked. The rules
    ''' object updates the view only in that case.
    ''' </summary>
    Private Sub ZeroSequenceOptionChanged()
        Dim zeroSequenceGroup As GroupBox = CType(View.ControlTable("ui67N_ZeroSequenceModes"), GroupBox)
        Dim enable As Boolean
        If GetChecked("ui67N_V") Then
            enable = True
        Else
            enable = False
        End If

        For Each grpChild As Control In zeroSequenceGroup.Controls
            grpChild.Enabled = enable
        Next grpChild

        If enable Then
            _67NRules.Update67NView(_view)
        End If
    End Sub

#End Region

End Class

Public Class _81Controller
    Inherits Basler.IXSATRO.ScreenLibrary._81Controller


#Region "Fields"

    ''' <summary>
    ''' Holds the application cast to the conversion interface so the voltage conversion can read VT
    ''' ratios.
    ''' </summary>
    Private _conversionApp As IConversionHelpers

#End Region

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)

        ' Assigned before the base call so the conversion callback has its ratio source ready.
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    ''' <summary>
    ''' After the base mode handling, the Source control may be disabled again for the M option.
    ''' </summary>
    Protected Overrides Sub ModeChanged()

        MyBase.ModeChanged()

        UpdateSourceSetting()

    End Sub

    ''' <summary>
    ''' Reads the raw combo index, not the Tag-mapped mode value, so any position other than the
    ''' first shows the alternate-unit box.
    ''' </summary>
    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        If GetSelectedIndex("Mode") <> 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    Private Sub _81Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    ''' <summary>
    ''' Source is handled before the Mode list is rebuilt on every update.
    ''' </summary>
    Private Sub _81Controller_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        UpdateSourceSetting()
        SetModeComboBox()

    End Sub

#Region "Primary Secondary Conversion"

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit("InhibitVoltage", AddressOf PrimaryVoltageConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Source index 1 selects the bus VT ratio, and any other index selects the line VT ratio. The
    ''' conversion direction comes from e.Undo.
    ''' </summary>
    Private Function PrimaryVoltageConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim ratio As Double
        If GetSelectedIndex("Source") = 1 Then
            ratio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Bus)
        Else
            ratio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Line)
        End If


        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, ratio, e.Undo)
    End Function
#End Region

#Region "Misc Functions"

    ''' <summary>
    ''' This only disables Source, for option M with CCValue below 13. Nothing here enables it
    ''' again.
    ''' </summary>
    Private Sub UpdateSourceSetting()

        If App.ApplicationOption = "M" Then
            If App.ActiveCCData.CCValue < 13 Then
                SetEnabled("Source", False) 'Default Value
            End If
        End If

    End Sub

#End Region

#Region "Style Options Mode"

    ''' <summary>
    ''' Every path resets the combo through DefaultModeComboBox first, so trimming always starts
    ''' from the full list with no Tag. When the style check fails, or for an option not listed, the
    ''' full list is kept.
    ''' </summary>
    Private Sub SetModeComboBox()
        If Not BE1_11StyleChartRules.Is61850Enabled(App.StyleNumber) Then
            DefaultModeComboBox()
            Return
        End If
        Select Case App.ApplicationOption
            Case "F", "I", "G", "T"
                DefaultModeComboBox()
                SetupFIGTComboBox()
                Return

            Case "M"
                DefaultModeComboBox()
                SetupMComboBox()
                Return

        End Select

        DefaultModeComboBox()

    End Sub
    ''' <summary>
    ''' Clearing Tag makes GetModeIndex fall back to the base mapping until a trimming method sets a
    ''' new one.
    ''' </summary>
    Private Sub DefaultModeComboBox()
        ResetComboBoxItems("Mode", GetModeIndex(), True)
        View.ControlTable("Mode").Tag = Nothing
    End Sub

    ''' <summary>
    ''' Suffixes 1–4 keep the under-frequency modes, 5–6 the over-frequency modes and 7–8 the
    ''' rate-of-change modes. Any other suffix keeps the full list.
    ''' </summary>
    Private Sub SetupFIGTComboBox()
        Select Case _viewSuffix
            Case "1", "2", "3", "4"
                ModeUnder()

            Case "5", "6"
                ModeOver()

            Case "7", "8"
                ModeROC()

        End Select
    End Sub
    ''' <summary>
    ''' Option M only trims views 1–4. Other suffixes keep the full list.
    ''' </summary>
    Private Sub SetupMComboBox()
        Select Case _viewSuffix
            Case "1", "2"
                ModeUnder()

            Case "3", "4"
                ModeOver()

        End Select
    End Sub

    ''' <summary>
    ''' The current mode is read while Tag is still Nothing, so it comes from the base mapping.
    ''' Items are removed in descending index order so each removal does not shift the ones still to
    ''' come. From six items this leaves the original positions 0 and 2, which Tag "0,2" records.
    ''' </summary>
    Private Sub ModeUnder()
        Dim _81currentValue As _81Controller._81Mode = GetModeIndex()
        Dim modeCombo = CType(View.ControlTable("Mode"), IComboBox)
        modeCombo.Items.RemoveAt(5)
        modeCombo.Items.RemoveAt(4)
        modeCombo.Items.RemoveAt(3)
        modeCombo.Items.RemoveAt(1)
        modeCombo.Tag = "0,2"
        If _81currentValue = _81Controller._81Mode.Under_Frequency1 Then
            modeCombo.SelectedIndex = 1
        Else
            modeCombo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as ModeUnder. Removing indices 5, 4, 3 and 2 leaves the original positions 0
    ''' and 1, recorded as Tag "0,1".
    ''' </summary>
    Private Sub ModeOver()
        Dim _81currentValue As _81Controller._81Mode = GetModeIndex()
        Dim modeCombo = CType(View.ControlTable("Mode"), IComboBox)
        modeCombo.Items.RemoveAt(5)
        modeCombo.Items.RemoveAt(4)
        modeCombo.Items.RemoveAt(3)
        modeCombo.Items.RemoveAt(2)
        modeCombo.Tag = "0,1"
        If _81currentValue = _81Controller._81Mode.Over_Frequency1 Then
            modeCombo.SelectedIndex = 1
        Else
            modeCombo.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Removing indices 2 and 1 leaves the original positions 0, 3, 4 and 5. The current
    ''' rate-of-change mode is then mapped to its new position, and anything else falls to position
    ''' 0.
    ''' </summary>
    Private Sub ModeROC()
        Dim _81currentValue As _81Controller._81Mode = GetModeIndex()
        Dim modeCombo = CType(View.ControlTable("Mode"), IComboBox)
        modeCombo.Items.RemoveAt(2)
        modeCombo.Items.RemoveAt(1)
        modeCombo.Tag = "0,3,4,5"
        Select Case _81currentValue
            Case _81Controller._81Mode.DF_DT_Rate_Of_Change_of_Frequency_5
                modeCombo.SelectedIndex = 3
            Case _81Controller._81Mode.DF_DT_Rate_Of_Change_of_Frequency_4
                modeCombo.SelectedIndex = 2
            Case _81Controller._81Mode.DF_DT_Rate_Of_Change_of_Frequency_3
                modeCombo.SelectedIndex = 1
            Case Else
                modeCombo.SelectedIndex = 0
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' When a Tag is present, the selected position indexes into it. For example, Tag "0,3,4,5"
    ''' with position 2 returns mode 4. A position outside the list returns 0. Without a Tag, the
    ''' base mapping is used.
    ''' </summary>
    Protected Overrides Function GetModeIndex() As _81Controller._81Mode
        Dim uiMode = CType(View.ControlTable("Mode"), BaslerComboBoxAndLabel)

        If uiMode.Tag IsNot Nothing Then
            If uiMode.SelectedIndex >= 0 And uiMode.SelectedIndex < uiMode.Tag.ToString.Split(","c).Length Then

                Return CInt(uiMode.Tag.ToString.Split(","c)(uiMode.SelectedIndex))
            Else
                Return 0
            End If
        End If
        Return MyBase.GetModeIndex()
    End Function

End Class
