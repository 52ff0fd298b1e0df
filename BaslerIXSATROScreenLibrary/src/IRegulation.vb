' Lets a device supply the regulation logic that the setpoint screens share. This covers the
' selected field, GetDESCMode's integer list, and range updates for setpoint, power-factor,
' minimum and maximum controls from device keys. It also covers validation of PF setpoints and
' rated PF, and the rated current, voltage, kVA, kW and nominal frequency. PFRange holds the
' shared logic: a lower and an upper band plus a tolerance, sorting a value into the lower band
' (0), the upper band (1), between them (-1) or outside them (-2). The enum aliases map several
' devices' names onto the same underlying values.
Imports System.Windows.Forms

Public Interface IRegulation

#Region " Properties "

  ReadOnly Property FieldSelection() As FieldType

#End Region

#Region " Methods "

  Function GetDESCMode(bc As MainLibrary.BaseController) As List(Of Integer)

  Sub UpdateSetpointRange(view As MainLibrary.BaseView, _
                          ctrl As Control, mode As SetpointMode)

  ''' <summary>
  ''' Key-based overload: the caller names the setpoint, rated kVA, minimum and maximum keys instead
  ''' of passing a SetpointMode. UpdateSetpointRangeByKey takes the same keys without a view or
  ''' control.
  ''' </summary>
  Sub UpdateSetpointRange(view As MainLibrary.BaseView, _
                          ctrl As Windows.Forms.Control, _
                          SetpointKey As String, _
                          RatedKVAKey As String, _
                          SetpointMinKey As String, _
                          SetpointMaxKey As String)

  Sub UpdateSetpointRangeByKey(SetpointKey As String, _
                               RatedKVAKey As String, _
                               SetpointMinKey As String, _
                               SetpointMaxKey As String)

  Sub UpdatePFSetpointRange(view As MainLibrary.BaseView, _
                        ctrl As Control, _
                        SetpointKey As String, _
                        SetpointMinKey As String, _
                        SetpointMaxKey As String)


  ''' <summary>
  ''' Each takes the key of the opposite bound: the minimum control is paired with the maximum key,
  ''' and the maximum control with the minimum key.
  ''' </summary>
  Sub UpdateMinRange(view As MainLibrary.BaseView, _
                     minCtrl As Control, _
                     SetpointMaxKey As String)

  Sub UpdateMaxRange(view As MainLibrary.BaseView, _
                     maxCtrl As Control, _
                     SetpointMinKey As String)

  ''' <summary>
  ''' Validates the Power Factor Setpoint.
  ''' </summary>
  ''' <param name="ctl">The CTL.</param>
  ''' <param name="SetpointPFMinKey">The setpoint pf minimum key.</param>
  ''' <param name="SetpointPFMaxKey">The setpoint pf maximum key.</param>
  ''' <param name="e">The <see cref="MainLibrary.ValidatingEventArgs" /> instance containing the event data.</param>
  Sub ValidatePFSetpoint(ctl As CustomControls.INumericControl, _
                           SetpointPFMinKey As String, _
                           SetpointPFMaxKey As String, _
                           e As MainLibrary.ValidatingEventArgs)

  ''' <summary>
  ''' Returns a PFRange for the control from the two PF keys; GetDefaultPFRange returns one without
  ''' any keys.
  ''' </summary>
  Function GetPFSetpointRange(ctl As CustomControls.INumericControl, _
                         SetpointPFMinKey As String, _
                         SetpointPFMaxKey As String) As PFRange

  Function GetDefaultPFRange() As PFRange

  Sub ValidateRatedPF(ctl As CustomControls.INumericControl, _
                      e As MainLibrary.ValidatingEventArgs)

  Function BuildErrorMessage(ByVal pfRange As PFRange, ByVal ctrl As CustomControls.INumericControl) As String


  Function GetRatedCurrent(ByVal type As RatingType) As Double
  Function GetRatedVoltage(ByVal type As RatingType) As Double
  Function GetRatedKVA() As Double
  Function GetRatedKW() As Double
  Function GetNominalFrequency() As Double


#End Region

