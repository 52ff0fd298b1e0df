' Gives a logic compiler a fixed set of temporary text files, one per compile stage and log, along
' with the writers and readers that go with them. The constructor reserves a temporary path for
' each of its 36 named files. OpenTextFiles opens thirteen of them together for writing. The PLC
' code file, the compiler and optimizer logs and the twenty numbered intermediate files are opened
' one at a time by their Get...Writer methods. Callers write either through WriteStuff with a
' Files value or through the writer GetFileWriter returns, and both reach the same writer fields.
' The raw and intermediate code files can be reopened as readers once written, and separate close
' methods end each group, with flags recording which writers remain open.
Option Strict On
Option Explicit On 

Namespace LogicCompilerOrg2020
''' <summary>
''' All public members except the constructor implement ICompilerFileHandler, so callers work with
''' the file set through that interface. FlushIfOpen and CloseQuietly are private helpers for the
''' close paths.
''' </summary>
Public Class FileHandler
    Implements ICompilerFileHandler

    ''' <summary>
    ''' Set once by the constructor and copied into the first line of the PLC code file and of each
    ''' numbered intermediate file, after the text "Code:".
    ''' </summary>
    Private _logicPLCCodeVersion As String

#Region "Members For Compile Methods"


    ''' <summary>
    ''' Each name field gets a fresh temporary path in the constructor and is never reassigned. A
    ''' path read from its property therefore stays the same for the object's lifetime, even while
    ''' the file behind it is truncated and rewritten.
    ''' </summary>
    Private _calcListFileName As String
    Private _netListCalcFileName As String
    Private _netListPLFileName As String

    ''' <summary>
    ''' The tourist and decorator logs are opened with the other shared text files, unlike the
    ''' compiler and optimizer logs declared further down.
    ''' </summary>
    Private _touristLogFileName As String


    Private _pathFinder1FileName As String
    Private _pathFinder2FileName As String
    Private _pathFinderOutputFileName As String
    Private _pathRepositoryFileName As String
    ''' <summary>
    ''' Backs both the GatesStore and PathsStore choices, which share one file and one writer; its
    ''' property is GatesStoreFileName.
    ''' </summary>
    Private _pathGatesStoreFileName As String

    Private _plcTextFileName As String
    Private _plcRawCodeFileName As String
    Private _plcIntermediateCodeFileName As String
    ''' <summary>
    ''' Truncated to empty each time GetPLCCodeWriter runs, so the code file holds only what was
    ''' written since the last such call.
    ''' </summary>
    Private _plcCodeFileName As String

    Private _decoratorLogFileName As String

    ''' <summary>
    ''' Numbered to match the WhichOne argument of GetPLCIntermediateWriter and the PLCintermediate1
    ''' to PLCintermediate20 Files values.
    ''' </summary>
    Private _plcIntermediate1FileName As String
    Private _plcIntermediate2FileName As String
    Private _plcIntermediate3FileName As String
    Private _plcIntermediate4FileName As String
    Private _plcIntermediate5FileName As String
    Private _plcIntermediate6FileName As String
    Private _plcIntermediate7FileName As String
    Private _plcIntermediate8FileName As String
    Private _plcIntermediate9FileName As String
    Private _plcIntermediate10FileName As String
    Private _plcIntermediate11FileName As String
    Private _plcIntermediate12FileName As String
    Private _plcIntermediate13FileName As String
    Private _plcIntermediate14FileName As String
    Private _plcIntermediate15FileName As String
    Private _plcIntermediate16FileName As String
    Private _plcIntermediate17FileName As String
    Private _plcIntermediate18FileName As String
    Private _plcIntermediate19FileName As String
    Private _plcIntermediate20FileName As String

    ''' <summary>
    ''' These two logs are not opened by OpenTextFiles; their writers exist only after
    ''' GetCompilerLogWriter or GetOptimizerLogWriter has run.
    ''' </summary>
    Private _compilerLogFileName As String
    Private _optimizerLogFileName As String

    ''' <summary>
    ''' Each flag is True from OpenTextFiles until the matching reader is requested or
    ''' CloseThisFile or CloseTextFiles has closed that file. It decides whether those methods still
    ''' have a writer to close.
    ''' </summary>
    Private _rawCodeOpenForWrite As Boolean = False
    Private _intermediateCodeOpenForWrite As Boolean = False
    Private _normalizedOpenForWrite As Boolean = False

    ''' <summary>
    ''' True between a successful OpenTextFiles and a successful CloseTextFiles, and also left True
    ''' when CloseTextFiles fails. OpenTextFiles does nothing while it is set, so the thirteen
    ''' shared writers are created at most once per open cycle.
    ''' </summary>
    Private _filesAreOpen As Boolean = False

    ''' <summary>
    ''' Each FileStream field is paired with the StreamWriter built on it, and closing the writer
    ''' also closes the stream. Most files are therefore closed through their writer, but
    ''' CloseTextFiles closes the raw and intermediate code files through their streams.
    ''' </summary>
    Private _clFile As IO.FileStream
    Private _clWrite As IO.StreamWriter
    Private _nlcFile As IO.FileStream
    Private _nlcWrite As IO.StreamWriter
    Private _nlplFile As IO.FileStream
    Private _nlplWrite As IO.StreamWriter
    Private _pf1File As IO.FileStream
    Private _pf1Write As IO.StreamWriter
    Private _pf2File As IO.FileStream
    Private _pf2Write As IO.StreamWriter
    Private _pfOutputFile As IO.FileStream
    Private _pfOutputWrite As IO.StreamWriter
    Private _prFile As IO.FileStream
    Private _prWrite As IO.StreamWriter
    ''' <summary>
    ''' One stream serves both GatesStore and PathsStore, so lines written under either value
    ''' interleave in one file in call order.
    ''' </summary>
    Private _pgsFile As IO.FileStream
    Private _pgsWrite As IO.StreamWriter
    Private _plcRawCodeFile As IO.FileStream
    Private _plcRawCodeWrite As IO.StreamWriter
    Private _plcIntermediateCodeFile As IO.FileStream
    Private _plcIntermediateCodeWrite As IO.StreamWriter
    Private _normalizedFile As IO.FileStream
    Private _normalizedWrite As IO.StreamWriter
    ''' <summary>
    ''' Replaced on every GetPLCCodeWriter call. There is no Files value for this file, so the
    ''' returned writer and ClosePLCCodeWriter are the only ways to write to it and close it.
    ''' </summary>
    Private _plcCodeFile As IO.FileStream
    Private _plcCodeWrite As IO.StreamWriter
    Private _plcTextFile As IO.FileStream
    Private _plcTextWrite As IO.StreamWriter
    Private _touristLogFile As IO.FileStream
    Private _touristLogWrite As IO.StreamWriter
    Private _decoratorLogFile As IO.FileStream
    Private _decoratorLogWrite As IO.StreamWriter
    Private _compilerLogFIle As IO.FileStream
    Private _compilerLogWrite As IO.StreamWriter
    Private _optimizerLogFile As IO.FileStream
    Private _optimizerLogWrite As IO.StreamWriter

    ''' <summary>
    ''' These stay Nothing until GetPLCIntermediateWriter is called with the matching number.
    ''' ClosePLCIntermediateWriters tolerates Nothing only for writers 7 to 20, through
    ''' CloseQuietly.
    ''' </summary>
    Private _plcIntermediate1File As IO.FileStream
    Private _plcIntermediate1Write As IO.StreamWriter
    Private _plcIntermediate2File As IO.FileStream
    Private _plcIntermediate2Write As IO.StreamWriter
    Private _plcIntermediate3File As IO.FileStream
    Private _plcIntermediate3Write As IO.StreamWriter
    Private _plcIntermediate4File As IO.FileStream
    Private _plcIntermediate4Write As IO.StreamWriter
    Private _plcIntermediate5File As IO.FileStream
    Private _plcIntermediate5Write As IO.StreamWriter
    Private _plcIntermediate6File As IO.FileStream
    Private _plcIntermediate6Write As IO.StreamWriter
    Private _plcIntermediate7File As IO.FileStream
    Private _plcIntermediate7Write As IO.StreamWriter
    Private _plcIntermediate8File As IO.FileStream
    Private _plcIntermediate8Write As IO.StreamWriter
    Private _plcIntermediate9File As IO.FileStream
    Private _plcIntermediate9Write As IO.StreamWriter
    Private _plcIntermediate10File As IO.FileStream
    Private _plcIntermediate10Write As IO.StreamWriter
    Private _plcIntermediate11File As IO.FileStream
    Private _plcIntermediate11Write As IO.StreamWriter
    Private _plcIntermediate12File As IO.FileStream
    Private _plcIntermediate12Write As IO.StreamWriter
    Private _plcIntermediate13File As IO.FileStream
    Private _plcIntermediate13Write As IO.StreamWriter
    Private _plcIntermediate14File As IO.FileStream
    Private _plcIntermediate14Write As IO.StreamWriter
    Private _plcIntermediate15File As IO.FileStream
    Private _plcIntermediate15Write As IO.StreamWriter
    Private _plcIntermediate16File As IO.FileStream
    Private _plcIntermediate16Write As IO.StreamWriter
    Private _plcIntermediate17File As IO.FileStream
    Private _plcIntermediate17Write As IO.StreamWriter
    Private _plcIntermediate18File As IO.FileStream
    Private _plcIntermediate18Write As IO.StreamWriter
    Private _plcIntermediate19File As IO.FileStream
    Private _plcIntermediate19Write As IO.StreamWriter
    Private _plcIntermediate20File As IO.FileStream
    Private _plcIntermediate20Write As IO.StreamWriter

