Public Interface ICustomCurveApp

  ''' <summary>
  ''' Distinct from IRegulation.Range: this one exposes properties Minimum and Maximum, not fields
  ''' Min and Max.
  ''' </summary>
  Structure Range

    Public Property Minimum() As Double
    Public Property Maximum() As Double

  End Structure

#Region " Methods "

  Function LoadCurveFromMemory(tableType As TableCurveTypeEnum, tableNum As Integer, tagInfo As String) As ZedGraph.PointPairList

  Function GetAxisRange(tableType As TableCurveTypeEnum, tableNum As Integer, axisType As AxisEnum) As Range

  ''' <summary>
  ''' tableType and tableNum select the table. totalPoints and invalidValue travel with the
  ''' points.
  ''' </summary>
  Function SendAndSaveCurve(ByVal tableType As TableCurveTypeEnum, _
                            ByVal tableNum As Integer, _
                            ByVal points As ZedGraph.PointPairList, _
                            ByVal sendAndSaveDel As MainLibrary.BaseDomain.SendAndSaveDelegate, _
                            totalPoints As Integer, invalidValue As String) As Boolean

#End Region 'Methods

#Region " Enumerations "

  Enum AxisEnum
    XAxis
    YAxis
    X = XAxis
  End Enum

  ''' <summary>
  ''' Values 0 to 7 in declaration order. The leading underscore allows a name starting with a
  ''' digit.
  ''' </summary>
  Enum TableCurveTypeEnum

    _51PickupCurve
    _51ResetCurve
    ThermalCurve
    UELCurve
    OverVoltPickupCurve
    OverVoltResetCurve
    UnderVoltPickupCurve
    UnderVoltResetCurve
    ' BaslerIXSATROBE111's names for the tables above (its ground 51 table and auxiliary voltage curves are the reset tables).
    Ground51Curve = _51ResetCurve
    OverVoltageAuxiliaryCurve = OverVoltResetCurve
    UnderVoltageAuxiliaryCurve = UnderVoltResetCurve
    Phase51Curve = _51PickupCurve
    Table_Overcurrent = _51PickupCurve
    ThermalOverload1Pickup = ThermalCurve
    Quadratic = ThermalCurve
    OverVoltagePhaseCurve = OverVoltPickupCurve
    OverVoltage = OverVoltPickupCurve
    PickupCurve = OverVoltPickupCurve
    ResetCurve = OverVoltResetCurve
    Custom_Type_V5 = OverVoltResetCurve
    TailAndTimeCurve_PickupTime59x = OverVoltPickupCurve
    TailAndTimeCurve_ResetTime59x = OverVoltResetCurve
    UnderVoltagePhaseCurve = UnderVoltPickupCurve
    Element27Pickup = UnderVoltPickupCurve
    Custom_Type_V6 = UnderVoltPickupCurve
    Element27Reset = UnderVoltResetCurve
    Custom_Type_V7 = UnderVoltResetCurve
    ' Names plug-ins use for the 51 tables: the pickup curve, and the reset curve below pickup.
    Curve51 = _51PickupCurve
    MinCurve51 = _51ResetCurve
    ' Names the BaslerIXSATRODGC2020HD domain and 51 screen use: protection (pickup) and TDC (reset) tables.
    Pickup = _51PickupCurve
    ProtectionCurves = _51PickupCurve
    Reset = _51ResetCurve
    TDCCurves = _51ResetCurve

  End Enum

  Enum TimeCurveTypeEnum
    OverCurrent
    OverVoltage
    UnderVoltage
    Curve51 = OverCurrent
    Ph51 = OverCurrent
  End Enum

#End Region 'Enumerations

End Interface
