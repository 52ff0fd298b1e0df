' Declares a contract with no logic of its own: implementers supply style-number positions,
' communication options, rule and current-mode lookups, key and file-path strings, and a
' diagnostics flag with methods that refresh controls to match it.
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Interface IPCS_250

#Region "Enumerations"

    ''' <summary>
    ''' Members after FirstIndex each take the previous value plus one, so Listing is 8 and Language
    ''' is 16.
    ''' </summary>
    Enum StyleNumberPart
        FirstIndex = 8
        Listing = FirstIndex '8
        Transformer '9
        Input '10
        Ground '11
        NumDcInputs '12
        Output '13
        HMI '14
        Communication '15
        Language '16
    End Enum

    Enum CommunicationOptions
        ''' <summary>
        ''' No member has the value 2, so casting 2 to this enum yields an unnamed value.
        ''' </summary>
        Modbus = 1
        Modbus_and_DNP = 3
    End Enum

#End Region 'enumerations

#Region "Properties"

    ReadOnly Property Rules() As AppRules
    ''' <summary>
    ''' Callers that omit circuit get circuit 1.
    ''' </summary>
    ReadOnly Property PhaseCurrentMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode
    ReadOnly Property GroundCurrentMode(Optional ByVal circuit As Integer = 1) As ICtApp.CtMode
    ReadOnly Property CommunicationStyleOption() As CommunicationOptions
    ReadOnly Property NotApplicableString() As String
    ReadOnly Property ConfigKey() As String
    ReadOnly Property DatKey() As String
    ReadOnly Property DebugKey() As String
    ReadOnly Property ConfigFile() As String
    ReadOnly Property DatFile() As String
    ReadOnly Property DebugFile() As String
    ReadOnly Property LogDirectory() As String
    ''' <summary>
    ''' This is the only property here that callers can set.
    ''' </summary>
    Property DiagnosticsMode() As Boolean

#End Region 'properties

#Region "Methods"

    ''' <summary>
    ''' When isMetering is omitted it is False.
    ''' </summary>
    Sub RefreshDiagnosticsControl(ByVal ctrl As System.Windows.Forms.Control, ByVal isDiagMode As Boolean, Optional ByVal isMetering As Boolean = False)
    Sub RefreshDiagnosticsControls(ByVal view As BaseView, ByVal controls() As String)


#End Region 'methods
End Interface