#End Region

    ''' <summary>
    ''' The name properties hand out the fixed temporary paths, so other code can open a file by its
    ''' path, for example after its writer here has been closed.
    ''' </summary>
    Public ReadOnly Property CalcListFileName() As String Implements ICompilerFileHandler.CalcListFileName
        Get
            Return Me._calcListFileName
        End Get
    End Property
    Public ReadOnly Property NetListCalcFileName() As String Implements ICompilerFileHandler.NetListCalcFileName
        Get
            Return Me._netListCalcFileName
        End Get
    End Property

    Public ReadOnly Property NetListPLFileName() As String Implements ICompilerFileHandler.NetListPLFileName
        Get
            Return Me._netListPLFileName
        End Get
    End Property

    Public ReadOnly Property TouristLogFileName() As String Implements ICompilerFileHandler.TouristLogFileName
        Get
            Return Me._touristLogFileName
        End Get
    End Property
    Public ReadOnly Property PathFinder1FileName() As String Implements ICompilerFileHandler.PathFinder1FileName
        Get
            Return Me._pathFinder1FileName
        End Get
    End Property
    Public ReadOnly Property PathFinder2FileName() As String Implements ICompilerFileHandler.PathFinder2FileName
        Get
            Return Me._pathFinder2FileName
        End Get
    End Property

    Public ReadOnly Property PathFinderOutputFileName() As String Implements ICompilerFileHandler.PathFinderOutputFileName
        Get
            Return Me._pathFinderOutputFileName
        End Get
    End Property

    Public ReadOnly Property PathRepositoryFileName() As String Implements ICompilerFileHandler.PathRepositoryFileName
        Get
            Return Me._pathRepositoryFileName
        End Get
    End Property
    ''' <summary>
    ''' Returns the one path shared by GatesStore and PathsStore.
    ''' </summary>
    Public ReadOnly Property GatesStoreFileName() As String Implements ICompilerFileHandler.GatesStoreFileName
        Get
            Return Me._pathGatesStoreFileName
        End Get
    End Property
    Public ReadOnly Property plcTextFileName() As String Implements ICompilerFileHandler.plcTextFileName
        Get
            Return Me._plcTextFileName
        End Get
    End Property
    Public ReadOnly Property plcRawCodeFileName() As String Implements ICompilerFileHandler.plcRawCodeFileName
        Get
            Return Me._plcRawCodeFileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediateCodeFileName() As String Implements ICompilerFileHandler.plcIntermediateCodeFileName
        Get
            Return Me._plcIntermediateCodeFileName
        End Get
    End Property
    Public ReadOnly Property plcCodeFileName() As String Implements ICompilerFileHandler.plcCodeFileName
        Get
            Return Me._plcCodeFileName
        End Get
    End Property
    Public ReadOnly Property decoratorLogFileName() As String Implements ICompilerFileHandler.decoratorLogFileName
        Get
            Return Me._decoratorLogFileName
        End Get
    End Property

    Public ReadOnly Property plcIntermediate1FileName() As String Implements ICompilerFileHandler.plcIntermediate1FileName
        Get
            Return Me._plcIntermediate1FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate2FileName() As String Implements ICompilerFileHandler.plcIntermediate2FileName
        Get
            Return Me._plcIntermediate2FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate3FileName() As String Implements ICompilerFileHandler.plcIntermediate3FileName
        Get
            Return Me._plcIntermediate3FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate4FileName() As String Implements ICompilerFileHandler.plcIntermediate4FileName
        Get
            Return Me._plcIntermediate4FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate5FileName() As String Implements ICompilerFileHandler.plcIntermediate5FileName
        Get
            Return Me._plcIntermediate5FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate6FileName() As String Implements ICompilerFileHandler.plcIntermediate6FileName
        Get
            Return Me._plcIntermediate6FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate7FileName() As String Implements ICompilerFileHandler.plcIntermediate7FileName
        Get
            Return Me._plcIntermediate7FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate8FileName() As String Implements ICompilerFileHandler.plcIntermediate8FileName
        Get
            Return Me._plcIntermediate8FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate9FileName() As String Implements ICompilerFileHandler.plcIntermediate9FileName
        Get
            Return Me._plcIntermediate9FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate10FileName() As String Implements ICompilerFileHandler.plcIntermediate10FileName
        Get
            Return Me._plcIntermediate10FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate11FileName() As String Implements ICompilerFileHandler.plcIntermediate11FileName
        Get
            Return Me._plcIntermediate11FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate12FileName() As String Implements ICompilerFileHandler.plcIntermediate12FileName
        Get
            Return Me._plcIntermediate12FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate13FileName() As String Implements ICompilerFileHandler.plcIntermediate13FileName
        Get
            Return Me._plcIntermediate13FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate14FileName() As String Implements ICompilerFileHandler.plcIntermediate14FileName
        Get
            Return Me._plcIntermediate14FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate15FileName() As String Implements ICompilerFileHandler.plcIntermediate15FileName
        Get
            Return Me._plcIntermediate15FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate16FileName() As String Implements ICompilerFileHandler.plcIntermediate16FileName
        Get
            Return Me._plcIntermediate16FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate17FileName() As String Implements ICompilerFileHandler.plcIntermediate17FileName
        Get
            Return Me._plcIntermediate17FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate18FileName() As String Implements ICompilerFileHandler.plcIntermediate18FileName
        Get
            Return Me._plcIntermediate18FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate19FileName() As String Implements ICompilerFileHandler.plcIntermediate19FileName
        Get
            Return Me._plcIntermediate19FileName
        End Get
    End Property
    Public ReadOnly Property plcIntermediate20FileName() As String Implements ICompilerFileHandler.plcIntermediate20FileName
        Get
            Return Me._plcIntermediate20FileName
        End Get
    End Property

    Public ReadOnly Property compilerLogFileName() As String Implements ICompilerFileHandler.compilerLogFileName
        Get
            Return Me._compilerLogFileName
        End Get
    End Property
    Public ReadOnly Property optimizerLogFileName() As String Implements ICompilerFileHandler.optimizerLogFileName
        Get
            Return Me._optimizerLogFileName
        End Get
    End Property
    ''' <summary>
    ''' Reflects only OpenTextFiles and CloseTextFiles. Writers opened or closed through the
    ''' Get...Writer methods or CloseThisFile do not change it.
    ''' </summary>
    Public ReadOnly Property FilesAreOpen() As Boolean Implements ICompilerFileHandler.FilesAreOpen
        Get
            Return Me._filesAreOpen
        End Get
    End Property

    ''' <summary>
    ''' Leaves the PLC code file holding only its header line: GetPLCCodeWriter truncates the file
    ''' and writes the header, and the writer is closed at once. With device "Dev1" and version "V2"
    ''' the file contains ";Dev1 Code:V2;". _plcCodeWrite keeps pointing at the closed writer, so a
    ''' later ClosePLCCodeWriter meets ObjectDisposedException on Flush, swallows it, and its Close
    ''' does nothing.
    ''' </summary>
    Public Sub CreateBlankPLCCodeFile(ByVal deviceName As String) Implements ICompilerFileHandler.CreateBlankPLCCodeFile

        Dim PLCCodeWriter As IO.StreamWriter
        PLCCodeWriter = Me.GetPLCCodeWriter(deviceName)
        PLCCodeWriter.Close()

    End Sub

    ''' <summary>
    ''' Reserves all 36 paths up front. Path.GetTempFileName creates an empty file with a unique
    ''' name in the temporary folder and returns its path, so each file exists before anything opens
    ''' it. That lets the reader methods use FileMode.Open even when nothing was written, in which
    ''' case they simply read an empty file. A failure to create a temporary file surfaces as an
    ''' IOException from the constructor.
    ''' </summary>
    Public Sub New(ByVal logicPLCCodeVersion As String)

        _logicPLCCodeVersion = logicPLCCodeVersion

        _calcListFileName = IO.Path.GetTempFileName
        _pathFinder1FileName = IO.Path.GetTempFileName
        _pathFinder2FileName = IO.Path.GetTempFileName
        _plcTextFileName = IO.Path.GetTempFileName
        _pathRepositoryFileName = IO.Path.GetTempFileName
        _pathGatesStoreFileName = IO.Path.GetTempFileName
        _pathFinderOutputFileName = IO.Path.GetTempFileName
        _plcRawCodeFileName = IO.Path.GetTempFileName
        _plcIntermediateCodeFileName = IO.Path.GetTempFileName
        _plcCodeFileName = IO.Path.GetTempFileName
        _netListCalcFileName = IO.Path.GetTempFileName
        _netListPLFileName = IO.Path.GetTempFileName
        _touristLogFileName = IO.Path.GetTempFileName
        _decoratorLogFileName = IO.Path.GetTempFileName
        _compilerLogFileName = IO.Path.GetTempFileName
        _optimizerLogFileName = IO.Path.GetTempFileName

        ' The twenty intermediate paths are reserved now, although their writers are created only
        ' on demand.
        _plcIntermediate1FileName = IO.Path.GetTempFileName
        _plcIntermediate2FileName = IO.Path.GetTempFileName
        _plcIntermediate3FileName = IO.Path.GetTempFileName
        _plcIntermediate4FileName = IO.Path.GetTempFileName
        _plcIntermediate5FileName = IO.Path.GetTempFileName
        _plcIntermediate6FileName = IO.Path.GetTempFileName
        _plcIntermediate7FileName = IO.Path.GetTempFileName
        _plcIntermediate8FileName = IO.Path.GetTempFileName
        _plcIntermediate9FileName = IO.Path.GetTempFileName
        _plcIntermediate10FileName = IO.Path.GetTempFileName
        _plcIntermediate11FileName = IO.Path.GetTempFileName
        _plcIntermediate12FileName = IO.Path.GetTempFileName
        _plcIntermediate13FileName = IO.Path.GetTempFileName
        _plcIntermediate14FileName = IO.Path.GetTempFileName
        _plcIntermediate15FileName = IO.Path.GetTempFileName
        _plcIntermediate16FileName = IO.Path.GetTempFileName
        _plcIntermediate17FileName = IO.Path.GetTempFileName
        _plcIntermediate18FileName = IO.Path.GetTempFileName
        _plcIntermediate19FileName = IO.Path.GetTempFileName
        _plcIntermediate20FileName = IO.Path.GetTempFileName

    End Sub

    ''' <summary>
    ''' Opens the thirteen files of the shared text set, each with FileMode.Create, so any content
    ''' from an earlier open cycle is discarded. AutoFlush is turned on for each writer, so every
    ''' WriteLine reaches the file at once and the file on disk matches what was written so far.
    ''' </summary>
    Public Sub OpenTextFiles() Implements ICompilerFileHandler.OpenTextFiles
        ' Keeps a second call from opening new streams over files whose earlier streams are still
        ' held.
        If Not Me._filesAreOpen Then

            Me._clFile = New IO.FileStream(Me._calcListFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._clWrite = New IO.StreamWriter(Me._clFile)
            Me._clWrite.AutoFlush = True

            Me._nlcFile = New IO.FileStream(Me._netListCalcFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._nlcWrite = New IO.StreamWriter(Me._nlcFile)
            Me._nlcWrite.AutoFlush = True

            Me._nlplFile = New IO.FileStream(Me._netListPLFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._nlplWrite = New IO.StreamWriter(Me._nlplFile)
            Me._nlplWrite.AutoFlush = True

            Me._plcTextFile = New IO.FileStream(Me._plcTextFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._plcTextWrite = New IO.StreamWriter(Me._plcTextFile)
            Me._plcTextWrite.AutoFlush = True

            Me._pf1File = New IO.FileStream(Me._pathFinder1FileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._pf1Write = New IO.StreamWriter(Me._pf1File)
            Me._pf1Write.AutoFlush = True

            Me._pf2File = New IO.FileStream(Me._pathFinder2FileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._pf2Write = New IO.StreamWriter(Me._pf2File)
            Me._pf2Write.AutoFlush = True

            Me._prFile = New IO.FileStream(Me._pathRepositoryFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._prWrite = New IO.StreamWriter(Me._prFile)
            Me._prWrite.AutoFlush = True

            Me._pgsFile = New IO.FileStream(Me._pathGatesStoreFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._pgsWrite = New IO.StreamWriter(Me._pgsFile)
            Me._pgsWrite.AutoFlush = True

            Me._pfOutputFile = New IO.FileStream(Me._pathFinderOutputFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._pfOutputWrite = New IO.StreamWriter(Me._pfOutputFile)
            Me._pfOutputWrite.AutoFlush = True

            ' The raw code and intermediate code files also set their flags. These two can be
            ' closed early by their reader methods or by CloseThisFile, and CloseTextFiles must
            ' then skip them.
            Me._plcRawCodeFile = New IO.FileStream(Me._plcRawCodeFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._plcRawCodeWrite = New IO.StreamWriter(Me._plcRawCodeFile)
            Me._rawCodeOpenForWrite = True
            Me._plcRawCodeWrite.AutoFlush = True

            Me._plcIntermediateCodeFile = New IO.FileStream(Me._plcIntermediateCodeFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._plcIntermediateCodeWrite = New IO.StreamWriter(Me._plcIntermediateCodeFile)
            Me._intermediateCodeOpenForWrite = True
            Me._plcIntermediateCodeWrite.AutoFlush = True

            Me._touristLogFile = New IO.FileStream(Me._touristLogFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._touristLogWrite = New IO.StreamWriter(Me._touristLogFile)
            Me._touristLogWrite.AutoFlush = True

            Me._decoratorLogFile = New IO.FileStream(Me._decoratorLogFileName, IO.FileMode.Create, IO.FileAccess.Write)
            Me._decoratorLogWrite = New IO.StreamWriter(Me._decoratorLogFile)
            Me._decoratorLogWrite.AutoFlush = True

            ' Set only after all thirteen opens succeeded. If any constructor above throws, the
            ' flag stays False and the exception reaches the caller.
            Me._filesAreOpen = True

        End If
    End Sub

    ''' <summary>
    ''' Writes a first line to eleven of the shared text files, each of the form ";" &amp; device
    ''' &amp; description; with device "Dev1" the CalcList file starts ";Dev1 CalcList;".
    ''' OpenTextFiles must have run first, otherwise the first WriteLine raises
    ''' NullReferenceException. The raw code and intermediate code files get no header here.
    ''' </summary>
    Public Sub WriteHeaderLines(ByVal DeviceName As String) Implements ICompilerFileHandler.WriteHeaderLines

        Me._clWrite.WriteLine(";" & DeviceName & " CalcList;")
        Me._nlcWrite.WriteLine(";" & DeviceName & " netList (Calc) post-Phase 1;")
        Me._nlplWrite.WriteLine(";" & DeviceName & " netList (PL) post-Phase 2;")
        Me._plcTextWrite.WriteLine(";" & DeviceName & " Programmable Logic Master;")
        Me._pf1Write.WriteLine(";" & DeviceName & " PathFinder Explore")
        Me._pf2Write.WriteLine(";" & DeviceName & " PathFinder Navigate")
        Me._prWrite.WriteLine(";" & DeviceName & " Path Repository;")
        Me._pgsWrite.WriteLine(";" & DeviceName & " Paths and Gates Store;")
        Me._pfOutputWrite.WriteLine(";" & DeviceName & " Path Finder;")
        Me._touristLogWrite.WriteLine(";" & DeviceName & " Tourist;")
        Me._decoratorLogWrite.WriteLine(";" & DeviceName & " Interior Decorator;")

    End Sub

    ''' <summary>
    ''' Flushes and closes the shared writers in a fixed order, then clears _filesAreOpen so
    ''' OpenTextFiles can start a new cycle. The compiler and optimizer logs, the PLC code file and
    ''' the numbered intermediate files are not closed here.
    ''' </summary>
    Public Sub CloseTextFiles() Implements ICompilerFileHandler.CloseTextFiles

        Try

            ' A writer that was already closed, for example through CloseThisFile, is skipped by
            ' FlushIfOpen and Close on it does nothing, so the later files in this list are still
            ' closed.
            FlushIfOpen(Me._clWrite)
            Me._clWrite.Close()

            FlushIfOpen(Me._nlcWrite)
            Me._nlcWrite.Close()

            FlushIfOpen(Me._nlplWrite)
            Me._nlplWrite.Close()

            FlushIfOpen(Me._pf1Write)
            Me._pf1Write.Close()

            FlushIfOpen(Me._pf2Write)
            Me._pf2Write.Close()

            FlushIfOpen(Me._plcTextWrite)
            Me._plcTextWrite.Close()

            FlushIfOpen(Me._prWrite)
            Me._prWrite.Close()

            FlushIfOpen(Me._pgsWrite)
            Me._pgsWrite.Close()

            FlushIfOpen(Me._pfOutputWrite)
            Me._pfOutputWrite.Close()

            ' The raw code file is closed through its FileStream; with AutoFlush on, the writer
            ' has already passed everything written down to that stream. The flag stops this step
            ' from running after GetPLCRawCodeFileReader or CloseThisFile has already closed the
            ' file.
            If Me._rawCodeOpenForWrite Then
                Me._plcRawCodeFile.Flush()
                Me._plcRawCodeFile.Close()
                Me._rawCodeOpenForWrite = False
            End If

            ' Same pattern for the intermediate code file, guarded by its own flag.
            If Me._intermediateCodeOpenForWrite Then
                Me._plcIntermediateCodeFile.Flush()
                Me._plcIntermediateCodeFile.Close()
                Me._intermediateCodeOpenForWrite = False
            End If

            FlushIfOpen(Me._touristLogWrite)
            Me._touristLogWrite.Close()

            FlushIfOpen(Me._decoratorLogWrite)
            Me._decoratorLogWrite.Close()

            ' Reached only when every flush and close above succeeded.
            Me._filesAreOpen = False

        Catch exp As Exception

            ' A failure beeps and leaves _filesAreOpen True. FilesAreOpen then still reports the
            ' set as open, OpenTextFiles stays a no-op, and the writers after the failing one in
            ' the list are not closed.
            Beep()
            Me._filesAreOpen = True
        End Try

    End Sub

    ''' <summary>
    ''' A Nothing writer is not covered by this catch: it raises NullReferenceException, which
    ''' reaches the Catch in CloseTextFiles.
    ''' </summary>
    Private Shared Sub FlushIfOpen(ByVal writer As IO.StreamWriter)
        Try
            writer.Flush()
        Catch exp As System.ObjectDisposedException
        End Try
    End Sub

    ''' <summary>
    ''' Lets a run of close calls keep going past a missing or failing writer, because both Nothing
    ''' and any exception are absorbed here.
    ''' </summary>
    Private Shared Sub CloseQuietly(ByVal writer As IO.StreamWriter)
        Try
            If writer IsNot Nothing Then writer.Close()
        Catch exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes one line to the chosen file. That file must be open: a writer never opened raises
    ''' NullReferenceException, and one already closed raises ObjectDisposedException.
    ''' PathFinderOutput and PLCIntermediateCode write to the same writers GetFileWriter returns.
    ''' </summary>
    Public Sub WriteStuff(ByVal SourceSwitch As ICompilerFileHandler.Files, ByVal Stuff As String) Implements ICompilerFileHandler.WriteStuff

        ' Each case writes through the writer currently stored in its field, so a writer replaced
        ' by a later Get...Writer call receives the text from then on.
        Select Case SourceSwitch

            Case ICompilerFileHandler.Files.CalcList
                Me._clWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.NetListCalc
                Me._nlcWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.NetListPL
                Me._nlplWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCText
                Me._plcTextWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PathFinder1
                Me._pf1Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PathFinder2
                Me._pf2Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.GatesStore
                Me._pgsWrite.WriteLine(Stuff)

            ' PathsStore writes to the same writer as GatesStore, so both kinds of line land in
            ' one file in call order.
            Case ICompilerFileHandler.Files.PathsStore
                Me._pgsWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PathRepository
                Me._prWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PathFinderOutput
                Me._pfOutputWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCIntermediateCode
                Me._plcIntermediateCodeWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCRawCode
                Me._plcRawCodeWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.TouristLog
                Me._touristLogWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.DecoratorLog
                Me._decoratorLogWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.CompilerLog
                ' Reaches the writer made by GetCompilerLogWriter; calling that method again
                ' replaces the writer this case uses.
                Me._compilerLogWrite.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.OptimizerLog
                Me._optimizerLogWrite.WriteLine(Stuff)


            ' Each numbered case writes to whichever writer GetPLCIntermediateWriter last stored
            ' for that number.
            Case ICompilerFileHandler.Files.PLCintermediate1
                Me._plcIntermediate1Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate2
                Me._plcIntermediate2Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate3
                Me._plcIntermediate3Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate4
                Me._plcIntermediate4Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate5
                Me._plcIntermediate5Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate6
                Me._plcIntermediate6Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate7
                Me._plcIntermediate7Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate8
                Me._plcIntermediate8Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate9
                Me._plcIntermediate9Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate10
                Me._plcIntermediate10Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate11
                Me._plcIntermediate11Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate12
                Me._plcIntermediate12Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate13
                Me._plcIntermediate13Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate14
                Me._plcIntermediate14Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate15
                Me._plcIntermediate15Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate16
                Me._plcIntermediate16Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate17
                Me._plcIntermediate17Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate18
                Me._plcIntermediate18Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate19
                Me._plcIntermediate19Write.WriteLine(Stuff)

            Case ICompilerFileHandler.Files.PLCintermediate20
                Me._plcIntermediate20Write.WriteLine(Stuff)


            ' Values with no case beep and write nothing, and the caller gets no exception for the
            ' dropped text.
            Case Else
                Beep()

        End Select

    End Sub

    ''' <summary>
    ''' Returns the same writer object this class holds, not a new one. A caller that closes it also
    ''' closes the file for WriteStuff and the close methods. Called before the matching file has
    ''' been opened, it returns Nothing.
    ''' </summary>
    Public Function GetFileWriter(ByVal SourceSwitch As ICompilerFileHandler.Files) As IO.StreamWriter Implements ICompilerFileHandler.GetFileWriter

        Select Case SourceSwitch

            Case ICompilerFileHandler.Files.CalcList
                Return Me._clWrite

            Case ICompilerFileHandler.Files.NetListCalc
                Return Me._nlcWrite

            Case ICompilerFileHandler.Files.NetListPL
                Return Me._nlplWrite

            Case ICompilerFileHandler.Files.PathFinder1
                Return Me._pf1Write

            Case ICompilerFileHandler.Files.PathFinder2
                Return Me._pf2Write

            Case ICompilerFileHandler.Files.PLCText
                Return Me._plcTextWrite

            Case ICompilerFileHandler.Files.PathRepository
                Return Me._prWrite

            ' PathsStore and GatesStore return one and the same writer.
            Case ICompilerFileHandler.Files.PathsStore
                Return Me._pgsWrite

            Case ICompilerFileHandler.Files.GatesStore
                Return Me._pgsWrite

            Case ICompilerFileHandler.Files.PathFinderOutput
                Return Me._pfOutputWrite

            ' After GetPLCRawCodeFileReader this still returns the stored writer, which is by then
            ' closed.
            Case ICompilerFileHandler.Files.PLCRawCode
                Return Me._plcRawCodeWrite

            Case ICompilerFileHandler.Files.PLCIntermediateCode
                Return Me._plcIntermediateCodeWrite

            Case ICompilerFileHandler.Files.TouristLog
                Return Me._touristLogWrite

            Case ICompilerFileHandler.Files.DecoratorLog
                Return Me._decoratorLogWrite

            Case ICompilerFileHandler.Files.CompilerLog
                Return Me._compilerLogWrite

            Case ICompilerFileHandler.Files.OptimizerLog
                Return Me._optimizerLogWrite


            Case ICompilerFileHandler.Files.PLCintermediate1
                Return Me._plcIntermediate1Write

            Case ICompilerFileHandler.Files.PLCintermediate2
                Return Me._plcIntermediate2Write

            Case ICompilerFileHandler.Files.PLCintermediate3
                Return Me._plcIntermediate3Write

            Case ICompilerFileHandler.Files.PLCintermediate4
                Return Me._plcIntermediate4Write

            Case ICompilerFileHandler.Files.PLCintermediate5
                Return Me._plcIntermediate5Write

            Case ICompilerFileHandler.Files.PLCintermediate6
                Return Me._plcIntermediate6Write

            Case ICompilerFileHandler.Files.PLCintermediate7
                Return Me._plcIntermediate7Write

            Case ICompilerFileHandler.Files.PLCintermediate8
                Return Me._plcIntermediate8Write

            Case ICompilerFileHandler.Files.PLCintermediate9
                Return Me._plcIntermediate9Write

            Case ICompilerFileHandler.Files.PLCintermediate10
                Return Me._plcIntermediate10Write

            Case ICompilerFileHandler.Files.PLCintermediate11
                Return Me._plcIntermediate11Write

            Case ICompilerFileHandler.Files.PLCintermediate12
                Return Me._plcIntermediate12Write

            Case ICompilerFileHandler.Files.PLCintermediate13
                Return Me._plcIntermediate13Write

            Case ICompilerFileHandler.Files.PLCintermediate14
                Return Me._plcIntermediate14Write

            Case ICompilerFileHandler.Files.PLCintermediate15
                Return Me._plcIntermediate15Write

            Case ICompilerFileHandler.Files.PLCintermediate16
                Return Me._plcIntermediate16Write

            Case ICompilerFileHandler.Files.PLCintermediate17
                Return Me._plcIntermediate17Write

            Case ICompilerFileHandler.Files.PLCintermediate18
                Return Me._plcIntermediate18Write

            Case ICompilerFileHandler.Files.PLCintermediate19
                Return Me._plcIntermediate19Write

            Case ICompilerFileHandler.Files.PLCintermediate20
                Return Me._plcIntermediate20Write

            ' Unmatched values beep and return Nothing, so callers must check the result before
            ' writing to it.
            Case Else
                Beep()
                Return Nothing

        End Select

    End Function

    ''' <summary>
    ''' Reopens the raw code file for reading. If the writer is still open it is flushed and closed,
    ''' which also releases the write handle, and then a new read stream opens the file from its
    ''' start. The caller owns the returned reader and must close it, since this class keeps no
    ''' reference. From then on WriteStuff for PLCRawCode raises ObjectDisposedException, and
    ''' CloseTextFiles skips the file because the flag is False.
    ''' </summary>
    Public Function GetPLCRawCodeFileReader() As IO.StreamReader Implements ICompilerFileHandler.GetPLCRawCodeFileReader

        If Me._rawCodeOpenForWrite Then
            Me._plcRawCodeWrite.Flush()
            Me._plcRawCodeWrite.Close()
        End If

        ' Opens the file the constructor created. If OpenTextFiles never ran, the reader sees the
        ' zero-length temporary file and its first ReadLine returns Nothing.
        Dim FS As New IO.FileStream(Me._plcRawCodeFileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim SR As New IO.StreamReader(FS)
        ' A second call finds the flag False and just opens another reader over the same finished
        ' file.
        Me._rawCodeOpenForWrite = False
        Return SR

    End Function

    ''' <summary>
    ''' Does the same for the intermediate code file, with its own flag. A repeat call reopens the
    ''' finished file for reading without touching any writer.
    ''' </summary>
    Public Function GetPLCIntermediateCodeFileReader() As IO.StreamReader Implements ICompilerFileHandler.GetPLCIntermediateCodeFileReader

        If Me._intermediateCodeOpenForWrite Then
            Me._plcIntermediateCodeWrite.Flush()
            Me._plcIntermediateCodeWrite.Close()
        End If

        Dim FS As New IO.FileStream(Me._plcIntermediateCodeFileName, IO.FileMode.Open, IO.FileAccess.Read)
        Dim SR As New IO.StreamReader(FS)
        Me._intermediateCodeOpenForWrite = False
        Return SR

    End Function



    ''' <summary>
    ''' Starts the PLC code file from empty and writes its header, for example ";Dev1 Code:V2;" for
    ''' device "Dev1" and version "V2". The previous writer must be closed before calling again. The
    ''' earlier stream was opened with the default share mode, which allows only readers, so opening
    ''' the file for writing a second time raises IOException.
    ''' </summary>
    Public Function GetPLCCodeWriter(ByVal DeviceName As String) As IO.StreamWriter Implements ICompilerFileHandler.GetPLCCodeWriter
        Me._plcCodeFile = New IO.FileStream(Me._plcCodeFileName, IO.FileMode.Create, IO.FileAccess.Write)
        Me._plcCodeWrite = New IO.StreamWriter(Me._plcCodeFile)
        Me._plcCodeWrite.WriteLine(";" & DeviceName & " Code:" & Me._logicPLCCodeVersion & ";")
        Me._plcCodeWrite.AutoFlush = True
        Return Me._plcCodeWrite
    End Function

    ''' <summary>
    ''' Opens the compiler log only on request, truncating any earlier log and writing ";Dev1
    ''' Compiler Log;" for device "Dev1". The returned writer is the one WriteStuff uses for
    ''' CompilerLog, and the previous writer must be closed before a second call, as for
    ''' GetPLCCodeWriter.
    ''' </summary>
    Public Function GetCompilerLogWriter(ByVal DeviceName As String) As IO.StreamWriter Implements ICompilerFileHandler.GetCompilerLogWriter
        Me._compilerLogFIle = New System.IO.FileStream(Me._compilerLogFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Me._compilerLogWrite = New System.IO.StreamWriter(Me._compilerLogFIle)
        Me._compilerLogWrite.WriteLine(";" & DeviceName & " Compiler Log;")
        Me._compilerLogWrite.AutoFlush = True
        Return Me._compilerLogWrite
    End Function

    ''' <summary>
    ''' Works like GetCompilerLogWriter for the optimizer log. CloseThisFile with OptimizerLog is
    ''' the close path this class offers for it.
    ''' </summary>
    Public Function GetOptimizerLogWriter(ByVal DeviceName As String) As IO.StreamWriter Implements ICompilerFileHandler.GetOptimizerLogWriter
        Me._optimizerLogFile = New System.IO.FileStream(Me._optimizerLogFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
        Me._optimizerLogWrite = New System.IO.StreamWriter(Me._optimizerLogFile)
        Me._optimizerLogWrite.WriteLine(";" & DeviceName & " Optimizer Log;")
        Me._optimizerLogWrite.AutoFlush = True
        Return Me._optimizerLogWrite
    End Function

    ''' <summary>
    ''' Creates numbered intermediate file WhichOne, from 1 to 20, truncating it and writing a
    ''' header that carries the number. For example, WhichOne 3 with device "Dev1" and version "V2"
    ''' gives ";Dev1 3 Code:V2;". The writer is stored in the matching field so that WriteStuff,
    ''' GetFileWriter and ClosePLCIntermediateWriters reach it. Asking again for a number whose
    ''' writer is still open raises IOException from the new FileStream.
    ''' </summary>
    Public Function GetPLCIntermediateWriter(ByVal WhichOne As Integer, ByVal DeviceName As String) As IO.StreamWriter Implements ICompilerFileHandler.GetPLCIntermediateWriter

        Select Case WhichOne

            Case 1
                Me._plcIntermediate1File = New IO.FileStream(Me._plcIntermediate1FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate1Write = New IO.StreamWriter(Me._plcIntermediate1File)
                Me._plcIntermediate1Write.WriteLine(";" & DeviceName & " 1 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate1Write.AutoFlush = True
                Return Me._plcIntermediate1Write

            Case 2
                Me._plcIntermediate2File = New IO.FileStream(Me._plcIntermediate2FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate2Write = New IO.StreamWriter(Me._plcIntermediate2File)
                Me._plcIntermediate2Write.WriteLine(";" & DeviceName & " 2 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate2Write.AutoFlush = True
                Return Me._plcIntermediate2Write

            Case 3
                Me._plcIntermediate3File = New IO.FileStream(Me._plcIntermediate3FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate3Write = New IO.StreamWriter(Me._plcIntermediate3File)
                Me._plcIntermediate3Write.WriteLine(";" & DeviceName & " 3 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate3Write.AutoFlush = True
                Return Me._plcIntermediate3Write

            Case 4
                Me._plcIntermediate4File = New IO.FileStream(Me._plcIntermediate4FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate4Write = New IO.StreamWriter(Me._plcIntermediate4File)
                Me._plcIntermediate4Write.WriteLine(";" & DeviceName & " 4 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate4Write.AutoFlush = True
                Return Me._plcIntermediate4Write

            Case 5
                Me._plcIntermediate5File = New IO.FileStream(Me._plcIntermediate5FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate5Write = New IO.StreamWriter(Me._plcIntermediate5File)
                Me._plcIntermediate5Write.WriteLine(";" & DeviceName & " 5 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate5Write.AutoFlush = True
                Return Me._plcIntermediate5Write

            Case 6
                Me._plcIntermediate6File = New IO.FileStream(Me._plcIntermediate6FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate6Write = New IO.StreamWriter(Me._plcIntermediate6File)
                Me._plcIntermediate6Write.WriteLine(";" & DeviceName & " 6 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate6Write.AutoFlush = True
                Return Me._plcIntermediate6Write

            Case 7
                Me._plcIntermediate7File = New IO.FileStream(Me._plcIntermediate7FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate7Write = New IO.StreamWriter(Me._plcIntermediate7File)
                Me._plcIntermediate7Write.WriteLine(";" & DeviceName & " 7 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate7Write.AutoFlush = True
                Return Me._plcIntermediate7Write

            Case 8
                Me._plcIntermediate8File = New IO.FileStream(Me._plcIntermediate8FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate8Write = New IO.StreamWriter(Me._plcIntermediate8File)
                Me._plcIntermediate8Write.WriteLine(";" & DeviceName & " 8 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate8Write.AutoFlush = True
                Return Me._plcIntermediate8Write

            Case 9
                Me._plcIntermediate9File = New IO.FileStream(Me._plcIntermediate9FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate9Write = New IO.StreamWriter(Me._plcIntermediate9File)
                Me._plcIntermediate9Write.WriteLine(";" & DeviceName & " 9 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate9Write.AutoFlush = True
                Return Me._plcIntermediate9Write

            Case 10
                Me._plcIntermediate10File = New IO.FileStream(Me._plcIntermediate10FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate10Write = New IO.StreamWriter(Me._plcIntermediate10File)
                Me._plcIntermediate10Write.WriteLine(";" & DeviceName & " 10 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate10Write.AutoFlush = True
                Return Me._plcIntermediate10Write

            Case 11
                Me._plcIntermediate11File = New IO.FileStream(Me._plcIntermediate11FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate11Write = New IO.StreamWriter(Me._plcIntermediate11File)
                Me._plcIntermediate11Write.WriteLine(";" & DeviceName & " 11 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate11Write.AutoFlush = True
                Return Me._plcIntermediate11Write

            Case 12
                Me._plcIntermediate12File = New IO.FileStream(Me._plcIntermediate12FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate12Write = New IO.StreamWriter(Me._plcIntermediate12File)
                Me._plcIntermediate12Write.WriteLine(";" & DeviceName & " 12 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate12Write.AutoFlush = True
                Return Me._plcIntermediate12Write

            Case 13
                Me._plcIntermediate13File = New IO.FileStream(Me._plcIntermediate13FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate13Write = New IO.StreamWriter(Me._plcIntermediate13File)
                Me._plcIntermediate13Write.WriteLine(";" & DeviceName & " 13 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate13Write.AutoFlush = True
                Return Me._plcIntermediate13Write

            Case 14
                Me._plcIntermediate14File = New IO.FileStream(Me._plcIntermediate14FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate14Write = New IO.StreamWriter(Me._plcIntermediate14File)
                Me._plcIntermediate14Write.WriteLine(";" & DeviceName & " 14 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate14Write.AutoFlush = True
                Return Me._plcIntermediate14Write

            Case 15
                Me._plcIntermediate15File = New IO.FileStream(Me._plcIntermediate15FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate15Write = New IO.StreamWriter(Me._plcIntermediate15File)
                Me._plcIntermediate15Write.WriteLine(";" & DeviceName & " 15 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate15Write.AutoFlush = True
                Return Me._plcIntermediate15Write

            Case 16
                Me._plcIntermediate16File = New IO.FileStream(Me._plcIntermediate16FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate16Write = New IO.StreamWriter(Me._plcIntermediate16File)
                Me._plcIntermediate16Write.WriteLine(";" & DeviceName & " 16 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate16Write.AutoFlush = True
                Return Me._plcIntermediate16Write

            Case 17
                Me._plcIntermediate17File = New IO.FileStream(Me._plcIntermediate17FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate17Write = New IO.StreamWriter(Me._plcIntermediate17File)
                Me._plcIntermediate17Write.WriteLine(";" & DeviceName & " 17 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate17Write.AutoFlush = True
                Return Me._plcIntermediate17Write

            Case 18
                Me._plcIntermediate18File = New IO.FileStream(Me._plcIntermediate18FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate18Write = New IO.StreamWriter(Me._plcIntermediate18File)
                Me._plcIntermediate18Write.WriteLine(";" & DeviceName & " 18 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate18Write.AutoFlush = True
                Return Me._plcIntermediate18Write

            Case 19
                Me._plcIntermediate19File = New IO.FileStream(Me._plcIntermediate19FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate19Write = New IO.StreamWriter(Me._plcIntermediate19File)
                Me._plcIntermediate19Write.WriteLine(";" & DeviceName & " 19 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate19Write.AutoFlush = True
                Return Me._plcIntermediate19Write

            Case 20
                Me._plcIntermediate20File = New IO.FileStream(Me._plcIntermediate20FileName, IO.FileMode.Create, IO.FileAccess.Write)
                Me._plcIntermediate20Write = New IO.StreamWriter(Me._plcIntermediate20File)
                Me._plcIntermediate20Write.WriteLine(";" & DeviceName & " 20 Code:" & Me._logicPLCCodeVersion & ";")
                Me._plcIntermediate20Write.AutoFlush = True
                Return Me._plcIntermediate20Write

            Case Else
                Beep()
                Return New IO.StreamWriter(Me._plcIntermediate7File)

        End Select

    End Function

    ''' <summary>
    ''' Flushes intermediate writers 1 to 6, 9 to 14 and 16 to 20, then closes writers 1 to 20.
    ''' </summary>
    Public Sub ClosePLCIntermediateWriters() Implements ICompilerFileHandler.ClosePLCIntermediateWriters

        ' While True, an exception other than ObjectDisposedException is rethrown. It covers
        ' writers 1 to 6, which must all have been obtained from GetPLCIntermediateWriter before
        ' this call.
        Dim cleaningUpAfterError As Boolean = True

        Try

            Me._plcIntermediate1Write.Flush()
            Me._plcIntermediate2Write.Flush()
            Me._plcIntermediate3Write.Flush()
            Me._plcIntermediate4Write.Flush()
            Me._plcIntermediate5Write.Flush()
            Me._plcIntermediate6Write.Flush()

            ' From writer 9 onward, a failure such as NullReferenceException from a writer never
            ' obtained is swallowed. The failure also ends flushing of the writers after it, but
            ' their lines have already reached the files because AutoFlush is on.
            cleaningUpAfterError = False

            ' For example, with only writers 1 to 6 obtained: those flushes succeed, the flag
            ' turns False, and flushing writer 9 raises NullReferenceException, which is
            ' swallowed. The Finally block then closes 1 to 6, and CloseQuietly skips 7 to 20.
            Me._plcIntermediate9Write.Flush()
            Me._plcIntermediate10Write.Flush()
            Me._plcIntermediate11Write.Flush()
            Me._plcIntermediate12Write.Flush()
            Me._plcIntermediate13Write.Flush()
            Me._plcIntermediate14Write.Flush()

            Me._plcIntermediate16Write.Flush()
            Me._plcIntermediate17Write.Flush()
            Me._plcIntermediate18Write.Flush()
            Me._plcIntermediate19Write.Flush()
            Me._plcIntermediate20Write.Flush()

        Catch exp As System.ObjectDisposedException

        Catch exp As Exception
            ' A rethrow from here takes effect only after the Finally block below has run its
            ' closes.
            If cleaningUpAfterError Then
                Throw exp
            Else
                'do nothing
            End If
        Finally

            ' The close phase runs whether or not flushing failed. The flag is set True again
            ' because writers 1 to 6 must exist here too.
            Try
                cleaningUpAfterError = True

                ' Close on a writer already closed does nothing, so writer 5 closed earlier by
                ' CloseThisFile passes. A Nothing writer among 1 to 6 raises
                ' NullReferenceException, which is rethrown below and leaves the writers after it
                ' unclosed.
                Me._plcIntermediate1Write.Close()
                Me._plcIntermediate2Write.Close()
                Me._plcIntermediate3Write.Close()
                Me._plcIntermediate4Write.Close()
                Me._plcIntermediate5Write.Close()
                Me._plcIntermediate6Write.Close()

                ' Failures closing writers 7 onward are swallowed writer by writer, so one failure
                ' does not leave the others open. Writers never obtained are skipped.
                cleaningUpAfterError = False

                CloseQuietly(Me._plcIntermediate7Write)
                CloseQuietly(Me._plcIntermediate8Write)
                CloseQuietly(Me._plcIntermediate9Write)
                CloseQuietly(Me._plcIntermediate10Write)
                CloseQuietly(Me._plcIntermediate11Write)
                CloseQuietly(Me._plcIntermediate12Write)
                CloseQuietly(Me._plcIntermediate13Write)
                CloseQuietly(Me._plcIntermediate14Write)
                CloseQuietly(Me._plcIntermediate15Write)

                CloseQuietly(Me._plcIntermediate16Write)
                CloseQuietly(Me._plcIntermediate17Write)
                CloseQuietly(Me._plcIntermediate18Write)
                CloseQuietly(Me._plcIntermediate19Write)
                CloseQuietly(Me._plcIntermediate20Write)

            Catch exp As System.ObjectDisposedException

            Catch exp As Exception
                ' This rethrow happens inside Finally, so it replaces any exception the flush
                ' phase was already rethrowing.
                If cleaningUpAfterError Then
                    Throw exp
                Else
                    'do nothing
                End If
            End Try


        End Try

    End Sub

    ''' <summary>
    ''' Requires GetPLCCodeWriter or CreateBlankPLCCodeFile to have run, since a Nothing writer
    ''' fails in Flush and again in the Finally Close. An already closed writer gives
    ''' ObjectDisposedException on Flush, which is swallowed, and Close then does nothing. Any other
    ''' flush failure is rethrown after the Finally block has closed the writer.
    ''' </summary>
    Public Sub ClosePLCCodeWriter() Implements ICompilerFileHandler.ClosePLCCodeWriter

        Try

            Me._plcCodeWrite.Flush()

        Catch exp As System.ObjectDisposedException

        Catch exp As Exception
            Throw exp
        Finally

            ' Runs in every case, so the file handle is released even when Flush fails.
            Me._plcCodeWrite.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Closes a single file early. Only the files listed have a case; PathsStore, CompilerLog and
    ''' intermediate files other than 5 fall to Case Else, sound a beep and stay open. A later
    ''' CloseTextFiles passes over a text file closed here and still closes the others.
    ''' </summary>
    Public Sub CloseThisFile(ByVal SourceSwitch As ICompilerFileHandler.Files) Implements ICompilerFileHandler.CloseThisFile

        ' Apart from the raw and intermediate code files, each case flushes and closes with no
        ' guard, so closing the same file twice here raises ObjectDisposedException from the
        ' second Flush. The writer field is not cleared, which is why the later CloseTextFiles
        ' pass relies on FlushIfOpen.
        Select Case SourceSwitch

            Case ICompilerFileHandler.Files.CalcList
                Me._clWrite.Flush()
                Me._clWrite.Close()

            Case ICompilerFileHandler.Files.NetListCalc
                Me._nlcWrite.Flush()
                Me._nlcWrite.Close()

            Case ICompilerFileHandler.Files.NetListPL
                Me._nlplWrite.Flush()
                Me._nlplWrite.Close()

            Case ICompilerFileHandler.Files.PathFinder1
                Me._pf1Write.Flush()
                Me._pf1Write.Close()

            Case ICompilerFileHandler.Files.PathFinder2
                Me._pf2Write.Flush()
                Me._pf2Write.Close()

            Case ICompilerFileHandler.Files.PLCText
                Me._plcTextWrite.Flush()
                Me._plcTextWrite.Close()

            Case ICompilerFileHandler.Files.PathRepository
                Me._prWrite.Flush()
                Me._prWrite.Close()

            Case ICompilerFileHandler.Files.GatesStore
                Me._pgsWrite.Flush()
                Me._pgsWrite.Close()

            Case ICompilerFileHandler.Files.PathFinderOutput
                Me._pfOutputWrite.Flush()
                Me._pfOutputWrite.Close()

            Case ICompilerFileHandler.Files.PLCRawCode
                ' The flag turns a repeat close here, or one after GetPLCRawCodeFileReader, into a
                ' no-op, and tells CloseTextFiles to skip the file.
                If Me._rawCodeOpenForWrite Then
                    Me._plcRawCodeWrite.Flush()
                    Me._plcRawCodeWrite.Close()
                    Me._rawCodeOpenForWrite = False
                End If

            Case ICompilerFileHandler.Files.PLCIntermediateCode
                If Me._intermediateCodeOpenForWrite Then
                    Me._plcIntermediateCodeWrite.Flush()
                    Me._plcIntermediateCodeWrite.Close()
                    Me._intermediateCodeOpenForWrite = False
                End If

            Case ICompilerFileHandler.Files.TouristLog
                Me._touristLogWrite.Flush()
                Me._touristLogWrite.Close()

            Case ICompilerFileHandler.Files.DecoratorLog
                Me._decoratorLogWrite.Flush()
                Me._decoratorLogWrite.Close()

            ' Requires GetOptimizerLogWriter to have run; otherwise the Flush raises
            ' NullReferenceException.
            Case ICompilerFileHandler.Files.OptimizerLog
                Me._optimizerLogWrite.Flush()
                Me._optimizerLogWrite.Close()

            ' Closing file 5 early means ClosePLCIntermediateWriters later meets
            ' ObjectDisposedException when it flushes writer 5. That exception is swallowed and
            ' ends its flush phase before writer 6 and writers 9 onward are flushed, while its
            ' close phase still proceeds.
            Case ICompilerFileHandler.Files.PLCintermediate5
                Me._plcIntermediate5Write.Flush()
                Me._plcIntermediate5Write.Close()

            ' Unmatched values only beep; the file stays open and the caller gets no error.
            Case Else
                Beep()

        End Select

    End Sub

End Class
End Namespace
