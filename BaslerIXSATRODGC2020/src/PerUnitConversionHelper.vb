''' <summary>
''' Converts values between per-unit and engineering units, using rated quantities that are read
''' fresh from the application's settings on every access. The same application object is used both
''' as IApplication, for keyed setting reads, and as IDGC2020, for the CT, frequency and connection
''' modes. Derived quantities chain through the base ones: kVA comes from kW and PF, and secondary
''' amps come from phase amps and the CT ratio, so a settings change takes effect on the next call.
''' Each Conversion function divides by its base when Undo is set and multiplies otherwise, so the
''' two directions reverse each other.
''' </summary>
Public Class PerUnitConversionHelper
    Private _app As MainLibrary.IApplication
    Private _dgc2020 As IDGC2020

    Public Sub New(ByVal app As MainLibrary.IApplication)
        _app = app
        ' The application object must also implement IDGC2020, or CType throws
        ' InvalidCastException here at construction.
        _dgc2020 = CType(app, IDGC2020)
    End Sub

    Public ReadOnly Property GenPrimaryCT() As Double
        Get
            Return CDbl(_app.GetSettingValueByKey("458773"))
        End Get
    End Property

    Public ReadOnly Property CtRatio() As Double
        Get
            ' The setting string is converted with CDbl and divided by the integer value of the CT
            ' mode; for example 500 / 5 gives 100. A CT value of 0 gives Infinity rather than an
            ' exception, because the division is done in Double.
            Return GenPrimaryCT / CInt(_dgc2020.CT)
        End Get
    End Property

    Public ReadOnly Property VtRatio() As Double
        Get
            Dim vtPrimary As String = _app.GetSettingValueByKey("458771")
            Dim vtSecondary As String = _app.GetSettingValueByKey("458772")
            ' The primary setting is divided by the secondary; for example 4160 / 120 gives about
            ' 34.67. A setting that cannot be parsed makes CDbl throw InvalidCastException.
            Return CDbl(vtPrimary) / CDbl(vtSecondary)
        End Get
    End Property

    Public ReadOnly Property BusVtRatio() As Double
        Get
            Dim vtPrimary As String = _app.GetSettingValueByKey("458774")
            Dim vtSecondary As String = _app.GetSettingValueByKey("458775")
            Return CDbl(vtPrimary) / CDbl(vtSecondary)
        End Get
    End Property

    Public ReadOnly Property BatteryVoltage() As Double
        Get
            ' The setting 0 selects 12 V, and any other integer value selects 24 V.
            Select Case CInt(_app.GetSettingValueByKey("458756"))
                Case 0
                    Return 12.0
                Case Else
                    Return 24.0
            End Select
        End Get
    End Property

    Public ReadOnly Property RatedFrequency() As Double
        Get
            ' Outside the 50/60 mode the result is always 400 Hz; inside it, index 0 of
            ' RatedFrequency selects 50 Hz when it is 0 and 60 Hz otherwise.
            If _dgc2020.GenFrequency = IDGC2020.GenFrequencyModes._5060 Then
                If CInt(_dgc2020.RatedFrequency(0)) = 0 Then
                    Return 50.0
                Else
                    Return 60.0
                End If
            Else
                Return 400.0
            End If
        End Get
    End Property

    Public ReadOnly Property RatedKva() As Double
        Get
            ' For example, 100 kW at 0.8 PF gives 125 kVA. A PF of 0 gives Infinity.
            Return RatedKw / RatedPf
        End Get
    End Property

    Public ReadOnly Property RatedKvar() As Double
        Get
            ' This continues the power-triangle example: sqrt(125² − 100²) = 75 kvar. A PF above 1
            ' makes the term negative, so the result is NaN.
            Return Math.Sqrt((RatedKva ^ 2) - (RatedKw ^ 2))
        End Get
    End Property

    Public ReadOnly Property RatedKw() As Double
        Get
            Return CDbl(_app.GetSettingValueByKey("458784"))
        End Get
    End Property

    Public ReadOnly Property RatedPf() As Double
        Get
            Return CDbl(_app.GetSettingValueByKey("458816"))
        End Get
    End Property

    Public ReadOnly Property RatedPhaseAmps() As Double
        Get
            ' Both single-phase connection modes skip the √3 factor: 125 kVA at 480 V gives 260.4
            ' A. Every other mode divides by 480·√3, which gives 150.4 A.
            If (_dgc2020.GeneratorConnection(0) = IDGC2020.GeneratorConnectionModes._1PhaseAB) Or (_dgc2020.GeneratorConnection(0) = IDGC2020.GeneratorConnectionModes._1PhaseAC) Then
                Return 1000.0 * RatedKva / RatedVolts
            Else
                Return 1000.0 * RatedKva / (RatedVolts * Math.Sqrt(3))
            End If
        End Get
    End Property

    Public ReadOnly Property RatedRpm() As Double
        Get
            Return CDbl(_app.GetSettingValueByKey("458785"))
        End Get
    End Property

    Public ReadOnly Property RatedVolts() As Double
        Get
            Return CDbl(_app.GetSettingValueByKey("458753"))
        End Get
    End Property

    Public ReadOnly Property RatedVoltsLN() As Double
        Get
            ' The line-to-line value divided by √3 gives line-to-neutral; for example 480 V gives
            ' about 277.1 V.
            Return RatedVolts / Math.Sqrt(3)
        End Get
    End Property

    Public ReadOnly Property RatedSecondaryPhaseAmps() As Double
        Get
            ' The primary rated amps are scaled down by the CT ratio; for example 150.4 A with a
            ' ratio of 100 gives 1.504 A.
            Return RatedPhaseAmps / CtRatio
        End Get
    End Property

    Public ReadOnly Property RatedSecondaryVolts() As Double
        Get
            Return RatedVolts / VtRatio
        End Get
    End Property

    Public Function BatteryVoltageConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            ' Undo turns an engineering value back into per unit; for example 21.6 V on a 24 V
            ' system gives 0.9.
            Return e.Value / BatteryVoltage
        Else
            ' The forward direction turns per unit into engineering units; for example 0.9 × 24
            ' gives 21.6 V.
            Return BatteryVoltage * e.Value
        End If
    End Function

    Public Function RatedFrequencyConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedFrequency
        Else
            Return RatedFrequency * e.Value
        End If
    End Function

    Public Function RatedKvaConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedKva
        Else
            Return RatedKva * e.Value
        End If
    End Function

    Public Function RatedKvarConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedKvar
        Else
            Return RatedKvar * e.Value
        End If
    End Function

    Public Function RatedKwConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedKw
        Else
            Return RatedKw * e.Value
        End If
    End Function

    Public Function RatedPfConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedPf
        Else
            Return RatedPf * e.Value
        End If
    End Function

    Public Function RatedPhaseAmpsConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedPhaseAmps
        Else
            Return RatedPhaseAmps * e.Value
        End If
    End Function

    Public Function RatedRpmConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedRpm
        Else
            Return RatedRpm * e.Value
        End If
    End Function

    Public Function RatedVoltsConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedVolts
        Else
            Return RatedVolts * e.Value
        End If
    End Function

    Public Function RatedVoltsLNConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedVoltsLN
        Else
            Return RatedVoltsLN * e.Value
        End If
    End Function

    Public Function RatedSecondaryPhaseAmpsConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedSecondaryPhaseAmps
        Else
            Return RatedSecondaryPhaseAmps * e.Value
        End If
    End Function

    Public Function RatedSecondaryVoltsConversion(ByVal controlName As String, ByVal e As CustomControls.SpecialConversionEventArgs) As Double
        If e.Undo Then
            Return e.Value / RatedSecondaryVolts
        Else
            Return RatedSecondaryVolts * e.Value
        End If
    End Function

End Class
