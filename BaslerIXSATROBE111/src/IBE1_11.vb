' Defines what an application exposes: per-circuit CT modes, Ethernet and RS-485 style options,
' rules and a not-applicable text, plus enums for style choices and style-number positions.
Imports Basler.IXSATRO.ScreenLibrary

Public Interface IBE1_11


    Enum MOverlayStyle
        OriginalMHMIOverlay
        ConfigurableHMIOverlay
    End Enum

    Enum EthernetOptions
        NoEthernet
        BestNetPlus
        Modbus
        DNP
        Modbus_and_DNP
        IEC_61850
    End Enum

    Enum RS485Options
        None
        Modbus
        DNP
    End Enum

    ''' <summary>
    ''' Omitting circuit queries circuit 1.
    ''' </summary>
    ReadOnly Property PhaseCurrentMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode

    ReadOnly Property GroundCurrentMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode

    ReadOnly Property EthernetStyleOption As EthernetOptions

    ReadOnly Property RS485StyleOption As RS485Options

    ReadOnly Property Rules As AppRules

    ReadOnly Property NotApplicableString As String

    Enum BuildConfig
        None = 0
        MOverlayStyle = 1
    End Enum

    Enum StyleNumberPart
        ''' <summary>
        ''' FirstIndex and Application share the value 7, and later members count up by one, so
        ''' PhaseCurrent is 8 and Firmware is 19.
        ''' </summary>
        FirstIndex = 7
        Application = 7
        PhaseCurrent
        GroundCurrent
        PowerSupply
        RS485
        Ethernet
        CaseType
        AlarmContact
        Option1
        NetworkConnection
        Language
        Option2
        Firmware
    End Enum
End Interface
