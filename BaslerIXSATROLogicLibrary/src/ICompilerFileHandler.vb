''' <summary>
''' Defines the contract for the logic compiler's text files: the temporary and output files, the
''' logs and up to twenty intermediate code files. The Files enum picks one file for the members
''' that take a SourceSwitch, and the read-only name properties expose each file's name. Callers can
''' write through WriteStuff or take the StreamWriter itself, read raw and intermediate code back
''' through StreamReaders, and close files one at a time or as a set. FilesAreOpen lets a caller
''' check the open state before writing.
''' </summary>
Public Interface ICompilerFileHandler

    ''' <summary>
    ''' Values are positional from CalcList = 0, so PLCintermediate1 is 17, PLCintermediate20 is 36
    ''' and PLCintermediateFile is 37; inserting a value shifts every later one.
    ''' </summary>
    Enum Files
        CalcList
        NetListCalc
        NetListPL
        PLCText
        PathFinder1
        PathFinder2
        PathFinderOutput
        PLCRawCode
        PLCIntermediateCode
        PLCCode
        TouristLog
        PathRepository
        PathsStore
        GatesStore
        DecoratorLog
        CompilerLog
        OptimizerLog
        PLCintermediate1
        PLCintermediate2
        PLCintermediate3
        PLCintermediate4
        PLCintermediate5
        PLCintermediate6
        PLCintermediate7
        PLCintermediate8
        PLCintermediate9
        PLCintermediate10
        PLCintermediate11
        PLCintermediate12
        PLCintermediate13
        PLCintermediate14
        PLCintermediate15
        PLCintermediate16
        PLCintermediate17
        PLCintermediate18
        PLCintermediate19
        PLCintermediate20
        PLCintermediateFile
    End Enum


#Region "Logic Compiler Temporary File Names"

    ''' <summary>
    ''' Read-only: each file name is fixed by the implementer and cannot be set through this
    ''' interface.
    ''' </summary>
    ReadOnly Property CalcListFileName() As String
    ReadOnly Property NetListCalcFileName() As String
    ReadOnly Property NetListPLFileName() As String
    ReadOnly Property TouristLogFileName() As String
    ReadOnly Property PathFinder1FileName() As String
    ReadOnly Property PathFinder2FileName() As String
    ReadOnly Property PathFinderOutputFileName() As String
    ReadOnly Property PathRepositoryFileName() As String
    ReadOnly Property GatesStoreFileName() As String
    ReadOnly Property plcTextFileName() As String
    ReadOnly Property plcRawCodeFileName() As String
    ReadOnly Property plcIntermediateCodeFileName() As String
    ReadOnly Property plcCodeFileName() As String
    ReadOnly Property decoratorLogFileName() As String
    ReadOnly Property compilerLogFileName() As String
    ReadOnly Property optimizerLogFileName() As String
#End Region
    ''' <summary>
    ''' The twenty numbered names line up with the PLCintermediate1 to PLCintermediate20 values of
    ''' Files.
    ''' </summary>
    ReadOnly Property plcIntermediate1FileName() As String
    ReadOnly Property plcIntermediate2FileName() As String
    ReadOnly Property plcIntermediate3FileName() As String
    ReadOnly Property plcIntermediate4FileName() As String
    ReadOnly Property plcIntermediate5FileName() As String
    ReadOnly Property plcIntermediate6FileName() As String
    ReadOnly Property plcIntermediate7FileName() As String
    ReadOnly Property plcIntermediate8FileName() As String
    ReadOnly Property plcIntermediate9FileName() As String
    ReadOnly Property plcIntermediate10FileName() As String
    ReadOnly Property plcIntermediate11FileName() As String
    ReadOnly Property plcIntermediate12FileName() As String
    ReadOnly Property plcIntermediate13FileName() As String
    ReadOnly Property plcIntermediate14FileName() As String
    ReadOnly Property plcIntermediate15FileName() As String
    ReadOnly Property plcIntermediate16FileName() As String
    ReadOnly Property plcIntermediate17FileName() As String
    ReadOnly Property plcIntermediate18FileName() As String
    ReadOnly Property plcIntermediate19FileName() As String
    ReadOnly Property plcIntermediate20FileName() As String
    ReadOnly Property FilesAreOpen() As Boolean
    Sub CreateBlankPLCCodeFile(ByVal deviceName As String)
    Sub OpenTextFiles()
    Sub WriteHeaderLines(ByVal DeviceName As String)
    Sub CloseTextFiles()
    ''' <summary>
    ''' Writes the given text to whichever file SourceSwitch selects, so one method serves every
    ''' file in the enum.
    ''' </summary>
    Sub WriteStuff(ByVal SourceSwitch As Files, ByVal Stuff As String)
    ''' <summary>
    ''' Hands back the writer itself, for a caller that writes many times to one file rather than
    ''' passing each piece through WriteStuff.
    ''' </summary>
    Function GetFileWriter(ByVal SourceSwitch As Files) As System.IO.StreamWriter
    ''' <summary>
    ''' Raw and intermediate code are read back through StreamReaders, while every other file here
    ''' is reached only for writing.
    ''' </summary>
    Function GetPLCRawCodeFileReader() As System.IO.StreamReader
    Function GetPLCIntermediateCodeFileReader() As System.IO.StreamReader
    ''' <summary>
    ''' This writer is chosen by an Integer, WhichOne, rather than a Files value, and each of these
    ''' getters also takes the device name.
    ''' </summary>
    Function GetPLCIntermediateWriter(ByVal WhichOne As Integer, ByVal DeviceName As String) As System.IO.StreamWriter
    Function GetPLCCodeWriter(ByVal DeviceName As String) As System.IO.StreamWriter
    ''' <summary>
    ''' Return the compiler log writer
    ''' </summary>
    Function GetCompilerLogWriter(ByVal DeviceName As String) As System.IO.StreamWriter
    Function GetOptimizerLogWriter(ByVal DeviceName As String) As System.IO.StreamWriter
    ''' <summary>
    ''' Closes the intermediate writers as a group, separately from ClosePLCCodeWriter and
    ''' CloseTextFiles.
    ''' </summary>
    Sub ClosePLCIntermediateWriters()
    Sub ClosePLCCodeWriter()
    ''' <summary>
    ''' Closes a single file chosen by a Files value, whereas CloseTextFiles closes the whole set.
    ''' </summary>
    Sub CloseThisFile(ByVal SourceSwitch As Files)

End Interface
