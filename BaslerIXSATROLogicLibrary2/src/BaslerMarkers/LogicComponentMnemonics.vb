' Enumerates the kinds of logic diagram component. Members get implicit Integer values from zero
' in declaration order, so Buffer is 0 and AndGate is 1.
Namespace BaslerMarkers
''' <summary>
''' Mnemonics used for Logic component BComponentClass
''' </summary>
''' <remarks></remarks>
Public Enum LogicComponentMnemonics
    ''' <summary>
    ''' Inserting or reordering members changes the number of every later member.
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
    ToggleLatch
    Spr2
    Spr3
    StealthBuffer
    HardwareOrGate
    FixedZero
    FixedOne
    PowerUpInitialize
    SetGroupChange
    FixedZeroCustom
    FixedOneCustom
    ''' <summary>
    ''' The underscore is required because Visual Basic identifiers cannot begin with a digit.
    ''' </summary>
    _61850OutputConnector
    _61850HardwareOutput
    LCROutputConnector
    PhysicalInput
    RemoteInput
    VirtualInput
    StatusInput
    _61850Input
    _61850Output
    CtrlRelayInput
    OffPageInput
    PhysicalOutput
    RemoteOutput
    LCRHardwareOutput
    PhysicalOutputConnector
    PhysicalHardwareOutput
    RemoteOutputConnector
    RemoteHardwareOutput
    OffPageOutput
    CtrlRelayOutput
    SenderFail
    PreAlarm
    Alarm
    Target
    CommentBlock
    FunctionBlock
End Enum
End Namespace
