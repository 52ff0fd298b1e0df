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
    ' Names plug-ins use for the 51 tables: the pickup curve, and the reset curve below pickup.
    Curve51 = _51PickupCurve
    MinCurve51 = _51ResetCurve

  End Enum

  Enum TimeCurveTypeEnum
    OverCurrent
    OverVoltage
    UnderVoltage
    Curve51 = OverCurrent
  End Enum

#End Region 'Enumerations

End Interface
