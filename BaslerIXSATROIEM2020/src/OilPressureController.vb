' Drives the oil-pressure sender curve, which plots resistance in ohms against pressure. The
' stored points stay in PSI, while the X axis can be shown in PSI, kPa or bar.
' ConvertToSystemUnits converts a copy of the points from the unit held in _oldPressureUnits to
' the application's current PressureUnits. It then sets the axis label, number format, step and
' axis conversion helpers to match, and passes the points to SetCurves. ConvertFromSystemUnits and
' FormatUsingBase map values back through PSI using the same _oldPressureUnits, so that field must
' change whenever the displayed points are reconverted.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph
Imports Basler.Utilities

Public Class OilPressureController
    Inherits BaseOilPressureController

    ''' <summary>
    ''' Unit the displayed X values are currently in. SetDefaultSystemUnits starts it at PSI, and
    ''' ConvertToSystemUnits moves it to the new unit only after converting the points.
    ''' </summary>
    Protected _oldPressureUnits As IIEM2020.MetricPressureUnits

    Protected Overrides ReadOnly Property GRAPH_LBL As String
        Get
            Return MLString.ml_string(353, "Oil Pressure")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL As String
        Get
            Return MLString.ml_string(534, "Ohms")
        End Get
    End Property
    Protected Overrides ReadOnly Property DESC As String
        Get
            Return MLString.ml_string(1210, "Oil")
        End Get
    End Property
    Protected Overrides ReadOnly Property Y_COL_NAME As String
        Get
            Return MLString.ml_string(536, "Resistance")
        End Get
    End Property
    Protected Overrides ReadOnly Property FILE_DESC As String
        Get
            Return MLString.ml_string(1211, "Oil Sender files")
        End Get
    End Property
    'Get the pressure settings that are in PSI
    Protected Overrides ReadOnly Property XKeys() As String()
        Get
            Return AppCommonKeys.OilPressureSendersPSI
        End Get
    End Property

    'Get the resistance setttings
    Protected Overrides ReadOnly Property YKeys() As String()
        Get
            Return AppCommonKeys.OilPressureSendersOhms
        End Get
    End Property

    ''' <summary>
    ''' Since we have our own system units enu self, base unit is psi and ohms
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetDefaultSystemUnits()
        ' Points begin in the base units, so a later switch to kPa or bar is seen as a change away
        ' from PSI.
        _oldPressureUnits = IIEM2020.MetricPressureUnits.PSI
        _oldSystemUnits = MainLibrary.IApplication.SystemUnitModes.English
    End Sub
    Protected Overrides Sub ConvertToSystemUnits(ppl As ZedGraph.PointPairList, isPositiveSlope As Boolean)
        Dim tempPPl As New ZedGraph.PointPairList(ppl)
        Dim iemApp As IIEM2020 = CType(App, IIEM2020)
        Dim tempUnits As IIEM2020.MetricPressureUnits


        'Convert ppl to English first (back to base) since we set the pressure format to 
        'Metric when switching to English
        If _oldPressureUnits <> iemApp.PressureUnits Then
            tempUnits = _oldPressureUnits
            ' The old unit picks the SetFormat flags: fromEnglish is True only when leaving PSI,
            ' and withBar is True only when leaving bar. withBar matters only for a PSI target,
            ' because SetFormat overwrites it for kPa and bar targets.
            Select Case tempUnits
                Case IIEM2020.MetricPressureUnits.Bar
                    SetFormat(iemApp.PressureUnits, False, tempPPl, True)
                Case IIEM2020.MetricPressureUnits.kPa
                    SetFormat(iemApp.PressureUnits, False, tempPPl, False)
                Case IIEM2020.MetricPressureUnits.PSI
                    SetFormat(iemApp.PressureUnits, True, tempPPl, False)
            End Select
            ' Recording the new unit stops a repeat call with the same setting from converting the
            ' points a second time.
            _oldSystemUnits = App.SystemUnits()
            _oldPressureUnits = iemApp.PressureUnits


        End If
        'Convert to metric if metric is selected, but still save ppl as english units
        'in order to keep SystemUnits chosen by the user.
        Select Case iemApp.PressureUnits
            ' The per-unit format, step and decimal-point flag are rewritten on every call, not
            ' only after a unit change, and the axis min and max controls get the matching helper.
            Case IIEM2020.MetricPressureUnits.PSI
                _xAxisLbl = MLString.ml_string(1212, "PSI")
                _xColumnName = MLString.ml_string(1212, "PSI")
                _x_Value_Format = "0"
                _x_Value_Inc = 1
                _allow_decimal_point = False
                xAxisMax.ConversionHelper = AddressOf BaseConversion
                xAxisMin.ConversionHelper = AddressOf BaseConversion
            Case IIEM2020.MetricPressureUnits.kPa
                _xAxisLbl = MLString.ml_string(1213, "kPa")
                _xColumnName = MLString.ml_string(1213, "kPa")
                _x_Value_Format = "0"
                _x_Value_Inc = 7
                _allow_decimal_point = False
                xAxisMax.ConversionHelper = AddressOf ConvertTokPa
                xAxisMin.ConversionHelper = AddressOf ConvertTokPa
            Case IIEM2020.MetricPressureUnits.Bar
                _xAxisLbl = MLString.ml_string(4806, "bar")
                _xColumnName = MLString.ml_string(4806, "bar")
                _x_Value_Format = "0.0"
                _allow_decimal_point = True
                _x_Value_Inc = 0.1
                ' ConvertToBar divides by 14.5, so 29 becomes 2.0; ConvertTokPa divides by 0.145,
                ' so 14.5 becomes 100.
                xAxisMax.ConversionHelper = AddressOf ConvertToBar
                xAxisMin.ConversionHelper = AddressOf ConvertToBar
        End Select


        ' SetCurves receives the new list built at the top of this method, not the caller's list.
        SetCurves(tempPPl, isPositiveSlope)
        'Set it up in the base class if it is done initializing
        If Me.Initialized() Then
            ' Screen parameters are pushed only once the controller has initialized, using the
            ' labels just chosen above.
            SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, 60, Y_COL_NAME, 70, DESC, "OSF", FILE_DESC)
        End If
    End Sub

    ''' <summary>
    ''' Sets the display fields for the target unit and rewrites each point's X through the chosen
    ''' ConversionHelper, rounding to the target format: whole numbers for PSI and kPa, one decimal
    ''' place for bar. For example, 347 kPa to bar gives ConvertBarandkPa(347, True) = 3.47, which
    ''' is formatted to 3.5.
    ''' </summary>
    Private Sub SetFormat(pressureFormat As IIEM2020.MetricPressureUnits, fromEnglish As Boolean, tempPPL As ZedGraph.PointPairList, Optional withBar As Boolean = False)

        Dim delFunc As ConversionHelper = Nothing

        Select Case pressureFormat
            Case IIEM2020.MetricPressureUnits.PSI
                _x_Value_Format = "0"
                _x_Value_Inc = 1
                _allow_decimal_point = False
                _xAxisLbl = MLString.ml_string(1212, "PSI")
                _xColumnName = MLString.ml_string(1212, "PSI")
                delFunc = AddressOf ConvertToEnglishWithBar
            Case IIEM2020.MetricPressureUnits.kPa
                _x_Value_Format = "0"
                _x_Value_Inc = 7
                _allow_decimal_point = False
                _xAxisLbl = MLString.ml_string(1213, "kPa")
                _xColumnName = MLString.ml_string(1213, "kPa")
                withBar = False
                'come up with the Bar to kPa conversion
                If fromEnglish Then
                    ' From PSI the metric factor is applied; between kPa and bar only the factor
                    ' of 100 applies, so 2.5 bar becomes 250 kPa.
                    delFunc = AddressOf ConvertToMetricWithBar
                Else
                    delFunc = AddressOf ConvertBarandkPa
                End If
            Case IIEM2020.MetricPressureUnits.Bar
                _x_Value_Format = "0.0"
                _x_Value_Inc = 0.1
                _allow_decimal_point = True
                _xAxisLbl = MLString.ml_string(4806, "bar")
                _xColumnName = MLString.ml_string(4806, "bar")
                withBar = True
                If fromEnglish Then
                    delFunc = AddressOf ConvertToMetricWithBar
                Else
                    delFunc = AddressOf ConvertBarandkPa
                End If
        End Select

        ' delFunc stays Nothing only for a unit outside the three cases, and then the points are
        ' left untouched.
        If Not delFunc Is Nothing Then
            For Each p As PointPair In tempPPL
                p.X = CDbl(Format(delFunc(p.X, withBar), _x_Value_Format))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Snaps a metric X value to the equivalent of a whole PSI. It converts the value to PSI,
    ''' rounds to an integer, converts back and applies the current _x_Value_Format. When the points
    ''' are shown in PSI, the copied pair is returned unchanged.
    ''' </summary>
    Protected Overrides Function FormatUsingBase(pp As PointPair) As PointPair
        'Take PSI value and format and then convert to Metric for display
        Dim tPair As New PointPair(pp)
        Select Case _oldPressureUnits
            Case IIEM2020.MetricPressureUnits.Bar
                tPair.X = CDbl(Format(ConvertToMetricWithBar(CDbl(Format(ConvertToEnglishWithBar(tPair.X, True), "0")), True), _x_Value_Format))
            Case IIEM2020.MetricPressureUnits.kPa
                tPair.X = CDbl(Format(ConvertToMetricWithBar(CDbl(Format(ConvertToEnglishWithBar(tPair.X, False), "0")), False), _x_Value_Format))
            Case IIEM2020.MetricPressureUnits.PSI
        End Select
        Return tPair
    End Function
    ''' <summary>
    ''' Need to convert X values to PSI if the _oldPressureUnits is a metric system
    ''' </summary>
    ''' <param name="ppl"></param>
    ''' <returns></returns>
    ''' <remarks>English to PSI doesn't need conversions</remarks>
    Protected Overrides Function ConvertFromSystemUnits(ppl As ZedGraph.PointPairList) As ZedGraph.PointPairList
        ' Maps the displayed points back to PSI using the unit they were last shown in; for PSI
        ' the new list is returned without conversion.
        Dim systemPPL As New ZedGraph.PointPairList(ppl)
        Select Case _oldPressureUnits
            Case IIEM2020.MetricPressureUnits.kPa
                For Each pt As ZedGraph.PointPair In systemPPL
                    pt.X = ConvertToEnglishWithBar(pt.X, False)
                Next
            Case IIEM2020.MetricPressureUnits.Bar
                For Each pt As ZedGraph.PointPair In systemPPL
                    pt.X = ConvertToEnglishWithBar(pt.X, True)
                Next
            Case IIEM2020.MetricPressureUnits.PSI
                'Do nothing.
        End Select
        Return systemPPL
    End Function

    ''' <summary>
    ''' Dividing by _metricToEnglishConversion gives the kPa value, and a further division by 100
    ''' gives bar. ConvertToEnglishWithBar multiplies by the same factors, so the two functions
    ''' invert each other for the same flag.
    ''' </summary>
    Protected Function ConvertToMetricWithBar(value As Double, toBar As Boolean) As Double
        If toBar Then
            value /= _metricToEnglishConversion * 100.0
        Else
            value = value / _metricToEnglishConversion
        End If
        Return value
    End Function

    Protected Function ConvertToEnglishWithBar(value As Double, fromBar As Boolean) As Double
        If fromBar Then
            value = value * _metricToEnglishConversion * 100.0
        Else
            value = value * _metricToEnglishConversion
        End If
        Return value
    End Function

    ''' <summary>
    ''' Converts only between kPa and bar at 100 to 1: 250 with toBar True gives 2.5, and 2.5 with
    ''' toBar False gives 250.
    ''' </summary>
    Protected Function ConvertBarandkPa(value As Double, toBar As Boolean) As Double
        If toBar Then
            value /= 100.0
        Else
            value *= 100.0
        End If
        Return value
    End Function

    Private Function ConvertToBar(value As Double) As Double
        Return (value / 14.5)
    End Function

    Private Function ConvertTokPa(value As Double) As Double
        Return (value / 0.145)
    End Function


    ''' <summary>
    ''' Signature shared by the conversion functions SetFormat chooses among; the Boolean selects
    ''' bar scaling.
    ''' </summary>
    Private Delegate Function ConversionHelper(value As Double, toBar As Boolean) As Double


    ''' <summary>
    ''' Held WithEvents so the Handles clause below can receive ZedGraph's ContextMenuBuilder event.
    ''' </summary>
    Private WithEvents _graphControl As ZedGraph.ZedGraphControl


#Region "Initialize"
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' The graph control is looked up only after MyBase.Initialize has run. Turning the context
        ' menu on lets the builder handler fire, and point-value tooltips are switched off.
        _graphControl = CType(View.ControlTable("uiZedgraphControl"), ZedGraph.ZedGraphControl)
        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

    End Sub
#End Region
#Region "Event Handlers"
    Private Sub _graphControl_ContextMenuBuilder(sender As ZedGraph.ZedGraphControl, menuStrip As System.Windows.Forms.ContextMenuStrip, mousePt As System.Drawing.Point, objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ' Pass the zoom graph control to the client system which contains routines to handle the context menu items
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub
#End Region
End Class
