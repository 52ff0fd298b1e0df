' Edits the oil pressure sender curve, with pressure on the X axis in PSI, kPa or bar as the
' plugin's PressureUnits selects. _senderSourceHelper supplies the Y axis label, column, limits
' and number rules, and it is re-checked on every ConvertToSystemUnits call. _oldPressureUnits
' records which unit the curve points currently hold. ConvertToSystemUnits converts the points
' from that unit to the current one through SetFormat and then updates it. ConvertFromSystemUnits
' and FormatUsingBase read it to map points back onto the PSI scale, and SetDefaultSystemUnits
' resets it to PSI.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph
Imports Basler.Utilities
Imports Basler.Utilities.ZGphUtils

Public Class OilPressureController : Inherits BaseOilPressureController
    Private WithEvents _graphControl As ZedGraph.ZedGraphControl
    Private _plugin As IDGC2020HD
    ''' <summary>
    ''' Unit of the curve's X values right now; only SetDefaultSystemUnits and the unit-change
    ''' branch of ConvertToSystemUnits change it.
    ''' </summary>
    Protected _oldPressureUnits As IDGC2020HD.MetricPressureUnits

    Private _senderSourceHelper As SenderSourceLookupHelper

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _plugin = DirectCast(app, IDGC2020HD)

        ' Created before MyBase.Initialize because Y_AXIS_LBL, Y_COL_NAME and IsLoadMenuEnabled
        ' dereference it, so it must exist before anything reads them.
        _senderSourceHelper = New SenderSourceLookupHelper() With {.Default_Y_Max = Y_MAX, .Default_Y_Min = Y_MIN}
        _senderSourceHelper.Initialize(app, "1908806")

        MyBase.Initialize(app, viewNameSuffix, viewText)

        _graphControl = DirectCast(View.ControlTable("uiZedgraphControl"), ZedGraph.ZedGraphControl)

        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With
    End Sub

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(353, "Oil Pressure")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return _senderSourceHelper.Y_Axis_Label
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC() As String
        Get
            Return MLString.ml_string(1210, "Oil")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return _senderSourceHelper.Y_Col_Name
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC() As String
        Get
            Return MLString.ml_string(1211, "Oil Sender files")
        End Get
    End Property

    Private ReadOnly Property PSI() As String
        Get
            Return (MLString.ml_string(1212, "PSI"))
        End Get
    End Property

    Private ReadOnly Property kPA() As String
        Get
            Return MLString.ml_string(1213, "kPa")
        End Get
    End Property

    Private ReadOnly Property bar() As String
        Get
            Return MLString.ml_string(4791, "bar")
        End Get
    End Property

    Protected Overrides ReadOnly Property XKeys() As String()
        Get
            Return AppCommonKeys.OilPressureSendersPSI
        End Get
    End Property

    Protected Overrides ReadOnly Property YKeys() As String()
        Get
            Return AppCommonKeys.OilPressureSendersOhms
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.FID_PROTECTION_VANCE_RESTRICTED, String.Empty, SettingsCollection.SettingCollectionTypeEnum.DefaultSettings)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

    'Always start from the default English units (PSI).
    Protected Overrides Sub SetDefaultSystemUnits()
        ' _oldSystemUnits is reset to Imperial at the same time, so the next conversion treats the
        ' stored points as PSI.
        _oldPressureUnits = IDGC2020HD.MetricPressureUnits.PSI
        _oldSystemUnits = IApplication.SystemUnitModes.Imperial
    End Sub

    Protected Overrides Sub ConvertToSystemUnits(ppl As PointPairList, isPositiveSlope As Boolean)
        ' All conversion works on tempPPL, and that list is the one passed on to SetCurves.
        Dim tempPPL As PointPairList = New PointPairList(ppl)
        Dim plugin As IDGC2020HD = CType(App, IDGC2020HD)

        _senderSourceHelper.CheckSenderSource()
        ' The Y limits, sign rule and fraction rule are re-read after CheckSenderSource on each
        ' call, so a changed sender source takes effect on the next call.
        yAxisMax = New UnitizedValue(_senderSourceHelper.Y_Max, _senderSourceHelper.Y_Units)
        yAxisMin = New UnitizedValue(_senderSourceHelper.Y_Min, _senderSourceHelper.Y_Units)
        AllowNegativeYValues = _senderSourceHelper.AllowNegativeValues
        AllowFractionalYValues = _senderSourceHelper.AllowFractionalValues
        If (AllowFractionalYValues) Then
            _y_Value_Format = "0.0"
            _y_Value_Inc = 0.1
        Else
            _y_Value_Format = "0"
            _y_Value_Inc = 1
        End If

        ' Runs only when the unit has changed since the points were last converted. The source
        ' unit sets the SetFormat flags: from PSI, fromEnglish is True; from bar or kPa it is
        ' False, and withBar tells a PSI target which factor to undo. For example, kPa to bar
        ' divides by 100 so 700 becomes 7.0, and bar to kPa turns 7.0 into 700.
        If (Not (_oldPressureUnits = plugin.PressureUnits())) Then
            Select Case _oldPressureUnits
                Case IDGC2020HD.MetricPressureUnits.Bar
                    SetFormat(plugin.PressureUnits(), False, tempPPL, True)

                Case IDGC2020HD.MetricPressureUnits.kPa
                    SetFormat(plugin.PressureUnits(), False, tempPPL)

                Case IDGC2020HD.MetricPressureUnits.PSI
                    SetFormat(plugin.PressureUnits(), True, tempPPL)
            End Select

            _oldSystemUnits = App.SystemUnits()
            _oldPressureUnits = plugin.PressureUnits()
        End If

        ' Labels, number style and step for the current unit are set on every call, even when no
        ' conversion ran. The X limit helpers use fixed factors: ConvertToBar divides by 14.5 and
        ' ConvertTokPa by 0.145, so 145 becomes 10 bar or 1000 kPa.
        Select Case plugin.PressureUnits()
            Case IDGC2020HD.MetricPressureUnits.PSI
                _xAxisLbl = PSI
                _xColumnName = PSI
                _x_Value_Format = "0"
                _allow_decimal_point = False
                _x_Value_Inc = 1

                xAxisMax.ConversionHelper = AddressOf BaseConversion
                xAxisMin.ConversionHelper = AddressOf BaseConversion

            Case IDGC2020HD.MetricPressureUnits.kPa
                _xAxisLbl = kPA
                _xColumnName = kPA
                _x_Value_Format = "0"
                _allow_decimal_point = False
                _x_Value_Inc = 7

                xAxisMax.ConversionHelper = AddressOf ConvertTokPa
                xAxisMin.ConversionHelper = AddressOf ConvertTokPa

            Case IDGC2020HD.MetricPressureUnits.Bar
                _xAxisLbl = bar
                _xColumnName = bar
                _x_Value_Format = "0.0"
                _allow_decimal_point = True
                _x_Value_Inc = 0.1
                xAxisMax.ConversionHelper = AddressOf Me.ConvertToBar
                xAxisMin.ConversionHelper = AddressOf Me.ConvertToBar

        End Select

        MyBase.SetCurves(tempPPL, isPositiveSlope)
        ' Screen parameters are pushed only once the controller is initialized; earlier calls only
        ' set the curves.
        If (Initialized) Then
            SetupScreenParams(GRAPH_LBL, _xAxisLbl, Y_AXIS_LBL, _xColumnName, 60, Y_COL_NAME, 70, DESC, "OSF", FILE_DESC)
        End If
    End Sub

    ''' <summary>
    ''' For bar and kPa, snaps the point to a whole value on the PSI scale. X is converted back with
    ''' ConvertToEnglishWithBar, rounded to no decimals, converted forward again and formatted with
    ''' the current X format. PSI points pass through unchanged.
    ''' </summary>
    Protected Overrides Function FormatUsingBase(pp As PointPair) As PointPair
        Dim p As New PointPair(pp)

        Select Case _oldPressureUnits
            Case IDGC2020HD.MetricPressureUnits.Bar
                p.X = CDbl(Format(ConvertToMetricWithBar(CDbl(Format(ConvertToEnglishWithBar(p.X, True), "0")), True), _x_Value_Format))

            Case IDGC2020HD.MetricPressureUnits.kPa
                p.X = CDbl(Format(ConvertToMetricWithBar(CDbl(Format(ConvertToEnglishWithBar(p.X, False), "0")), False), _x_Value_Format))

            Case IDGC2020HD.MetricPressureUnits.PSI
                'no conversion needed
        End Select

        Return p
    End Function

    ''' <summary>
    ''' Maps the list back to the PSI scale from _oldPressureUnits, which equals the displayed unit
    ''' once ConvertToSystemUnits has run. The points are changed inside tempList, and that list is
    ''' returned.
    ''' </summary>
    Protected Overrides Function ConvertFromSystemUnits(ppl As PointPairList) As PointPairList
        Dim tempList As PointPairList = New PointPairList(ppl)

        Select Case _oldPressureUnits
            Case IDGC2020HD.MetricPressureUnits.kPa
                For Each p As PointPair In tempList
                    p.X = ConvertToEnglishWithBar(p.X, False)
                Next

            Case IDGC2020HD.MetricPressureUnits.Bar
                For Each p As PointPair In tempList
                    p.X = ConvertToEnglishWithBar(p.X, True)
                Next

            Case IDGC2020HD.MetricPressureUnits.PSI
                'no conversion necessary
        End Select

        Return tempList
    End Function

    ''' <summary>
    ''' Exact inverse of ConvertToEnglishWithBar for the same flag; the bar result is 100 times
    ''' smaller than the kPa result, which matches ConvertBarandkPa.
    ''' </summary>
    Protected Overloads Function ConvertToMetricWithBar(ByVal value As Double, ByVal toBar As Boolean) As Double
        If toBar Then
            value = value / (_metricToEnglishConversion * 100)
        Else
            value = value / _metricToEnglishConversion
        End If

        Return value
    End Function

    Protected Overloads Function ConvertToEnglishWithBar(ByVal value As Double, ByVal fromBar As Boolean) As Double
        If fromBar Then
            value = value * (_metricToEnglishConversion * 100)
        Else
            value = value * _metricToEnglishConversion
        End If

        Return value
    End Function

    ''' <summary>
    ''' Switches between the two metric units by a factor of 100: 250 kPa gives 2.5 bar, and 2.5 bar
    ''' gives 250 kPa.
    ''' </summary>
    Protected Overloads Function ConvertBarandkPa(ByVal value As Double, ByVal toBar As Boolean) As Double
        If toBar Then
            value = value / 100
        Else
            value = value * 100
        End If

        Return value
    End Function

    ''' <summary>
    ''' The load menu is offered only when the sender source is resistive.
    ''' </summary>
    Protected Overrides Function IsLoadMenuEnabled() As Boolean
        Return _senderSourceHelper.IsResistiveSource()
    End Function

    Private Sub _graphControl_ContextMenuBuilder(sender As ZedGraphControl, menuStrip As ContextMenuStrip, mousePt As Point, objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ' Code added to all ZedGraphs
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    ''' <summary>
    ''' Shared signature of the three two-argument converters, so SetFormat can pick one and apply
    ''' it to every point.
    ''' </summary>
    Private Delegate Function ConversionHelper(value As Double, toBar As Boolean) As Double

    ''' <summary>
    ''' Sets the display fields for the target unit and converts each point from the unit described
    ''' by fromEnglish and withBar. For kPa and bar targets, withBar is forced to match the target.
    ''' For a PSI target, the caller's withBar chooses between the kPa and bar factor. Results are
    ''' rounded through the new format, so with "0" a value of 689.4 becomes 689.
    ''' </summary>
    Private Sub SetFormat(pressureFormat As IDGC2020HD.MetricPressureUnits, fromEnglish As Boolean, tempPPL As PointPairList, Optional withBar As Boolean = False)
        Dim conversion As ConversionHelper = Nothing

        Select Case pressureFormat
            Case IDGC2020HD.MetricPressureUnits.PSI
                _x_Value_Format = "0"
                _x_Value_Inc = 1
                _allow_decimal_point = False
                _xAxisLbl = PSI
                _xColumnName = PSI
                conversion = AddressOf ConvertToEnglishWithBar

            Case IDGC2020HD.MetricPressureUnits.kPa
                _x_Value_Format = "0"
                _x_Value_Inc = 7
                _allow_decimal_point = False
                _xAxisLbl = kPA
                _xColumnName = kPA
                withBar = False
                If (fromEnglish) Then
                    conversion = AddressOf Me.ConvertToMetricWithBar
                Else
                    conversion = AddressOf Me.ConvertBarandkPa
                End If

            Case IDGC2020HD.MetricPressureUnits.Bar
                _x_Value_Format = "0.0"
                _x_Value_Inc = 0.1
                _allow_decimal_point = True
                _xAxisLbl = bar
                _xColumnName = bar
                withBar = True
                If (fromEnglish) Then
                    conversion = AddressOf Me.ConvertToMetricWithBar
                Else
                    conversion = AddressOf Me.ConvertBarandkPa
                End If
        End Select

        If (Not (conversion Is Nothing)) Then
            For Each p As PointPair In tempPPL
                'first, convert it to sender system units then round the value
                p.X = CDbl(Format(conversion(p.X, withBar), _x_Value_Format))
            Next
        End If
    End Sub

    Private Function ConvertToBar(value As Double) As Double
        Return value / 14.5
    End Function

    Private Function ConvertTokPa(value As Double) As Double
        Return value / 0.145
    End Function

End Class
