' Names each kind of element a logic diagram can hold, grouped by region into gates and timers,
' connectors, inputs, outputs and miscellaneous items such as alarms and comment blocks.
Namespace BaslerMarkers
Public Enum LogicComponentMnemonics
#Region "Logic Component Mnemonics"

    ''' <summary>
    ''' No member has an explicit value, so each takes the next integer in declaration order across
    ''' all regions. Buffer is 0 and FixedOneCustom is 25, and adding a member mid-list renumbers
    ''' all that follow.
    ''' </summary>
    Buffer
    AndGate
    OrGate
    XOrGate
    NotGate
    Counter
    PickupTimer
    DropOutTimer
    FallingEdge
    RisingEdge
    SetPriorityLatch
    ResetPriorityLatch
    NAndGate
    NOrGate
    XNOrGate
    Spr1
    Spr2
    Spr3
    Spr4
    HardwareOrGate
    FixedZero
    FixedOne
    PowerUpInitialize
    SetGroupChange
    FixedZeroCustom
    FixedOneCustom
#End Region
#Region "Logic Component Outputs"

    ''' <summary>
    ''' A Visual Basic identifier cannot begin with a digit, so the 61850 names carry a leading
    ''' underscore.
    ''' </summary>
    _61850OutputConnector
    _61850HardwareOutput
    LCROutputConnector
#End Region
#Region "Logic Component Inputs"

    PhysicalInput
    RemoteInput
    VirtualInput
    StatusInput
    _61850Input
    _61850Output
    CtrlRelayInput
    OffPageInput
#End Region
#Region "Output Components"

    PhysicalOutput
    RemoteOutput
    LCRHardwareOutput
    PhysicalOutputConnector
    PhysicalHardwareOutput
    RemoteOutputConnector
    RemoteHardwareOutput
    OffPageOutput
    CtrlRelayOutput
#End Region
#Region "Miscellaneous Components"

    SenderFail
    PreAlarm
    Alarm
    Target
    CommentBlock
    FunctionBlock
#End Region

End Enum

End Namespace
