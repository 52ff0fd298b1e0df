' Scales per-unit values to and from engineering units for a generator, two buses and a fourth
' source, using rated data read from application settings through the IApplication passed to the
' constructor. The same object is also cast to IDGC2020HD for battery, frequency, connection and
' current-transformer values. The rated getters build on one another: kW and power factor give
' kVA, then kVAR and phase amps, and primary amps over a current ratio give secondary amps. Each
' conversion function first raises GetSourceConnection so a handler can name the source for the
' control, then multiplies e.Value by the matching base, or divides when e.Undo is set.
Imports Basler.IXSATRO.CustomControls
Imports BatteryVoltages = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.BatteryVoltages
Imports GeneratorConnectionModes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.GeneratorConnectionModes
Imports RatedFrequencyModes = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.RatedFrequencyModes
Imports SourceConfiguration = Basler.IXSATRO.DGC_2020HD.IDGC2020HD.SourceConfiguration
Imports Basler.IXSATRO.MainLibrary

Public Class PerUnitConversionHelper

#Region "Vars"

    ''' <summary>
    ''' Used for every setting lookup; settings come back as strings and are parsed with CDbl, so a
    ''' non-numeric setting raises InvalidCastException.
    ''' </summary>
    Private ReadOnly _app As IApplication
    ''' <summary>
    ''' The same object as _app, typed as IDGC2020HD for the enum-valued device properties.
    ''' </summary>
    Private ReadOnly _plugin As IDGC2020HD

#End Region

#Region "Events"

    ''' <summary>
    ''' Handlers set sourceConnection through ByRef from currentControlName; if no handler sets it,
    ''' the value stays at the Unknown that the caller started with.
    ''' </summary>
    Friend Event GetSourceConnection(ByVal sender As Object, currentControlName As String, ByRef sourceConnection As SourceConfiguration)

#End Region

#Region "Constructor"

    Public Sub New(ByVal app As IApplication)

        _app = app
        ' CType to an interface throws InvalidCastException when app does not implement
        ' IDGC2020HD, so only a DGC-2020HD application can build this helper.
        _plugin = CType(app, IDGC2020HD)

    End Sub

#End Region

#Region "Constant Getters"

    Public ReadOnly Property BatteryVoltage As Double
        Get
            ' Any value other than the two listed enum members gives a base of 0.
            Select Case _plugin.BatteryVoltage
                Case BatteryVoltages._12V
                    Return 12
                Case BatteryVoltages._24V
                    Return 24
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    Public ReadOnly Property RatedFrequency As Double
        Get

            ' Anything other than _50Hz, including an unset value, is treated as 60.
            If _plugin.RatedFrequency = RatedFrequencyModes._50Hz Then
                Return 50
            Else
                Return 60
            End If
        End Get
    End Property

    Public ReadOnly Property RatedRpm As Double
        Get
            Return CDbl(_app.GetSettingValueByKey("500000009"))
        End Get
    End Property

#End Region

#Region "Functions"

    Private ReadOnly Property CtRatioIGMode As Double
        Get
            ' Unlike CtRatio, this ratio does not depend on the source; it is shared by every
            ' RatedSecondaryGroundAmps call.
            Return CDbl(_app.GetSettingValueByKey("507000102")) / CType(_plugin.CT, Integer)
        End Get
    End Property

    ''' <summary>
    ''' The default property, so helper(source) returns this ratio; any source not listed, such as
    ''' Unknown, keeps the starting ratio of 1 instead of throwing.
    ''' </summary>
    Default Public ReadOnly Property CtRatio(ByVal source As SourceConfiguration) As Double
        Get
            Dim ratio As Double = 1

            Select Case source
                Case SourceConfiguration.Bus1
                    ratio = CDbl(_app.GetSettingValueByKey("502000102")) / CType(_plugin.CT, Integer)
                Case SourceConfiguration.Bus2
                    ratio = CDbl(_app.GetSettingValueByKey("502000202")) / CType(_plugin.CT, Integer)
                Case SourceConfiguration.Generator
                    ratio = CDbl(_app.GetSettingValueByKey("502000002")) / CType(_plugin.CT, Integer)
                Case SourceConfiguration._87G
                    ratio = CDbl(_app.GetSettingValueByKey("502000302")) / CType(_plugin.CT, Integer)
            End Select

            Return ratio
        End Get
    End Property

    ReadOnly Property RatedKva(ByVal source As SourceConfiguration) As Double
        Get
            ' Apparent power is real power over power factor; for example 100 kW at 0.8 PF gives
            ' 125 kVA.
            Return RatedKw(source) / RatedPf(source)
        End Get
    End Property

    ReadOnly Property RatedKvar(ByVal source As SourceConfiguration) As Double
        Get
            ' The power triangle gives the reactive side: sqrt(125^2 - 100^2) = 75 kVAR for the
            ' example above. A power factor above 1 makes the square root argument negative and
            ' the result NaN.
            Return Math.Sqrt((RatedKva(source) ^ 2) - (RatedKw(source) ^ 2))
        End Get
    End Property

    ReadOnly Property RatedKw(ByVal source As SourceConfiguration) As Double
        Get
            Dim value As String = String.Empty
            Select Case source
                Case SourceConfiguration.Bus1
                    value = _app.GetSettingValueByKey("503000104")
                Case SourceConfiguration.Bus2
                    value = _app.GetSettingValueByKey("503000204")
                Case SourceConfiguration.Generator
                    value = _app.GetSettingValueByKey("503000004")
                Case Else
                    ' Only Bus1, Bus2 and Generator have rated kW settings, so Unknown and _87G
                    ' end here, as they do in RatedPf, RatedVolts and VtRatio.
                    Throw New ArgumentException(String.Format("source {0} is not valid", source))
            End Select

            Return CDbl(value)
        End Get
    End Property

    ReadOnly Property RatedPf(ByVal source As SourceConfiguration) As Double
        Get
            Dim value As String = String.Empty
            Select Case source
                Case SourceConfiguration.Bus1
                    value = _app.GetSettingValueByKey("503000103")
                Case SourceConfiguration.Bus2
                    value = _app.GetSettingValueByKey("503000203")
                Case SourceConfiguration.Generator
                    value = _app.GetSettingValueByKey("503000003")
                Case Else
                    Throw New ArgumentException(String.Format("source {0} is not valid", source))
            End Select

            Return CDbl(value)
        End Get
    End Property

    ReadOnly Property RatedPhaseAmps(ByVal source As SourceConfiguration) As Double
        Get
            Dim amps As Double

            Dim connection As GeneratorConnectionModes = _plugin.BusVoltageConnection(source)
            ' A connection value of 0 is handled like single phase, where I = 1000 * kVA / V; for
            ' example 125 kVA at 480 V gives about 260.4 A.
            If connection = 0 OrElse connection = GeneratorConnectionModes._1PhaseAC Then
                amps = 1000 * RatedKva(source) / RatedVolts(source)
            Else
                'if used with neutral make this line! (2 * line)
                amps = 1000 * RatedKva(source) / (RatedVolts(source) * Math.Sqrt(3))
            End If

            Return amps
        End Get
    End Property

    ReadOnly Property RatedSecondaryGroundAmps(ByVal source As SourceConfiguration) As Double
        Get
            ' Primary amps are rounded to whole amps before the division; for example 150.35 A
            ' becomes 150, and with a ratio of 30 this gives 5.
            Return Math.Round(RatedPhaseAmps(source)) / CtRatioIGMode
        End Get
    End Property

    ReadOnly Property RatedSecondaryPhaseAmps(ByVal source As SourceConfiguration) As Double
        Get
            ' Same rounding as the ground value, but divided by the per-source CtRatio, which is 1
            ' for unlisted sources.
            Return Math.Round(RatedPhaseAmps(source)) / CtRatio(source)
        End Get
    End Property

    ReadOnly Property RatedVolts(ByVal source As SourceConfiguration) As Double
        Get
            Dim value As String = String.Empty
            Select Case source
                Case SourceConfiguration.Bus1
                    value = _app.GetSettingValueByKey("501000104")
                Case SourceConfiguration.Bus2
                    value = _app.GetSettingValueByKey("501000204")
                Case SourceConfiguration.Generator
                    value = _app.GetSettingValueByKey("501000004")
                Case Else
                    Throw New ArgumentException(String.Format("source {0} is not valid", source))
            End Select

            Return CDbl(value)
        End Get
    End Property

    ReadOnly Property RatedSecondaryVolts(ByVal source As SourceConfiguration) As Double
        Get
            ' For example 480 V with a VT ratio of 4 gives 120 V on the secondary.
            Return RatedVolts(source) / VtRatio(source)
        End Get
    End Property

    Private ReadOnly Property VtRatio(ByVal source As SourceConfiguration) As Double
        Get
            Dim ratio As Double = 1

            Select Case source
                Case SourceConfiguration.Bus1
                    ' Each ratio is one setting divided by another; for example 480 / 120 gives 4.
                    ' A zero in the second setting gives an infinite ratio.
                    ratio = CDbl(_app.GetSettingValueByKey("501000102")) / CDbl(_app.GetSettingValueByKey("501000103"))
                Case SourceConfiguration.Bus2
                    ratio = CDbl(_app.GetSettingValueByKey("501000202")) / CDbl(_app.GetSettingValueByKey("501000203"))
                Case SourceConfiguration.Generator
                    ratio = CDbl(_app.GetSettingValueByKey("501000002")) / CDbl(_app.GetSettingValueByKey("501000003"))
                Case Else
                    Throw New ArgumentException(String.Format("source {0} is not valid", source))
            End Select

            Return ratio
        End Get
    End Property

#End Region

#Region "Conversions"

    ''' <summary>
    ''' Every conversion function follows this pattern: the forward path multiplies e.Value by the
    ''' base, and Undo divides by the same base so a round trip returns the starting value. For
    ''' example, with a 24 V base, 1.1 becomes 26.4 and 26.4 becomes 1.1 again. controlName is
    ''' unused here because the base does not depend on the source.
    ''' </summary>
    Public Function BatteryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / BatteryVoltage
        Else
            Return BatteryVoltage * e.Value
        End If
    End Function

    Public Function RatedFrequencyConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedFrequency
        Else
            Return RatedFrequency * e.Value
        End If
    End Function

    Public Function RatedKvaConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        ' The handler must run before the base is read; if no handler sets the source, it stays
        ' Unknown and RatedKva throws ArgumentException.
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            Return e.Value / RatedKva(source)
        Else
            Return RatedKva(source) * e.Value
        End If
    End Function

    Public Function RatedKvarConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            Return e.Value / RatedKvar(source)
        Else
            Return RatedKvar(source) * e.Value
        End If
    End Function

    Public Function RatedKwConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            Return e.Value / RatedKw(source)
        Else
            Return RatedKw(source) * e.Value
        End If
    End Function

    Public Function RatedPhaseAmpsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            Return e.Value / RatedPhaseAmps(source)
        Else
            Return RatedPhaseAmps(source) * e.Value
        End If
    End Function

    Public Function RatedRpmConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedRpm
        Else
            Return RatedRpm * e.Value
        End If
    End Function

    Public Function RatedVoltsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            Return e.Value / RatedVolts(source)
        Else
            Return RatedVolts(source) * e.Value
        End If
    End Function

    Public Function RatedVoltsLNConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            ' The base is the line-to-neutral voltage, rated volts over sqrt(3); for example 480 V
            ' gives about 277.1 V, so 1.0 per unit becomes 277.1.
            Return e.Value / (RatedVolts(source) / Math.Sqrt(3))
        Else
            Return (RatedVolts(source) / Math.Sqrt(3)) * e.Value
        End If
    End Function

    Public Function RatedSecondaryPhaseAmpsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Decimal
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            ' The Double result is converted with CDec, and this conversion throws
            ' OverflowException for NaN or infinite values, for example when the base is 0.
            Return CDec(e.Value / RatedSecondaryPhaseAmps(source))
        Else
            Return CDec(RatedSecondaryPhaseAmps(source) * e.Value)
        End If
    End Function

    Public Function RatedSecondaryVoltsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        If e.Undo Then
            Return e.Value / RatedSecondaryVolts(source)
        Else
            Return RatedSecondaryVolts(source) * e.Value
        End If
    End Function

    Public Function RatedSecondaryGroundAmpsConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Decimal
        Dim source As SourceConfiguration = SourceConfiguration.Unknown
        RaiseEvent GetSourceConnection(Me, controlName, source)

        ' The base is read once, before the Undo branch, and both branches use that value.
        Dim undesiredControlValue As Double = RatedSecondaryGroundAmps(source)

        If e.Undo Then
            Return CDec(e.Value / undesiredControlValue)
        Else
            Return CDec(undesiredControlValue * e.Value)
        End If
    End Function


#End Region

End Class
