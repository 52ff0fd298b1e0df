' Describes the oil pressure sender curve, pressure against resistance in ohms, for the base
' controller. It keeps the pressure axis in whichever unit the application, cast to IDGC2020,
' currently reports: PSI, kPa or bar. _oldPressureUnits records the unit the curve's X values are
' held in. ConvertToSystemUnits converts them to the current unit through SetFormat, sets the axis
' label, format, step and limit helpers, and hands the curve to SetCurves. ConvertFromSystemUnits
' turns metric values back into PSI, and FormatUsingBase snaps metric values to ones that match a
' whole PSI reading.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph

Public Class OilPressureController
    Inherits BaseOilPressureController

    ''' <summary>
    ''' The unit the curve's X values are currently held in. SetDefaultSystemUnits starts it at PSI,
    ''' and ConvertToSystemUnits changes it only after converting the data, so the reverse
    ''' conversions depend on it matching the points.
    ''' </summary>
    Protected _oldPressureUnits As IDGC2020.MetricPressureUnits

#Region " Protected Methods "

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(353, "Oil Pressure")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return MLString.ml_string(534, "Ohms")
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC() As String
        Get
            Return MLString.ml_string(1210, "Oil")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return MLString.ml_string(536, "Resistance")
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC As String
        Get
            Return MLString.ml_string(1211, "Oil Sender files")
        End Get
    End Property

    ''' <summary>
    ''' The preset X keys are in PSI, which matches the PSI default that SetDefaultSystemUnits gives
    ''' _oldPressureUnits.
    ''' </summary>
    Protected Overrides ReadOnly Property XKeys As String()
        Get
            Return AppCommonKeys.OilPressureSendersPSI
        End Get
    End Property

    Protected Overrides ReadOnly Property YKeys As String()
        Get
            Return AppCommonKeys.OilPressureSendersOhms
        End Get
    End Property

    Protected Overrides Sub SetDefaultSystemUnits()
        _oldPressureUnits = IDGC2020.MetricPressureUnits.PSI
        _oldSystemUnits = IApplication.SystemUnitModes.English
    End Sub

    Protected Overrides Sub ConvertToSystemUnits(ppl As PointPairList, isPositiveSlope As Boolean)
        Dim tempPPL = New PointPairList(ppl)
        Dim dgc2020 As IDGC2020 = CType(App, IDGC2020)

        ' Data is converted only when the unit has changed. The Boolean tells SetFormat whether
        ' the source is PSI, and withBar is passed True only when the source is bar, so a
        ' bar-to-PSI conversion also applies the factor of 100.
        If _oldPressureUnits <> dgc2020.PressureUnits Then
            Select Case _oldPressureUnits
                Case IDGC2020.MetricPressureUnits.Bar
                    SetFormat(dgc2020.PressureUnits, False, tempPPL, True)
                Case IDGC2020.MetricPressureUnits.kPa
                    SetFormat(dgc2020.PressureUnits, False, tempPPL)
                Case IDGC2020.MetricPressureUnits.PSI
                    SetFormat(dgc2020.PressureUnits, True, tempPPL)
            End Select

            ' The new unit is recorded after converting, so a later call with the same unit leaves
            ' the values alone.
            _oldSystemUnits = App.SystemUnits
            _oldPressureUnits = dgc2020.PressureUnits
        End If

        ' The X axis is configured for the current unit whether or not a conversion ran: whole PSI
        ' in steps of 1, whole kPa in steps of 7, or bar to one decimal in steps of 0.1. The axis
        ' limit controls get the matching single-argument helper.
        Select Case dgc2020.PressureUnits
            Case IDGC2020.MetricPressureUnits.PSI
                _xAxisLbl = MLString.ml_string(1212, "PSI")
                _xColumnName = MLString.ml_string(1212, "PSI")
                _x_Value_Format = "0"
                _allow_decimal_point = False
                _x_Value_Inc = 1.0
                Me.xAxisMax.ConversionHelper = AddressOf Me.BaseConversion
                Me.xAxisMin.ConversionHelper = AddressOf Me.BaseConversion
            Case IDGC2020.MetricPressureUnits.kPa
                _xAxisLbl = MLString.ml_string(1213, "kPa")
                _xColumnName = MLString.ml_string(1213, "kPa")
                _x_Value_Format = "0"
                _allow_decimal_point = False
                _x_Value_Inc = 7.0
                Me.xAxisMax.ConversionHelper = AddressOf ConvertTokPa
                Me.xAxisMin.ConversionHelper = AddressOf ConvertTokPa
            Case IDGC2020.MetricPressureUnits.Bar
                _xAxisLbl = MLString.ml_string(4791, "bar")
                _xColumnName = MLString.ml_string(4791, "bar")
                _x_Value_Format = "0.0"
                _allow_decimal_point = True
                _x_Value_Inc = 0.1
                Me.xAxisMax.ConversionHelper = AddressOf ConvertToBar
                Me.xAxisMin.ConversionHelper = AddressOf ConvertToBar
        End Select

        SetCurves(tempPPL, isPositiveSlope)

        ' Screen parameters are pushed only once Initialized is set, with column widths 60 and 70.
        If Initialized Then
            SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, 60, Y_COL_NAME, 70, DESC, "OSF", FILE_DESC)
        End If
    End Sub

    ''' <summary>
    ''' Two-argument converter shape that lets SetFormat choose one function and apply it to every
    ''' point. The Boolean selects bar rather than kPa.
    ''' </summary>
    Private Delegate Function ConversionHelper(value As Double, toBar As Boolean) As Double


    ''' <summary>
    ''' For metric targets the target fixes the bar flag: False for kPa, True for bar. For a PSI
    ''' target the caller's withBar, which describes the source, is kept. Conversion from PSI uses
    ''' ConvertToMetricWithBar, and conversion between kPa and bar uses ConvertBarandkPa.
    ''' </summary>
    Private Sub SetFormat(pressureFormat As IDGC2020.MetricPressureUnits, fromEnglish As Boolean, tempPPL As PointPairList, Optional withBar As Boolean = False)
        Dim conversionHlper As ConversionHelper = Nothing

        Select Case pressureFormat
            Case IDGC2020.MetricPressureUnits.PSI
                _x_Value_Format = "0"
                _x_Value_Inc = 1.0
                _allow_decimal_point = False
                _xAxisLbl = MLString.ml_string(1212, "PSI")
                _xColumnName = MLString.ml_string(1212, "PSI")
                conversionHlper = AddressOf ConvertToEnglishWithBar
            Case IDGC2020.MetricPressureUnits.kPa
                _x_Value_Format = "0"
                _x_Value_Inc = 7.0
                _allow_decimal_point = False
                _xAxisLbl = MLString.ml_string(1213, "kPa")
                _xColumnName = MLString.ml_string(1213, "kPa")
                withBar = False
                If fromEnglish Then
                    conversionHlper = AddressOf ConvertToMetricWithBar
                Else
                    conversionHlper = AddressOf ConvertBarandkPa
                End If
            Case IDGC2020.MetricPressureUnits.Bar
                _x_Value_Format = "0.0"
                _x_Value_Inc = 0.1
                _allow_decimal_point = True
                _xAxisLbl = MLString.ml_string(4791, "bar")
                _xColumnName = MLString.ml_string(4791, "bar")
                withBar = True
                If fromEnglish Then
                    conversionHlper = AddressOf ConvertToMetricWithBar
                Else
                    conversionHlper = AddressOf ConvertBarandkPa
                End If
        End Select

        If conversionHlper IsNot Nothing Then
            For Each pp As PointPair In tempPPL
                ' Each result is rounded through the target format and parsed back. For example,
                ' 2.46 bar becomes 2.5 and 249.6 kPa becomes 250, so the curve holds only values
                ' the axis shows.
                pp.X = CDbl(Format(conversionHlper.Invoke(pp.X, withBar), _x_Value_Format))
            Next
        End If
    End Sub

    ''' <summary>
    ''' A metric X value is converted to PSI, rounded to a whole number, converted back and rounded
    ''' to the display format. PSI values pass through unchanged.
    ''' </summary>
    Protected Overrides Function FormatUsingBase(pp As PointPair) As PointPair
        Dim tempPP As New PointPair(pp)

        Select Case _oldPressureUnits
            Case IDGC2020.MetricPressureUnits.Bar
                tempPP.X = CDbl(Format(ConvertToMetricWithBar(CDbl(Format(ConvertToEnglishWithBar(tempPP.X, True), MLString.ml_string(2138, "0"))), True), _x_Value_Format))
            Case IDGC2020.MetricPressureUnits.kPa
                tempPP.X = CDbl(Format(ConvertToMetricWithBar(CDbl(Format(ConvertToEnglishWithBar(tempPP.X, False), MLString.ml_string(2138, "0"))), False), _x_Value_Format))
            Case IDGC2020.MetricPressureUnits.PSI
                'Do nothing
        End Select

        Return tempPP
    End Function

    ''' <summary>
    ''' X values are converted back to PSI from _oldPressureUnits, without rounding.
    ''' _oldPressureUnits itself is left unchanged.
    ''' </summary>
    Protected Overrides Function ConvertFromSystemUnits(ppl As PointPairList) As PointPairList

        Dim tempPPL = New PointPairList(ppl)

        Select Case _oldPressureUnits
            Case IDGC2020.MetricPressureUnits.kPa
                For Each pp As PointPair In tempPPL
                    pp.X = ConvertToEnglishWithBar(pp.X, False)
                Next
            Case IDGC2020.MetricPressureUnits.Bar
                For Each pp As PointPair In tempPPL
                    pp.X = ConvertToEnglishWithBar(pp.X, True)
                Next
            Case IDGC2020.MetricPressureUnits.PSI
                'Do Nothing
        End Select

        Return tempPPL
    End Function

    ''' <summary>
    ''' This and ConvertToEnglishWithBar are inverses scaled by _metricToEnglishConversion, with an
    ''' extra factor of 100 for bar, consistent with ConvertBarandkPa treating 1 bar as 100 kPa.
    ''' </summary>
    Protected Function ConvertToMetricWithBar(value As Double, toBar As Boolean) As Double
        If toBar Then
            value /= (Me._metricToEnglishConversion * 100)
        Else
            value /= Me._metricToEnglishConversion
        End If
        Return value
    End Function

    Protected Function ConvertToEnglishWithBar(value As Double, fromBar As Boolean) As Double
        If fromBar Then
            value *= (Me._metricToEnglishConversion * 100)
        Else
            value *= Me._metricToEnglishConversion
        End If
        Return value
    End Function

    ''' <summary>
    ''' Example: 250 kPa with toBar True gives 2.5 bar, and 2.5 bar with toBar False gives 250 kPa.
    ''' </summary>
    Protected Function ConvertBarandkPa(value As Double, toBar As Boolean) As Double
        If toBar Then
            value /= 100
        Else
            value *= 100
        End If
        Return value

    End Function

    ''' <summary>
    ''' Single-argument helpers for the axis limit controls. For example, 29 becomes 2 here and 200
    ''' in ConvertTokPa.
    ''' </summary>
    Private Function ConvertToBar(value As Double) As Double
        Return value / 14.5
    End Function

    Private Function ConvertTokPa(value As Double) As Double
        Return value / 0.145
    End Function

#End Region

End Class
