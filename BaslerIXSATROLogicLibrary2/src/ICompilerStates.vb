''' <summary>
''' Interface for the Compile Status object
''' </summary>
Public Interface ICompilerStates

#Region " Constants/enums "

    ''' <summary>
    ''' Enumeration for Compiler Status
    ''' </summary>
    ''' <remarks></remarks>
    Enum CompilerStatus
        ''' <summary>
        ''' Initializing is set to -1, so Ready is 0 and an unassigned CompilerStatus reads as Ready
        ''' rather than Initializing.
        ''' </summary>
        Initializing = -1   'Before the compiler has been run
        Ready               'Ready to run next compile
        Exploring           'Running the Explorer part of the compiler
        Vacationing         'Running the Vacationer part of the compiler
        Optimizing          'Running the Optimizer part of the compiler
        ''' <summary>
        ''' Complete (4) is its own value, apart from Success (5), Failed (6) and Aborted (7).
        ''' </summary>
        Complete            'The compile has completed, successfully or not
        Success             'The compile completed successfully
        Failed              'The compiler failed
        Aborted             'The compiler had an error that caused it to abort
    End Enum

    ''' <summary>
    ''' Numbering is implicit: Phase0 is 0, Explorer 1, Tourist 2 and Optimize 3.
    ''' </summary>
    Enum CompilerPhases
        Phase0          '"BP hookup proc"
        Explorer
        Tourist
        Optimize        ' "Optimize.Run()"
    End Enum

    ''' <summary>
    ''' Enumeration for PLC Code generation reasons for success
    ''' </summary>
    ''' <remarks></remarks>
    Enum ReasonsForSuccess
        ''' <summary>
        ''' Unknown is 0, the default for this type, and is distinct from None at 1.
        ''' </summary>
        Unknown
        None
        BlankDiagram
        MaxLevelGood
        NoBadPaths
        RawPLCgood
        BlankPLC
        Simple
        Complicated
    End Enum

    ''' <summary>
    ''' Enumeration for reasons for failure
    ''' </summary>
    Enum ReasonsForFailure
        ''' <summary>
        ''' Implicit numbering runs from Unknown at 0 to phase3error at 17; the group comments mark
        ''' phases but do not change any value.
        ''' </summary>
        Unknown
        UnknownCompilerPrep
        UnknownPartialCompile
        UnknownPhase0
        CouldNotOpenTempFiles
        CouldNotWriteHeadersToTempFiles
        CouldNotClearAndReOpenExplorer
        ' explorer phase
        UnknownPhase1
        MaxLevelTooHigh
        BadPathsFound
        ' tourist phase (level zero plcRawCode file creation
        FromNodeInLinkStackEmpty
        FailedRawPLCwrite
        UnknownPhase2
        phase2error
        ' optimize phase (Create actual plc code file
        MakePLCtestFailed
        ' "Makeplc test"
        PLMisBad
        UnknownPhase3
        phase3error
    End Enum

#End Region

#Region " Properties "

    ''' <summary>
    ''' Property to determine wether this compile is Full (False) or Partial (True) compile.
    ''' </summary>
    ''' <remarks>within a compile cycle, the compile type can change according to the conditions given in SetCompileType().</remarks>
    Property PartialCompile() As Boolean


    ''' <summary>
    ''' Brief is 0, so an unassigned value reads as Brief.
    ''' </summary>
    Enum PLCcodeTypes
        Brief
        Verbose
    End Enum

    Property PLCcodeType() As PLCcodeTypes

    ''' <summary>
    ''' Get/set The last compiler phase that was run
    ''' </summary>
    Property LastPhase() As CompilerPhases

    ''' <summary>
    ''' A read-only Integer next to the settable LastPhase; it cannot be set on its own.
    ''' </summary>
    ReadOnly Property LastPhaseNumber() As Integer

    ''' <summary>
    ''' Get/set Current compiler status
    ''' </summary>
    Property Status() As CompilerStatus


    ''' <summary>
    ''' Get/set Reason for  compiler success
    ''' </summary>
    Property Succeed() As ReasonsForSuccess
    ''' <summary>
    ''' Get/set Reason for compiler failure
    ''' </summary>
    Property Fail() As ReasonsForFailure

#End Region

End Interface
