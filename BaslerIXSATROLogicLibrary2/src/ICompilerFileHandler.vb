''' <summary>
''' Interface to make it easier to change Compiler data I/O methods
''' </summary>
Public Interface ICompilerFileHandler

    ''' <summary>
    ''' Selects the writer by Files member; the PLC code, compiler log and optimizer log writers
    ''' also have separate getters below that take a device name.
    ''' </summary>
    Function GetFileWriter(ByVal SourceSwitch As ICompilerFileHandler.Files) As System.IO.StreamWriter
    ''' <summary>
    ''' Get the StreamReader for reading from the temp PLCRawCode  file
    ''' </summary>
    ''' <returns>StreamReader</returns>
    ''' <remarks>
    ''' if the file is not open, it is created, opened and the object returned
    ''' if the file is already open, the method only returned the object
    ''' </remarks>
    Function GetPLCRawCodeFileReader() As System.IO.StreamReader

    ''' <summary>
    ''' Create the PLCRawcode file, open it, return the writer object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' If the file is already open, the method only returns the object</remarks>
    Function GetPLCRawCodeFileWriter() As System.IO.StreamWriter

    ''' <summary>
    ''' Create the PLCCode file, open it, return the writer object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' If the file is already open, the method only returns the object</remarks>
    Function GetPLCCodeWriter(ByVal DeviceName As String) As System.IO.StreamWriter

    ''' <summary>
    ''' Create the file, open it, return the writer object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' If the file is already open, the method only returns the object</remarks>
    Function GetCompilerLogWriter(ByVal DeviceName As String) As System.IO.StreamWriter

    ''' <summary>
    ''' Create the file, open it, return the writer object
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' If the file is already open, the method only returns the object</remarks>
    Function GetOptimizerLogWriter(ByVal DeviceName As String) As System.IO.StreamWriter

    ''' <summary>
    ''' Create a new file with a header in it, leave the file open
    ''' </summary>
    Sub CreateBlankPLCCodeFile(ByVal deviceName As String)

    ''' <summary>
    ''' Create temp files, open them, set filesareopen to true. 
    ''' </summary>
    Sub OpenTextFiles()

    ''' <summary>
    ''' Puts the lines showing date and time compacted, uncompacted, ot optimized into multiple files. 
    ''' Call at beginning of each compile (for new files) and after optimization is finished on the actual code.
    ''' 
    ''' ' *****
    ''' ' *****   PLC Code for [device name]
    ''' ' *****   Compacted PLC Code
    ''' ' *****   Date generated: 8/12/2016 7:39:00 PM
    ''' ' *****
    ''' </summary>
    ''' <remarks></remarks>
    Sub WriteHeaderLines(ByVal DeviceName As String)

    ''' <summary>Concatenate a string to the file specified by SourceSwitch. 
    ''' </summary>
    ''' <remarks>Used by a whole bunch of code to write to files</remarks>
    Sub WriteStuff(ByVal SourceSwitch As ICompilerFileHandler.Files, ByVal Stuff As String)

    ''' <summary>
    ''' Close temp files
    ''' </summary>
    Sub CloseTextFiles()

    ''' <summary>
    ''' Close this file
    ''' </summary>
    ''' <remarks></remarks>
    Sub ClosePLCCodeWriter()

    ''' <summary>
    ''' Close this file
    ''' </summary>
    ''' <remarks></remarks>
    Sub ClosePLCrawCodeFile()

    ''' <summary>
    ''' Close this file
    ''' </summary>
    Sub CloseThisFile(ByVal SourceSwitch As ICompilerFileHandler.Files)

    ''' <summary>
    ''' Read-only: callers can read each file name but cannot redirect any file through this
    ''' interface.
    ''' </summary>
    ReadOnly Property CalcListFileName As String
    ReadOnly Property CompilerLogFileName As String
    ReadOnly Property JSquareFileName As String
    ReadOnly Property NetListCalcFileName As String
    ReadOnly Property NetListPLFileName As String
    ReadOnly Property optimizerLogFileName As String
    ReadOnly Property PathFinderOutputFileName As String
    ReadOnly Property plcCodeFileName As String
    ReadOnly Property plcRawCodeFileName As String
    ReadOnly Property PLCTextFileName As String

    ''' <summary>
    ''' Read-only; per the OpenTextFiles summary it becomes True once the temp files have been
    ''' opened.
    ''' </summary>
    ReadOnly Property FilesAreOpen() As Boolean

    ''' <summary>
    ''' A separate read-only flag from FilesAreOpen; the value of one says nothing about the other.
    ''' </summary>
    ReadOnly Property FilesAreHosed() As Boolean

    ''' <summary>
    ''' Enumeration for various file types
    ''' </summary>    
    Enum Files
        ''' <summary>
        ''' Members number from 0 in order, so PLCCode is 10, PLCRawCode 11 and PLCText 12;
        ''' inserting a member shifts every later value.
        ''' </summary>
        CalcList
        CompilerLog
        ''' <summary>
        ''' GatesStore, PathRepository and PathsStore have no matching file-name property in this
        ''' interface.
        ''' </summary>
        GatesStore
        JSquare
        ' NetListCalc temp file is used for SQ compies ONLY. Actual netlistCalc code is stored in database
        NetListCalc
        ' NetListPL temp file is used for SQ compies ONLY. Actual netlistPL code is stored in database
        NetListPL
        OptimizerLog
        PathFinderOutput
        PathRepository
        PathsStore
        PLCCode
        PLCRawCode
        PLCText
    End Enum


End Interface
