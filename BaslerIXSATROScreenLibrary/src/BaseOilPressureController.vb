Imports MainLibrary = Basler.IXSATRO.MainLibrary
Imports DataLibrary = Basler.IXSATRO.DataLibrary
Imports FileContents = Basler.IXSATRO.MainLibrary.FileContents
Imports ZedGraph
Imports Basler.Math

''' <summary>
''' Base for oil pressure sender curves. Points keep X in psi and Y in Ohms. When system units
''' are Metric, X is shown in kPa and converted back to psi on the way out. Subclasses supply
''' the labels.
''' </summary>
Public MustInherit Class BaseOilPressureController
    Inherits BaseSenderCurveController

#Region "Constants"
    ''' <summary>
    ''' Default axis range in the units set by Initialize: 0 to 250 psi on X and 0 to 250 Ohms
    ''' on Y.
    ''' </summary>
    Private Const DEFAULT_X_MAX As Integer = 250
    Private Const DEFAULT_X_MIN As Integer = 0
    Private Const DEFAULT_Y_MAX As Integer = 250
    Private Const DEFAULT_Y_MIN As Integer = 0
    Protected Const X_COL_WIDTH As Integer = 60
    Protected Const Y_COL_WIDTH As Integer = 70

    Protected Const FILE_TYPE As String = "OSF"

#End Region

#Region "Member variables"
    ''' <summary>
    ''' This is psi per kPa. ConvertToMetric divides by it and ConvertToEnglish multiplies by
    ''' it, so 100 psi becomes about 689.66 kPa and back again. A zero here would make
    ''' ConvertToMetric return Infinity rather than fail.
    ''' </summary>
    Protected _metricToEnglishConversion As Double = 0.145
#End Region 'Member variables

#Region "Properties"
    Protected MustOverride ReadOnly Property GRAPH_LBL() As String
    Protected MustOverride ReadOnly Property Y_AXIS_LBL() As String
    Protected MustOverride ReadOnly Property DESC() As String
    Protected MustOverride ReadOnly Property Y_COL_NAME() As String
    Protected MustOverride ReadOnly Property FILE_DESC() As String

    Protected Overrides ReadOnly Property X_MAX() As Integer
        Get
            Return DEFAULT_X_MAX
        End Get
    End Property

    ' Property accessor for X_Min
    Protected Overrides ReadOnly Property X_MIN() As Integer
        Get
            Return DEFAULT_X_MIN
        End Get
    End Property

    ' Property accessor for Y_Max
    Protected Overrides ReadOnly Property Y_MAX() As Integer
        Get
            Return DEFAULT_Y_MAX
        End Get
    End Property

    ' Property accessor for Y_Min
    Protected Overrides ReadOnly Property Y_MIN() As Integer
        Get
            Return DEFAULT_Y_MIN
        End Get
    End Property

#End Region 'Properties

#Region "Public Methods"

#End Region 'Public Methods

