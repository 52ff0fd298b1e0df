''' <summary>
''' What the DECS-150 domain offers its controllers, rules and dialogs beyond the shared application
''' interfaces: the current output read from the style number, the USB power only mode and the
''' registered metering switches.
''' </summary>
Public Interface IDECS_150

    ReadOnly Property CurrentOutput() As CurrentOutputType

    ''' <summary>Set while the device runs from USB power alone.</summary>
    Property UsbPowerMode() As Boolean

    ''' <summary>True when UsbPowerMode is set and a device is connected.</summary>
    Function DeviceInUsbPowerMode() As Boolean

    Property EnableRegisteredMetering() As Boolean

    Property EnableRegisteredBinaryPoints() As Boolean

    ''' <summary>The configurable element labels from the live values (Runtime) or the settings.</summary>
    Default ReadOnly Property ConfigurableElementLabels(dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String()

    ''' <summary>
    ''' The current output option, the last style character (StyleNumber.Option9), parsed by name:
    ''' S standard, R reduced field current.
    ''' </summary>
    Enum CurrentOutputType
        S
        R
    End Enum

    ''' <summary>
    ''' Parts of a style number "DECS-150-ccccccccc". Parts above 9 are the option characters after
    ''' the second dash, CT (10) at index 0 to Option9 (18) at index 8; Model compares the second
    ''' dash segment.
    ''' </summary>
    Enum StyleNumberPart
        Model = 1
        CT = 10
        Controls = 11
        Protection = 12
        USB = 13
        Orientation = 14
        Option6 = 15
        Option7 = 16
        Option8 = 17
        Option9 = 18
    End Enum

    ''' <summary>
    ''' The setup parameter of a configurable protection element ("ConfigProtN.ParamSelection"), by
    ''' position: the order of the device's parameter list.
    ''' </summary>
    Enum ConfigProtectionParams
        GenVab
        GenVbc
        GenVca
        GenVavg
        BusHz
        BusVab
        Bus1Vbc
        Bus1Vca
        GenHz
        GenPF
        kWH
        kvarh
        GenIA
        GenIB
        GenIC
        GenIavg
        kW_Tot
        kVA_Tot
        kvar_Tot
        EDM_Ripple
        FieldV
        FieldI
        VAux
        IAux
        SetpointPosn
        TrackingError
        NegSeqV
        NegSeqI
        PosSeqV
        PosSequenceI
        PSSOutput
        AnalogIn1
        AnalogIn2
        AnalogIn3
        AnalogIn4
        AnalogIn5
        AnalogIn6
        AnalogIn7
        AnalogIn8
        RTDIn1
        RTDIn2
        RTDIn3
        RTDIn4
        RTDIn5
        RTDIn6
        RTDIn7
        RTDIn8
        Therm1
        Therm2
        PowerInput
    End Enum

End Interface
