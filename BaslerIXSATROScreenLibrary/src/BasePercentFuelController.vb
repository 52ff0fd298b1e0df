Imports MainLibrary = Basler.IXSATRO.MainLibrary
Imports DataLibrary = Basler.IXSATRO.DataLibrary
Imports FileContents = Basler.IXSATRO.MainLibrary.FileContents
Imports ZedGraph
Imports Basler.Math

''' <summary>
''' Base for fuel level sender curves. X is a percentage and Y is in Ohms, and neither depends
''' on system units, so every conversion hook passes points through.
''' </summary>
Public MustInherit Class BasePercentFuelController
    Inherits BaseSenderCurveController

#Region "Constants"
    ''' <summary>
    ''' Default axis range: 0 to 150 percent on X and 0 to 250 Ohms on Y.
    ''' </summary>
    Private Const DEFAULT_X_MAX As Integer = 150
    Private Const DEFAULT_X_MIN As Integer = 0
    Private Const DEFAULT_Y_MAX As Integer = 250
    Private Const DEFAULT_Y_MIN As Integer = 0
    ''' <summary>
    ''' These are Private here, so unlike in the oil controller, subclasses cannot read the
    ''' widths or FILE_TYPE.
    ''' </summary>
    Private Const X_COL_WIDTH As Integer = 60
    Private Const Y_COL_WIDTH As Integer = 70

    Private Const FILE_TYPE As String = "FSF"

#End Region

#Region "Properties"
    Protected MustOverride ReadOnly Property GRAPH_LBL() As String
    Protected MustOverride ReadOnly Property Y_AXIS_LBL() As String
    Protected MustOverride ReadOnly Property DESC() As String
    Protected MustOverride ReadOnly Property Y_COL_NAME() As String
    Protected MustOverride ReadOnly Property FILE_DESC() As String

    ' Property accessor for X_Max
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

#Region "Events"

#End Region 'Events

#Region "Event Handlers"

#End Region 'Event Handlers

#Region "Public Methods"

#End Region 'Public Methods

#Region "Protected Methods"

    ' Sub to initialize the controller
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
        ByVal viewNameSuffix As String, _
        ByVal viewText As String)

        ' Set members for this sender curve
        xAxisMax = New UnitizedValue(X_MAX, "%")
        xAxisMin = New UnitizedValue(X_MIN, "%")
        yAxisMax = New UnitizedValue(Y_MAX, "Ohms")
        yAxisMin = New UnitizedValue(Y_MIN, "Ohms")
        _curveType = "Percent Fuel Level"
        ' These labels are set only here; ConvertToSystemUnits never changes them.
        _xAxisLbl = MLString.ml_string(550, "Percent Of Full Tank")
        _xColumnName = MLString.ml_string(551, "Percent")

        ' Call base to initialize
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Setup screen parameter descriptions
        SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, _
                            X_COL_WIDTH, Y_COL_NAME, Y_COL_WIDTH, DESC, FILE_TYPE, FILE_DESC)
    End Sub

    ' Sub to convert to System Units
    Protected Overrides Sub ConvertToSystemUnits(ByVal ppl As ZedGraph.PointPairList, ByVal isPositiveSlope As Boolean)
        ' This item does not change
        ' Just set the curves again and return
        SetCurves(ppl, isPositiveSlope)

        ' Setup screen parameter descriptions if controller is initialized
        If Initialized Then
            ' Only refreshes screen descriptions after initialization; before that, Initialize
            ' makes the same call itself.
            SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, _
                X_COL_WIDTH, Y_COL_NAME, Y_COL_WIDTH, DESC, FILE_TYPE, FILE_DESC)
        End If
    End Sub

    ' Sub to format point pair using the base value (always metric)
    Protected Overrides Function FormatUsingBase(ByVal pp As ZedGraph.PointPair) As ZedGraph.PointPair
        ' Returns a new PointPair built from pp rather than pp itself, as the oil controller
        ' does, with no rounding or unit change.
        Return New PointPair(pp)
    End Function

    ' Sub to convert from System Units
    Protected Overrides Function ConvertFromSystemUnits(ByVal ppl As ZedGraph.PointPairList) As ZedGraph.PointPairList
        ' Returns a new list built from ppl. The values stay in percent whatever the system
        ' units are.
        Return New PointPairList(ppl)
    End Function

#End Region 'Protected Methods

End Class
