''' <summary>
''' Contract for the logic compiler. MyFileHandler gives callers the same temporary files and logs
''' the compiler writes.
''' </summary>
Public Interface ILogicCompiler

#Region "Properties"

    ReadOnly Property MyFileHandler() As ICompilerFileHandler
    ''' <summary>
    ''' Original2020Released is 0 and LatestVersion is 1. The names the device rules use stand for
    ''' these two: V2 (the original release's code) for Original2020Released, V3 and LogicWorks for
    ''' LatestVersion.
    ''' </summary>
    Enum CompilerVersion
        Original2020Released
        LatestVersion
        V2 = Original2020Released
        V3 = LatestVersion
        LogicWorks = LatestVersion
    End Enum
    ''' <summary>
    ''' Normal is first, so its value is 0. It is also the default compileMode for PartialCompile
    ''' and Compile.
    ''' </summary>
    Enum CompilerModes
        'Developer is used when we need unique code or compilation that is only needed when debugging the compiler.
        'This is the only mode where checkpoints, defined in DevHelper.vb, are enabled.
        Normal
        Debug
        ConJoined
        Test
        Developer
    End Enum
    ReadOnly Property LastPhaseCompleted() As Integer
    ''' <summary>
    ''' Returns a Boolean, unlike Compile, which is a Sub.
    ''' </summary>
    Function PartialCompile(ByVal graphDoc As IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument, Optional ByVal compileMode As CompilerModes = CompilerModes.Normal) As Boolean
    ''' <summary>
    ''' Performs the PLS Logic compilation. Saves serial logic stored in LogicGraphDocument.SerialLogic.
    ''' Saves prime BPIs stored in SettingsGrid of graphDoc to file.
    ''' </summary>
    ''' <param name="graphDoc">The document containing compiler settings, the logic, serial logic, and the File Handler</param>
    ''' <param name="quietMode">Indicates whether warnings should be displayed or not.</param>
    Overloads Sub Compile(ByVal graphDoc As IXSATRO.LogicLibrary.BaslerGoObjects.LogicGraphDocument, Optional ByVal compileMode As CompilerModes = CompilerModes.Normal, Optional ByVal quietMode As Boolean = False)


    Property DynamicCheckOfMaxPLLevel() As Boolean


#End Region

End Interface