#Region " Enumerations "

  ''' <summary>
  ''' Only two values exist: every alias equals ExciterField or MainField, so a comparison by value
  ''' cannot tell Exciter, Shunt, Internal or dc apart.
  ''' </summary>
  Enum FieldType
    ExciterField
    MainField
    ' Names the devices and the auto-tune analysis give the same two fields.
    Exciter = ExciterField
    Shunt = ExciterField
    Internal = ExciterField
    GenField = MainField
    dc = ExciterField
    ' The BaslerIXSATRODECS250 gain screen's name for the main field (no derivative gain).
    SerIEEEtfdv = MainField
  End Enum

  ''' <summary>
  ''' BaseVoltage, Primary and Source equal Generator and Continuous equals Field, so a Select Case
  ''' on the value sees only the three base cases.
  ''' </summary>
  Enum RatingType
    Generator
    Bus
    Field
    ' Names the BaslerIXSATRODECS250 screens use: the generator's base, primary and source ratings, the field's continuous rating.
    BaseVoltage = Generator
    Primary = Generator
    Source = Generator
    Continuous = Field
  End Enum

  ''' <summary>
  ''' Base values run from 0 to 23: AVR is 0 and FCR is 6, each with five prepositions, while FVR is
  ''' 12, VAR is 16 and PF is 20, each with three. All named aliases reuse these values.
  ''' </summary>
  Enum SetpointMode
    AVR
    AVR_PP1
    AVR_PP2
    AVR_PP3
    AVR_PP4
    AVR_PP5
    FCR
    FCR_PP1
    FCR_PP2
    FCR_PP3
    FCR_PP4
    FCR_PP5
    FVR
    FVR_PP1
    FVR_PP2
    FVR_PP3
    VAR
    VAR_PP1
    VAR_PP2
    VAR_PP3
    PF
    PF_PP1
    PF_PP2
    PF_PP3
    ' Names the BaslerIXSATRODECS250 screens and domain use: setpoint, then prepositions 1 to 3 (the domain's
    ' AutoCA, ManualCA and Secondary setpoints).
    AVRMode = AVR
    AVRSetpoint = AVR
    AutoCAAVRMode = AVR_PP1
    AVRPreposition1Setpoint = AVR_PP1
    ManualCAAVRMode = AVR_PP2
    AVRPreposition2Setpoint = AVR_PP2
    SecondaryAVRMode = AVR_PP3
    AVRPreposition3Setpoint = AVR_PP3
    FCRMode = FCR
    FCRSetpoint = FCR
    AutoCAFCRMode = FCR_PP1
    FCRPreposition1Setpoint = FCR_PP1
    ManualCAFCRMode = FCR_PP2
    FCRPreposition2Setpoint = FCR_PP2
    SecondaryFCRMode = FCR_PP3
    FCRPreposition3Setpoint = FCR_PP3
    FVRMode = FVR
    FVRSetpoint = FVR
    AutoCAFVRMode = FVR_PP1
    FVRPreposition1Setpoint = FVR_PP1
    ManualCAFVRMode = FVR_PP2
    FVRPreposition2Setpoint = FVR_PP2
    SecondaryFVRMode = FVR_PP3
    FVRPreposition3Setpoint = FVR_PP3
    VARMode = VAR
    MODE_VAR_SETPOINT_VAR = VAR
    AutoCAVARMode = VAR_PP1
    MODE_VAR_SETPOINT_VAR1 = VAR_PP1
    ManualCAVARMode = VAR_PP2
    MODE_VAR_SETPOINT_VAR2 = VAR_PP2
    SecondaryVARMode = VAR_PP3
    MODE_VAR_SETPOINT_VAR3 = VAR_PP3
    PFMode = PF
    MODE_VAR_SETPOINT_PF = PF
    AutoCAPFMode = PF_PP1
    MODE_VAR_SETPOINT_PF1 = PF_PP1
    ManualCAPFMode = PF_PP2
    MODE_VAR_SETPOINT_PF2 = PF_PP2
    SecondaryPFMode = PF_PP3
    MODE_VAR_SETPOINT_PF3 = PF_PP3
    ' Names the BaslerIXSATRODGC2020HD domain uses: manual mode, then the five auto-mode control points. Its PF
    ' modes have five control points, so the last two take new values after PF_PP3.
    Voltage_Manual_Mode = AVR
    Voltage_Auto_Mode_Control_Point_1 = AVR_PP1
    Voltage_Auto_Mode_Control_Point_2 = AVR_PP2
    Voltage_Auto_Mode_Control_Point_3 = AVR_PP3
    Voltage_Auto_Mode_Control_Point_4 = AVR_PP4
    Voltage_Auto_Mode_Control_Point_5 = AVR_PP5
    PF_Manual_Mode = PF
    PF_Auto_Mode_Control_Point_1 = PF_PP1
    PF_Auto_Mode_Control_Point_2 = PF_PP2
    PF_Auto_Mode_Control_Point_3 = PF_PP3
    ''' <summary>
    ''' PF_PP3 is 23, so control points 4 and 5 are 24 and 25, values no base member uses.
    ''' </summary>
    PF_Auto_Mode_Control_Point_4 = PF_PP3 + 1
    PF_Auto_Mode_Control_Point_5 = PF_PP3 + 2
  End Enum

#End Region

#Region "Structures"

  ''' <summary>
  ''' A plain pair of bounds. Min need not be below Max, because IsInBand reverses its test when Max
  ''' is not positive.
  ''' </summary>
  Structure Range
    Public Min As Double
    Public Max As Double
  End Structure

  ''' <summary>
  ''' A class rather than a structure like Range, so a returned PFRange is passed by reference and
  ''' changes to its bands or Tolerance are seen by every holder.
  ''' </summary>
  Class PFRange
    ''' <summary>
    ''' Widens every band edge, and the gap test, by 1e-6, so a value within that distance of an
    ''' edge still counts as inside. The field is public and can be changed per instance.
    ''' </summary>
    Public Tolerance As Double = 0.000001
    Public LowerBand As Range
    Public UpperBand As Range

    ''' <summary>
    ''' When Max &gt; 0 the band runs from Min up to Max. Otherwise it runs from Max up to Min. For
    ''' example, with Min -0.5 and Max -1.0, the value -0.8 passes because -0.8 ≤ -0.5 + tol and
    ''' -0.8 ≥ -1.0 − tol.
    ''' </summary>
    Private Function IsInBand(rng As Range, val As Double) As Boolean
      If (rng.Max > 0.0) Then
        Return val >= (rng.Min - Tolerance) And val <= (rng.Max + Tolerance)
      Else
        Return val <= (rng.Min + Tolerance) And val >= (rng.Max - Tolerance)
      End If
    End Function

    ''' <summary>
    ''' Treats the gap as running from LowerBand.Max up to UpperBand.Min, each end widened by
    ''' Tolerance. It ignores which way the bands run, so this span can overlap a band.
    ''' </summary>
    Private Function IsBetweenBands(val As Double) As Boolean
      Return val <= (UpperBand.Min + Tolerance) And val >= (LowerBand.Max - Tolerance)
    End Function

    Public Function IsInLowerBand(val As Double) As Boolean
      Return IsInBand(LowerBand, val)
    End Function

    Public Function IsInUpperBand(val As Double) As Boolean
      Return IsInBand(UpperBand, val)
    End Function

    ''' <summary>
    ''' The order of tests decides overlaps: the lower band wins over the upper band, and either
    ''' band wins over the gap. For example, with LowerBand (Min -0.5, Max -1.0) and UpperBand (Min
    ''' 0.5, Max 1.0), -0.8 gives 0, 0.7 gives 1, 0.0 gives -1 (it lies between -1.0 and 0.5), and
    ''' 1.2 gives -2.
    ''' </summary>
    Public Function GetBandType(val As Double) As Integer
      If IsInLowerBand(val) Then
        Return 0
      ElseIf IsInUpperBand(val) Then
        Return 1
      ElseIf IsBetweenBands(val) Then
        Return -1
      Else
        Return -2
      End If
    End Function
  End Class


#End Region

End Interface