#Region "Protected Methods"

    ' Sub to initialize the controller
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
        ByVal viewNameSuffix As String, _
        ByVal viewText As String)

        ' Set members for this sender curve
        xAxisMax = New UnitizedValue(X_MAX, "psi")
        xAxisMin = New UnitizedValue(X_MIN, "psi")
        yAxisMax = New UnitizedValue(Y_MAX, "Ohms")
        yAxisMin = New UnitizedValue(Y_MIN, "Ohms")
        _curveType = "Oil Pressure"
        ' Labels start as PSI whatever the system units are; ConvertToSystemUnits switches
        ' them to kPa.
        _xAxisLbl = "PSI"
        _xColumnName = "PSI"

        ' Call base to initialize
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Setup screen parameter descriptions
        SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, _
                            X_COL_WIDTH, Y_COL_NAME, Y_COL_WIDTH, DESC, FILE_TYPE, FILE_DESC)
    End Sub
    
    ' Sub to convert to System Units
    Protected Overrides Sub ConvertToSystemUnits(ByVal ppl As ZedGraph.PointPairList, ByVal isPositiveSlope As Boolean)
        ' Copy to temp
        Dim newList As New ZedGraph.PointPairList(ppl)

        ' Check to see if units changed
        If _oldSystemUnits <> App.SystemUnits Then
            ' Convert from the old units to the new ones
            Select Case _oldSystemUnits
                ' The direction comes from the old units: English points go to kPa and Metric
                ' points go to psi. _oldSystemUnits is updated only after this, so a second
                ' call with unchanged units leaves the points alone instead of converting them
                ' twice.
                Case MainLibrary.IApplication.SystemUnitModes.English
                    _x_Value_Inc = 7
                    For Each pp As ZedGraph.PointPair In newList
                        pp.X = ConvertToMetric(pp.X)
                    Next
                    Exit Select
                Case MainLibrary.IApplication.SystemUnitModes.Metric
                    _x_Value_Inc = 1
                    For Each pp As ZedGraph.PointPair In newList
                        pp.X = ConvertToEnglish(pp.X)
                    Next
                    Exit Select
                ' An unknown old mode converts nothing but still marks the current units as
                ' applied.
                Case Else
                    Exit Select
            End Select

            ' Now, set old to new
            _oldSystemUnits = App.SystemUnits
        End If

        ' Set the Min, Max, Graph Lbl, and X Lbl
        Select Case App.SystemUnits
            ' Labels and axis helpers are set on every call, not only when units change. In
            ' Metric the axis limits use ConvertToMetric, which maps 250 to about 1724.1.
            Case MainLibrary.IApplication.SystemUnitModes.English
                _xAxisLbl = MLString.ml_string(544, "PSI")
                _xColumnName = MLString.ml_string(544, "PSI")
                xAxisMax.ConversionHelper = AddressOf Me.BaseConversion
                xAxisMin.ConversionHelper = AddressOf Me.BaseConversion
                Exit Select
            Case MainLibrary.IApplication.SystemUnitModes.Metric
                _xAxisLbl = MLString.ml_string(545, "kPa")
                _xColumnName = MLString.ml_string(545, "kPa")
                xAxisMax.ConversionHelper = AddressOf Me.ConvertToMetric
                xAxisMin.ConversionHelper = AddressOf Me.ConvertToMetric
                Exit Select
            ' An unknown mode keeps the labels and helpers from the last call.
            Case Else
                Exit Select
        End Select

        ' Set the curves and return
        SetCurves(newList, isPositiveSlope)

        ' Setup screen parameter descriptions if controller is initialized
        If Initialized Then
            ' Before initialization, Initialize makes this call itself after
            ' MyBase.Initialize. Here it refreshes the screen with the labels chosen above.
            SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, _
                X_COL_WIDTH, Y_COL_NAME, Y_COL_WIDTH, DESC, FILE_TYPE, FILE_DESC)
        End If
    End Sub

    ' Sub to convert from System Units
    Protected Overrides Function ConvertFromSystemUnits(ByVal ppl As ZedGraph.PointPairList) As ZedGraph.PointPairList
        ' Copy to temp
        Dim newList As New ZedGraph.PointPairList(ppl)

        ' Returns points in psi whatever is displayed. It relies on _oldSystemUnits matching
        ' the units last applied by ConvertToSystemUnits. An unknown mode returns the points
        ' unchanged.
        Select Case _oldSystemUnits
            Case MainLibrary.IApplication.SystemUnitModes.English
                Exit Select
            Case MainLibrary.IApplication.SystemUnitModes.Metric
                For Each pp As ZedGraph.PointPair In newList
                    pp.X = ConvertToEnglish(pp.X)
                Next
                Exit Select
            Case Else
                Exit Select
        End Select

        Return newList
    End Function


    ' Sub to format point pair using the base value
    Protected Overrides Function FormatUsingBase(ByVal pp As ZedGraph.PointPair) As ZedGraph.PointPair
        ' Copy to temp
        Dim newPp As New ZedGraph.PointPair(pp)

        ' Format to correct unit level
        Select Case _oldSystemUnits
            Case MainLibrary.IApplication.SystemUnitModes.English
                Exit Select
            Case MainLibrary.IApplication.SystemUnitModes.Metric
                ' Round-trips through psi so the kPa value shown matches a psi value at the
                ' stored precision. With a whole-number format, 695 kPa becomes 101 psi and
                ' then 697 kPa.
                newPp.X = CDbl(Format(ConvertToMetric(CDbl(Format(ConvertToEnglish(newPp.X), _x_Value_Format))), _x_Value_Format))
                Exit Select
            Case Else
                Exit Select
        End Select

        Return newPp
    End Function

    ' Function to convert a pp value from English to Metric
    Protected Function ConvertToMetric(ByVal value As Double) As Double
        ' Must stay the inverse of ConvertToEnglish. Both read the same protected field, which
        ' a subclass can change.
        value /= _metricToEnglishConversion
        Return value
    End Function

    ' Function to convert a pp value from Metric to English
    Protected Function ConvertToEnglish(ByVal value As Double) As Double
        value *= _metricToEnglishConversion
        Return value
    End Function

#End Region 'Protected Methods

End Class
