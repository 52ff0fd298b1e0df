' Base for curve screens that map coolant temperature on the X axis to resistance in ohms on the Y
' axis, with subclasses supplying the labels and column names. Initialize fixes Fahrenheit and ohm
' axis limits and marks the curve as English. ConvertToSystemUnits converts point X values between
' Fahrenheit and Celsius whenever the application's unit mode differs from _oldSystemUnits, then
' relabels the axis. ConvertFromSystemUnits maps points back to Fahrenheit, so values leaving the
' screen are in Fahrenheit, and _oldSystemUnits records which unit the displayed points are in.
Imports ZedGraph
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public MustInherit Class BaseCoolantTempCurveController
    Inherits BaseSenderCurveController

#Region "Private Constants"
    ''' <summary>
    ''' Axis limits in the units given in Initialize: X from 32 to 400 Fahrenheit, Y from 10 to 2750
    ''' ohms.
    ''' </summary>
    Private Const DEFAULT_X_MAX As Integer = 400
    Private Const DEFAULT_X_MIN As Integer = 32
    Private Const DEFAULT_Y_MAX As Integer = 2750
    Private Const DEFAULT_Y_MIN As Integer = 10
#End Region

#Region "Protected Variables"
    ''' <summary>
    ''' Slope shared by both converters, with the 32-degree offset hard-coded in each.
    ''' </summary>
    Protected _metricToEnglishConversion As Double = 1.8
#End Region

#Region "Private Constants"
    Private Const X_COL_WIDTH As Integer = 70
    Private Const Y_COL_WIDTH As Integer = 70

    Private Const FILE_TYPE As String = "CSF"
#End Region

#Region "Abstract Properties"
    Protected MustOverride ReadOnly Property GRAPH_LBL() As String
    Protected MustOverride ReadOnly Property Y_AXIS_LBL() As String
    Protected MustOverride ReadOnly Property DESC() As String
    Protected MustOverride ReadOnly Property Y_COL_NAME() As String
    Protected MustOverride ReadOnly Property FILE_DESC() As String
#End Region

#Region "Constructor"
    Protected Sub New()

    End Sub
#End Region

#Region "Axis Limits"
    Protected Overrides ReadOnly Property X_MAX() As Integer
        Get
            Return DEFAULT_X_MAX
        End Get
    End Property

    Protected Overrides ReadOnly Property X_MIN() As Integer
        Get
            Return DEFAULT_X_MIN
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_MAX() As Integer
        Get
            Return DEFAULT_Y_MAX
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_MIN() As Integer
        Get
            Return DEFAULT_Y_MIN
        End Get
    End Property
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Fields are set before MyBase.Initialize runs. SetupScreenParams is called directly here
    ''' because ConvertToSystemUnits only calls it once Initialized is true.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        xAxisMax = New UnitizedValue(X_MAX, "Fahrenheit")
        xAxisMin = New UnitizedValue(X_MIN, "Fahrenheit")
        yAxisMax = New UnitizedValue(Y_MAX, "Ohms")
        yAxisMin = New UnitizedValue(Y_MIN, "Ohms")
        _curveType = "Coolant"
        _xAxisLbl = ml_string(497, "Degrees Fahrenheit")
        _xColumnName = ml_string(499, "Degrees F")
        _oldSystemUnits = IApplication.SystemUnitModes.English

        MyBase.Initialize(app, viewNameSuffix, viewText)
        SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, X_COL_WIDTH, Y_COL_NAME, Y_COL_WIDTH, DESC, FILE_TYPE, FILE_DESC)
    End Sub
#End Region

#Region "Protected Overrides Conversion Functions"
    'This function gets called when the user changes the units within Settings
    Protected Overrides Sub ConvertToSystemUnits(ByVal ppl As PointPairList, ByVal isPositiveSlope As Boolean)
        'Get the current point pair list
        Dim olist As New PointPairList(ppl)

        'Convert the old list
        If _oldSystemUnits <> App.SystemUnits Then
            ' Runs only when the units changed since the last conversion. Updating _oldSystemUnits
            ' afterwards keeps a second call in the same mode from converting the points again.
            Select Case _oldSystemUnits
                Case IApplication.SystemUnitModes.English
                    For Each pp2 As PointPair In olist
                        pp2.X = ConvertToMetric(pp2.X)
                    Next
                Case IApplication.SystemUnitModes.Metric
                    For Each pp2 As PointPair In olist
                        pp2.X = ConvertToEnglish(pp2.X)
                    Next
            End Select
            _oldSystemUnits = App.SystemUnits

        End If

        'Set the x axis labels and limits
        Select Case App.SystemUnits
            Case IApplication.SystemUnitModes.English
                _xAxisLbl = ml_string(497, "Degrees Fahrenheit")
                _xColumnName = ml_string(499, "Degrees F")
                ' In metric mode the helper is ConvertToMetric, which maps the Fahrenheit limits
                ' 32 and 400 to 0 and about 204.4.
                xAxisMax.ConversionHelper = AddressOf BaseConversion
                xAxisMin.ConversionHelper = AddressOf BaseConversion
            Case IApplication.SystemUnitModes.Metric
                _xAxisLbl = ml_string(498, "Degrees Celsius")
                _xColumnName = ml_string(500, "Degrees C")
                xAxisMax.ConversionHelper = AddressOf ConvertToMetric
                xAxisMin.ConversionHelper = AddressOf ConvertToMetric
        End Select
        AllowNegativeXValues = (xAxisMin.Value < 0)


        'only set table, graph and increment textbox from this one SetCurves call
        SetCurves(olist, isPositiveSlope)
        If Initialized Then SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, X_COL_WIDTH, Y_COL_NAME, Y_COL_WIDTH, DESC, FILE_TYPE, FILE_DESC)

    End Sub

    ''' <summary>
    ''' Copies the points and, when they are currently Celsius, maps each X back to Fahrenheit, for
    ''' example 100 to 212. In English mode the copy is returned unchanged.
    ''' </summary>
    Protected Overrides Function ConvertFromSystemUnits(ByVal ppl As PointPairList) As PointPairList
        'Get the current point pair list
        ConvertFromSystemUnits = New PointPairList(ppl)
        'Convert to English from old units if needed
        If _oldSystemUnits = IApplication.SystemUnitModes.Metric Then
            For Each pp As PointPair In ConvertFromSystemUnits
                pp.X = ConvertToEnglish(pp.X)
            Next
        End If
    End Function

    ''' <summary>
    ''' In metric mode X is round-tripped through ConvertToEnglish and ConvertToMetric, then
    ''' formatted with _x_Value_Format and parsed back, so the result keeps only the precision that
    ''' format shows.
    ''' </summary>
    Protected Overrides Function FormatUsingBase(ByVal pp As PointPair) As PointPair
        FormatUsingBase = New PointPair(pp)
        If _oldSystemUnits = IApplication.SystemUnitModes.Metric Then
            FormatUsingBase.X = CDbl(Format(ConvertToMetric(ConvertToEnglish(FormatUsingBase.X)), _x_Value_Format))
        End If
    End Function

    ''' <summary>
    ''' Computes (F - 32) / 1.8, for example 212 to 100. ConvertToEnglish is its inverse, taking 100
    ''' back to 212.
    ''' </summary>
    Protected Function ConvertToMetric(ByVal value As Double) As Double
        value = (value - 32) / _metricToEnglishConversion
        Return value
    End Function

    Protected Function ConvertToEnglish(ByVal value As Double) As Double
        value = value * _metricToEnglishConversion + 32
        Return value
    End Function
#End Region

End Class
