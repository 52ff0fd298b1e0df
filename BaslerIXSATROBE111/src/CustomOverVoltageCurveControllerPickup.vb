Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' Controller responsible for handling the definite time and definite voltage level points.
''' </summary>
Public Class CustomOverVoltageCurveControllerPickup
    Inherits CustomCurveControllerPickup

    ''' <summary>
    ''' Both ranges are filled in Initialize and keyed by table type and number. Until then the axis
    ''' properties return the default Range.
    ''' </summary>
    Private _curveXAxisRange As ICustomCurveApp.Range
    Private _curveYAxisRange As ICustomCurveApp.Range
    ''' <summary>Chosen axis type for the x axis</summary>
    ''' <value>AxisType.Linear</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property AXIS_TYPE() As ZedGraph.AxisType
        Get
            ' The X axis is linear and the Y axis is logarithmic (YAXIS_TYPE), so every Y range
            ' value given to the graph must be above zero.
            Return ZedGraph.AxisType.Linear
        End Get
    End Property

    ''' <summary>Title of the graph window, used to give the graph a name</summary>
    ''' <value>"Time OverVoltage Characteristic Curves"</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return "Time OverVoltage Characteristic Curves"
        End Get
    End Property

    ''' <summary>The maximum possible value of the x axis for the graph, usually an accepted input for the AccPoint</summary>
    ''' <value>_curveXAxisRange.Maximum</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
        Get
            Return _curveXAxisRange.Maximum
        End Get
    End Property

    ''' <summary>The minimum possible value of the x axis for the graph, usually an accepted input for the AccPoint</summary>
    ''' <value>_curveXAxisRange.Minimum</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
        Get
            Return _curveXAxisRange.Minimum
        End Get
    End Property

    ''' <summary>The maximum possible value of the y axis for the graph, usually an accepted input for the AccPoint</summary>
    ''' <value>Me._curveYAxisRange.Maximum</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
        Get
            Return Me._curveYAxisRange.Maximum
        End Get
    End Property

    ''' <summary>The minimum possible value of the y axis for the graph, usually an accepted input for the AccPoint</summary>
    ''' <value>Me._curveYAxisRange.Minimum</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
        Get
            Return Me._curveYAxisRange.Minimum
        End Get
    End Property

    ''' <summary>The axis type to be used for the graph</summary>
    ''' <value>ZedGraph.AxisType.Log</value>
    ''' <remarks></remarks>
    Protected Overrides ReadOnly Property YAXIS_TYPE() As ZedGraph.AxisType
        Get
            Return ZedGraph.AxisType.Log
        End Get
    End Property

    ''' <summary>
    ''' Parsed from the view suffix. TrimEnd strips any trailing run of the characters O, V and P,
    ''' not the literal "OVP" text: "7OVP" gives 7. CInt throws if what remains is not a whole
    ''' number.
    ''' </summary>
    Private _tableNumber As Integer

    Protected Overrides ReadOnly Property TableNumber() As Integer
        Get
            Return _tableNumber
        End Get
    End Property

    Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
        Get
            Return ICustomCurveApp.TableCurveTypeEnum.OverVoltage
        End Get
    End Property

    ''' <summary>The Initialize method provided by the CustomCurveController class gets called by the Define method of the GraphicView.</summary>
    ''' <param name="app">Main application object allowing access to the abstract machine. </param>
    ''' <param name="viewNameSuffix">Identification of which curve page led to the window with the graph</param>
    ''' <remarks>This method customizes the base class Initialize method to import the passed settings.</remarks>
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)

        '_overCurrentSuffix can be 11TP1 for TC 11 Time Over Current Pickup 1 curve
        '_overCurrentSuffix can be 9TR2 for TC  9 Time Over Current Reset 2 curve
        'TCS-4810, Since there is only 1 OVP page per module, there are no point/set pickup/reset distinctions in the suffix.
        '_overCurrentSuffix can be 7OVP for TC 7 Time Over Voltage Pickup curve, with TableCurveType of OverVoltage
        _tableNumber = CInt(viewNameSuffix.TrimEnd("OVP".ToCharArray()))

        ' CType throws InvalidCastException if the application object does not implement
        ' ICustomCurveApp.
        Dim appCurve As ICustomCurveApp = CType(app, ICustomCurveApp)
        ' _tableNumber must already be set, because TableNumber keys this lookup.
        _curveXAxisRange = appCurve.GetAxisRange(TableType, TableNumber, ICustomCurveApp.AxisEnum.XAxis)
        ' After the ranges are read, the base gets the suffix with every "OV" removed, so "7OVP"
        ' becomes "7P".
        _curveYAxisRange = appCurve.GetAxisRange(TableType, TableNumber, ICustomCurveApp.AxisEnum.YAxis)

        'TCS-4810, All OVP graphs are pickup graphs so convert from the page name to the graph name by removing the OV suffix.
        Call MyBase.Initialize(app, viewNameSuffix.Replace("OV", ""), viewText)

    End Sub

End Class
