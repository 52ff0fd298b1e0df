' Gives each stage of the logic compiler its own scratch text file, and hands out writers and
' readers for those files by enum value. The constructor reserves one temporary path per output up
' front, and those paths never change, so the read-only name properties stay valid for the
' object's life. OpenTextFiles opens the thirteen main working files together, and
' WriteHeaderLines then stamps most of them with the device name. The PLC code file, the compiler
' log, the optimizer log and the twenty numbered intermediate files are opened on demand by their
' own Get...Writer methods. WriteStuff and GetFileWriter route to the same shared writers, and
' open-for-write flags let the close methods and reader getters skip files already closed. Each
' writer is Nothing until its open method has run, so calls must go open, write, close.
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary.LogicCompiler


Namespace LogicCompiler

    ''' <summary>
    ''' Implements ICompilerFileHandler. One instance holds every file path and open stream for a
    ''' compile, so all code that shares the instance writes into the same files.
    ''' </summary>
    Public Class FileHandler
        Implements ICompilerFileHandler

        ''' <summary>
        ''' Version text passed to the constructor and never changed afterwards. It is placed after
        ''' "Code:" in the header line of the PLC code file and of each numbered intermediate file.
        ''' </summary>
        Private _logicPLCCodeVersion As String

        ''' <summary>
        ''' Full paths of the temporary files. Each is assigned once in the constructor, only read
        ''' afterwards, and returned unchanged by its matching read-only property.
        ''' </summary>
        Private _calcListFileName As String
        Private _netListCalcFileName As String
        Private _netListPLFileName As String
        Private _touristLogFileName As String
        Private _pathFinder1FileName As String
        Private _pathFinder2FileName As String
        Private _pathFinderOutputFileName As String
        Private _pathRepositoryFileName As String
        ''' <summary>
        ''' Backs the one file that both the GatesStore and the PathsStore enum values write to,
        ''' through the shared _pgsWrite writer.
        ''' </summary>
        Private _pathGatesStoreFileName As String
        Private _plcTextFileName As String
        Private _plcRawCodeFileName As String
        Private _plcIntermediateCodeFileName As String
        Private _plcCodeFileName As String
        Private _decoratorLogFileName As String
        ''' <summary>
        ''' Paths of the twenty numbered intermediate files. GetPLCIntermediateWriter picks one by
        ''' its number, 1 to 20, and empties that file each time its writer is requested.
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
        ''' These two logs are not opened by OpenTextFiles; their writers come only from
        ''' GetCompilerLogWriter and GetOptimizerLogWriter.
        ''' </summary>
        Private _compilerLogFileName As String
        Private _optimizerLogFileName As String

        ''' <summary>
        ''' Open-for-write flags. Each is set when its writer is created and cleared when a close or
        ''' reader method shuts it, so a later close call skips a file already closed instead of
        ''' touching a disposed writer.
        ''' </summary>
        Private _rawCodeOpenForWrite As Boolean = False
        Private _OptimizerLogOpenForWrite As Boolean = False
        ''' <summary>
        ''' Set by the matching case in GetPLCIntermediateWriter and cleared by
        ''' ClosePLCIntermediateWriters once that writer's Close has returned.
        ''' </summary>
        Private _Intermediate1FileOpenForWrite As Boolean = False
        Private _Intermediate2FileOpenForWrite As Boolean = False
        Private _Intermediate3FileOpenForWrite As Boolean = False
        Private _Intermediate4FileOpenForWrite As Boolean = False
        Private _Intermediate5FileOpenForWrite As Boolean = False
        Private _Intermediate6FileOpenForWrite As Boolean = False
        Private _Intermediate7FileOpenForWrite As Boolean = False
        Private _Intermediate8FileOpenForWrite As Boolean = False
        Private _Intermediate9FileOpenForWrite As Boolean = False
        Private _Intermediate10FileOpenForWrite As Boolean = False
        Private _Intermediate11FileOpenForWrite As Boolean = False
        Private _Intermediate12FileOpenForWrite As Boolean = False
        Private _Intermediate13FileOpenForWrite As Boolean = False
        Private _Intermediate14FileOpenForWrite As Boolean = False
        Private _Intermediate15FileOpenForWrite As Boolean = False
        Private _Intermediate16FileOpenForWrite As Boolean = False
        Private _Intermediate17FileOpenForWrite As Boolean = False
        Private _Intermediate18FileOpenForWrite As Boolean = False
        Private _Intermediate19FileOpenForWrite As Boolean = False
        Private _Intermediate20FileOpenForWrite As Boolean = False
        ''' <summary>
        ''' Set by OpenTextFiles rather than by a Get method, and cleared by
        ''' GetPLCIntermediateCodeFileReader, CloseTextFiles or CloseThisFile.
        ''' </summary>
        Private _intermediateCodeOpenForWrite As Boolean = False

        ''' <summary>
        ''' True between a completed OpenTextFiles and a successful CloseTextFiles. OpenTextFiles
        ''' does nothing while it is True, and CloseTextFiles leaves it True when any close step
        ''' throws.
        ''' </summary>
        Private _filesAreOpen As Boolean = False

        ''' <summary>
        ''' Each StreamWriter wraps the FileStream declared just before it, and closing the writer
        ''' also closes that stream by default. All of them are Nothing until the method that opens
        ''' them runs.
        ''' </summary>
        Private _clFile As FileStream
        Private _clWrite As StreamWriter
        Private _nlcFile As FileStream
        Private _nlcWrite As StreamWriter
        Private _nlplFile As FileStream
        Private _nlplWrite As StreamWriter
        Private _pf1File As FileStream
        Private _pf1Write As StreamWriter
        Private _pf2File As FileStream
        Private _pf2Write As StreamWriter
        Private _pfOutputFile As FileStream
        Private _pfOutputWrite As StreamWriter
        Private _prFile As FileStream
        Private _prWrite As StreamWriter
        Private _pgsFile As FileStream
        Private _pgsWrite As StreamWriter
        ''' <summary>
        ''' Of the thirteen files opened by OpenTextFiles, only the raw code and intermediate code
        ''' files can later be reopened for reading through the reader getters.
        ''' </summary>
        Private _plcRawCodeFile As FileStream
        Private _plcRawCodeWrite As StreamWriter
        Private _plcIntermediateCodeFile As FileStream
        Private _plcIntermediateCodeWrite As StreamWriter
        Private _normalizedFile As FileStream
        Private _normalizedWrite As StreamWriter
        ''' <summary>
        ''' Replaced on every GetPLCCodeWriter call; ClosePLCCodeWriter acts on whichever pair was
        ''' created last.
        ''' </summary>
        Private _plcCodeFile As FileStream
        Private _plcCodeWrite As StreamWriter
        Private _plcTextFile As FileStream
        Private _plcTextWrite As StreamWriter
        Private _touristLogFile As FileStream
        Private _touristLogWrite As StreamWriter
        Private _decoratorLogFile As FileStream
        Private _decoratorLogWrite As StreamWriter
        ''' <summary>
        ''' The compiler and optimizer log pairs stay Nothing until their Get...Writer method runs;
        ''' calling WriteStuff or CloseThisFile on them before then meets a Nothing writer.
        ''' </summary>
        Private _compilerLogFile As FileStream
        Private _compilerLogWrite As StreamWriter
        Private _optimizerLogFile As FileStream
        Private _optimizerLogWrite As StreamWriter
        ''' <summary>
        ''' Writer pairs for the twenty numbered intermediate files. GetPLCIntermediateWriter
        ''' creates them, and ClosePLCIntermediateWriters flushes and closes them together.
        ''' </summary>
        Private _plcIntermediate1File As FileStream
        Private _plcIntermediate1Write As StreamWriter
        Private _plcIntermediate2File As FileStream
        Private _plcIntermediate2Write As StreamWriter
        Private _plcIntermediate3File As FileStream
        Private _plcIntermediate3Write As StreamWriter
        Private _plcIntermediate4File As FileStream
        Private _plcIntermediate4Write As StreamWriter
        Private _plcIntermediate5File As FileStream
        Private _plcIntermediate5Write As StreamWriter
        Private _plcIntermediate6File As FileStream
        Private _plcIntermediate6Write As StreamWriter
        Private _plcIntermediate7File As FileStream
        Private _plcIntermediate7Write As StreamWriter
        Private _plcIntermediate8File As FileStream
        Private _plcIntermediate8Write As StreamWriter
        Private _plcIntermediate9File As FileStream
        Private _plcIntermediate9Write As StreamWriter
        Private _plcIntermediate10File As FileStream
        Private _plcIntermediate10Write As StreamWriter
        Private _plcIntermediate11File As FileStream
        Private _plcIntermediate11Write As StreamWriter
        Private _plcIntermediate12File As FileStream
        Private _plcIntermediate12Write As StreamWriter
        Private _plcIntermediate13File As FileStream
        Private _plcIntermediate13Write As StreamWriter
        Private _plcIntermediate14File As FileStream
        Private _plcIntermediate14Write As StreamWriter
        Private _plcIntermediate15File As FileStream
        Private _plcIntermediate15Write As StreamWriter
        Private _plcIntermediate16File As FileStream
        Private _plcIntermediate16Write As StreamWriter
        Private _plcIntermediate17File As FileStream
        Private _plcIntermediate17Write As StreamWriter
        Private _plcIntermediate18File As FileStream
        Private _plcIntermediate18Write As StreamWriter
        Private _plcIntermediate19File As FileStream
        Private _plcIntermediate19Write As StreamWriter
        Private _plcIntermediate20File As FileStream
        Private _plcIntermediate20Write As StreamWriter

        ''' <summary>
        ''' Returns the path chosen at construction. GetTempFileName has already created the file
        ''' empty, so it exists even before OpenTextFiles writes to it.
        ''' </summary>
        Public ReadOnly Property CalcListFileName() As String Implements ICompilerFileHandler.CalcListFileName
            Get
                Return _calcListFileName
            End Get
        End Property

        Public ReadOnly Property NetListCalcFileName() As String Implements ICompilerFileHandler.NetListCalcFileName
            Get
                Return _netListCalcFileName
            End Get
        End Property

        Public ReadOnly Property NetListPLFileName() As String Implements ICompilerFileHandler.NetListPLFileName
            Get
                Return _netListPLFileName
            End Get
        End Property

        Public ReadOnly Property TouristLogFileName() As String Implements ICompilerFileHandler.TouristLogFileName
            Get
                Return _touristLogFileName
            End Get
        End Property

        Public ReadOnly Property PathFinder1FileName() As String Implements ICompilerFileHandler.PathFinder1FileName
            Get
                Return _pathFinder1FileName
            End Get
        End Property

        Public ReadOnly Property PathFinder2FileName() As String Implements ICompilerFileHandler.PathFinder2FileName
            Get
                Return _pathFinder2FileName
            End Get
        End Property

        Public ReadOnly Property PathFinderOutputFileName() As String Implements ICompilerFileHandler.PathFinderOutputFileName
            Get
                Return _pathFinderOutputFileName
            End Get
        End Property

        Public ReadOnly Property PathRepositoryFileName() As String Implements ICompilerFileHandler.PathRepositoryFileName
            Get
                Return _pathRepositoryFileName
            End Get
        End Property

        ''' <summary>
        ''' Despite the name, returns the path of the file that receives both GatesStore and
        ''' PathsStore output.
        ''' </summary>
        Public ReadOnly Property GatesStoreFileName() As String Implements ICompilerFileHandler.GatesStoreFileName
            Get
                Return _pathGatesStoreFileName
            End Get
        End Property

        Public ReadOnly Property plcTextFileName() As String Implements ICompilerFileHandler.plcTextFileName
            Get
                Return _plcTextFileName
            End Get
        End Property

        ''' <summary>
        ''' The path that GetPLCRawCodeFileReader reopens for reading once writing is finished.
        ''' </summary>
        Public ReadOnly Property plcRawCodeFileName() As String Implements ICompilerFileHandler.plcRawCodeFileName
            Get
                Return _plcRawCodeFileName
            End Get
        End Property

        ''' <summary>
        ''' After OpenTextFiles has run, this file begins with a fixed intermediate-code header line
        ''' rather than one carrying the device name.
        ''' </summary>
        Public ReadOnly Property plcIntermediateCodeFileName() As String Implements ICompilerFileHandler.plcIntermediateCodeFileName
            Get
                Return _plcIntermediateCodeFileName
            End Get
        End Property

        ''' <summary>
        ''' This file is emptied by every GetPLCCodeWriter call, including the one inside
        ''' CreateBlankPLCCodeFile.
        ''' </summary>
        Public ReadOnly Property plcCodeFileName() As String Implements ICompilerFileHandler.plcCodeFileName
            Get
                Return _plcCodeFileName
            End Get
        End Property

        Public ReadOnly Property decoratorLogFileName() As String Implements ICompilerFileHandler.decoratorLogFileName
            Get
                Return _decoratorLogFileName
            End Get
        End Property

        ''' <summary>
        ''' These paths exist from construction, but a numbered file only gains content after
        ''' GetPLCIntermediateWriter is called with its number.
        ''' </summary>
        Public ReadOnly Property plcIntermediate1FileName() As String Implements ICompilerFileHandler.plcIntermediate1FileName
            Get
                Return _plcIntermediate1FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate2FileName() As String Implements ICompilerFileHandler.plcIntermediate2FileName
            Get
                Return _plcIntermediate2FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate3FileName() As String Implements ICompilerFileHandler.plcIntermediate3FileName
            Get
                Return _plcIntermediate3FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate4FileName() As String Implements ICompilerFileHandler.plcIntermediate4FileName
            Get
                Return _plcIntermediate4FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate5FileName() As String Implements ICompilerFileHandler.plcIntermediate5FileName
            Get
                Return _plcIntermediate5FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate6FileName() As String Implements ICompilerFileHandler.plcIntermediate6FileName
            Get
                Return _plcIntermediate6FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate7FileName() As String Implements ICompilerFileHandler.plcIntermediate7FileName
            Get
                Return _plcIntermediate7FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate8FileName() As String Implements ICompilerFileHandler.plcIntermediate8FileName
            Get
                Return _plcIntermediate8FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate9FileName() As String Implements ICompilerFileHandler.plcIntermediate9FileName
            Get
                Return _plcIntermediate9FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate10FileName() As String Implements ICompilerFileHandler.plcIntermediate10FileName
            Get
                Return _plcIntermediate10FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate11FileName() As String Implements ICompilerFileHandler.plcIntermediate11FileName
            Get
                Return _plcIntermediate11FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate12FileName() As String Implements ICompilerFileHandler.plcIntermediate12FileName
            Get
                Return _plcIntermediate12FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate13FileName() As String Implements ICompilerFileHandler.plcIntermediate13FileName
            Get
                Return _plcIntermediate13FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate14FileName() As String Implements ICompilerFileHandler.plcIntermediate14FileName
            Get
                Return _plcIntermediate14FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate15FileName() As String Implements ICompilerFileHandler.plcIntermediate15FileName
            Get
                Return _plcIntermediate15FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate16FileName() As String Implements ICompilerFileHandler.plcIntermediate16FileName
            Get
                Return _plcIntermediate16FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate17FileName() As String Implements ICompilerFileHandler.plcIntermediate17FileName
            Get
                Return _plcIntermediate17FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate18FileName() As String Implements ICompilerFileHandler.plcIntermediate18FileName
            Get
                Return _plcIntermediate18FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate19FileName() As String Implements ICompilerFileHandler.plcIntermediate19FileName
            Get
                Return _plcIntermediate19FileName
            End Get
        End Property

        Public ReadOnly Property plcIntermediate20FileName() As String Implements ICompilerFileHandler.plcIntermediate20FileName
            Get
                Return _plcIntermediate20FileName
            End Get
        End Property

        ''' <summary>
        ''' Until GetCompilerLogWriter runs, this path names the empty file created at construction.
        ''' </summary>
        Public ReadOnly Property compilerLogFileName() As String Implements ICompilerFileHandler.compilerLogFileName
            Get
                Return _compilerLogFileName
            End Get
        End Property


        ''' <summary>
        ''' Each GetOptimizerLogWriter call recreates this file, so it only holds the most recent
        ''' optimizer log.
        ''' </summary>
        Public ReadOnly Property optimizerLogFileName() As String Implements ICompilerFileHandler.optimizerLogFileName
            Get
                Return _optimizerLogFileName
            End Get
        End Property


        ''' <summary>
        ''' Reports _filesAreOpen. That flag covers only the thirteen files opened by OpenTextFiles,
        ''' not the writers opened on demand.
        ''' </summary>
        Public ReadOnly Property FilesAreOpen() As Boolean Implements ICompilerFileHandler.FilesAreOpen
            Get
                Return _filesAreOpen
            End Get
        End Property

        ''' <summary>
        ''' Leaves the PLC code file holding only its header line. GetPLCCodeWriter empties the file
        ''' and writes the header; closing the writer pushes that line out and releases the file.
        ''' The closed writer stays in _plcCodeWrite, so a later ClosePLCCodeWriter lands in its
        ''' ObjectDisposedException branch and returns quietly.
        ''' </summary>
        Public Sub CreateBlankPLCCodeFile(ByVal deviceName As String) Implements ICompilerFileHandler.CreateBlankPLCCodeFile
            Dim tempWriter As StreamWriter = GetPLCCodeWriter(deviceName)
            tempWriter.Close()
        End Sub

        ''' <summary>
        ''' Reserves thirty-six temporary files up front, one per output, through
        ''' Path.GetTempFileName, which creates an empty, uniquely named file and returns its path.
        ''' Because the names are fixed here, every later open can use FileMode.Create on a known
        ''' path, and the name properties can be read before any file is opened. A GetTempFileName
        ''' failure, such as an unwritable temp folder, propagates out of the constructor.
        ''' </summary>
        Public Sub New(ByVal logicPLCCodeVersion As String)
            _logicPLCCodeVersion = logicPLCCodeVersion
            _calcListFileName = Path.GetTempFileName()
            _pathFinder1FileName = Path.GetTempFileName()
            _pathFinder2FileName = Path.GetTempFileName()
            _plcTextFileName = Path.GetTempFileName()
            _pathRepositoryFileName = Path.GetTempFileName()
            _pathGatesStoreFileName = Path.GetTempFileName()
            _pathFinderOutputFileName = Path.GetTempFileName()
            _plcRawCodeFileName = Path.GetTempFileName()
            _plcIntermediateCodeFileName = Path.GetTempFileName()
            _plcCodeFileName = Path.GetTempFileName()
            _netListCalcFileName = Path.GetTempFileName()
            _netListPLFileName = Path.GetTempFileName()
            _touristLogFileName = Path.GetTempFileName()
            _decoratorLogFileName = Path.GetTempFileName()
            _compilerLogFileName = Path.GetTempFileName()
            _optimizerLogFileName = Path.GetTempFileName()
            ' The numbered intermediate files are reserved here as well, even though a compile may
            ' open only some of them.
            _plcIntermediate1FileName = Path.GetTempFileName()
            _plcIntermediate2FileName = Path.GetTempFileName()
            _plcIntermediate3FileName = Path.GetTempFileName()
            _plcIntermediate4FileName = Path.GetTempFileName()
            _plcIntermediate5FileName = Path.GetTempFileName()
            _plcIntermediate6FileName = Path.GetTempFileName()
            _plcIntermediate7FileName = Path.GetTempFileName()
            _plcIntermediate8FileName = Path.GetTempFileName()
            _plcIntermediate9FileName = Path.GetTempFileName()
            _plcIntermediate10FileName = Path.GetTempFileName()
            _plcIntermediate11FileName = Path.GetTempFileName()
            _plcIntermediate12FileName = Path.GetTempFileName()
            _plcIntermediate13FileName = Path.GetTempFileName()
            _plcIntermediate14FileName = Path.GetTempFileName()
            _plcIntermediate15FileName = Path.GetTempFileName()
            _plcIntermediate16FileName = Path.GetTempFileName()
            _plcIntermediate17FileName = Path.GetTempFileName()
            _plcIntermediate18FileName = Path.GetTempFileName()
            _plcIntermediate19FileName = Path.GetTempFileName()
            _plcIntermediate20FileName = Path.GetTempFileName()
        End Sub

        ''' <summary>
        ''' Opens the thirteen main working files with FileMode.Create, which empties the temporary
        ''' files, and wraps each one in an AutoFlush writer so every WriteLine is pushed through to
        ''' its file at once. The FilesAreOpen guard makes a repeat call a no-op, so open files are
        ''' not truncated a second time. Once CloseTextFiles has reset the flag, a new call starts
        ''' them all empty again.
        ''' </summary>
        Public Sub OpenTextFiles() Implements ICompilerFileHandler.OpenTextFiles

            If FilesAreOpen = False Then
                _clFile = New FileStream(_calcListFileName, FileMode.Create, FileAccess.Write)
                _clWrite = New StreamWriter(_clFile)
                _clWrite.AutoFlush = True
                _nlcFile = New FileStream(_netListCalcFileName, FileMode.Create, FileAccess.Write)
                _nlcWrite = New StreamWriter(_nlcFile)
                _nlcWrite.AutoFlush = True
                _nlplFile = New FileStream(_netListPLFileName, FileMode.Create, FileAccess.Write)
                _nlplWrite = New StreamWriter(_nlplFile)
                _nlplWrite.AutoFlush = True
                _plcTextFile = New FileStream(_plcTextFileName, FileMode.Create, FileAccess.Write)
                _plcTextWrite = New StreamWriter(_plcTextFile)
                _plcTextWrite.AutoFlush = True
                _pf1File = New FileStream(_pathFinder1FileName, FileMode.Create, FileAccess.Write)
                _pf1Write = New StreamWriter(_pf1File)
                _pf1Write.AutoFlush = True
                _pf2File = New FileStream(_pathFinder2FileName, FileMode.Create, FileAccess.Write)
                _pf2Write = New StreamWriter(_pf2File)
                _pf2Write.AutoFlush = True
                _prFile = New FileStream(_pathRepositoryFileName, FileMode.Create, FileAccess.Write)
                _prWrite = New StreamWriter(_prFile)
                _prWrite.AutoFlush = True
                _pgsFile = New FileStream(_pathGatesStoreFileName, FileMode.Create, FileAccess.Write)
                _pgsWrite = New StreamWriter(_pgsFile)
                _pgsWrite.AutoFlush = True
                _pfOutputFile = New FileStream(_pathFinderOutputFileName, FileMode.Create, FileAccess.Write)
                _pfOutputWrite = New StreamWriter(_pfOutputFile)
                _pfOutputWrite.AutoFlush = True
                _plcRawCodeFile = New FileStream(_plcRawCodeFileName, FileMode.Create, FileAccess.Write)
                _plcRawCodeWrite = New StreamWriter(_plcRawCodeFile)
                ' This flag tells CloseTextFiles, CloseThisFile and GetPLCRawCodeFileReader that
                ' this writer still needs closing.
                _rawCodeOpenForWrite = True
                _plcRawCodeWrite.AutoFlush = True
                _plcIntermediateCodeFile = New FileStream(_plcIntermediateCodeFileName, FileMode.Create, FileAccess.Write)
                _plcIntermediateCodeWrite = New StreamWriter(_plcIntermediateCodeFile)
                ' Unlike the other files, this one gets its header here rather than in
                ' WriteHeaderLines, so that header carries no device name.
                _plcIntermediateCodeWrite.WriteLine("; Intermediate PLC Code File sent to Optimizer ;")  'header line for building this file directly in compiler.
                _intermediateCodeOpenForWrite = True
                _plcIntermediateCodeWrite.AutoFlush = True
                _touristLogFile = New FileStream(_touristLogFileName, FileMode.Create, FileAccess.Write)
                _touristLogWrite = New StreamWriter(_touristLogFile)
                _touristLogWrite.AutoFlush = True
                _decoratorLogFile = New FileStream(_decoratorLogFileName, FileMode.Create, FileAccess.Write)
                _decoratorLogWrite = New StreamWriter(_decoratorLogFile)
                _decoratorLogWrite.AutoFlush = True
                ' Set only after every file has been opened, so a failure partway through leaves
                ' the flag False while the files opened before the failure stay open.
                _filesAreOpen = True
            End If

        End Sub

        ''' <summary>
        ''' Writes a header line to eleven of the thirteen files opened by OpenTextFiles. Each line
        ''' starts with ";", then the device name, then a label, so for DeviceName "DEV" the calc
        ''' list starts with ";DEV CalcList;". The raw code and intermediate code files are left
        ''' alone. Call this only after OpenTextFiles, because the writers are Nothing before that,
        ''' and before any WriteStuff call if the header must be the first line.
        ''' </summary>
        Public Sub WriteHeaderLines(ByVal DeviceName As String) Implements ICompilerFileHandler.WriteHeaderLines
            _clWrite.WriteLine(";" & DeviceName & " CalcList;")
            _nlcWrite.WriteLine(";" & DeviceName & " netList (Calc) post-Phase 1;")
            _nlplWrite.WriteLine(";" & DeviceName & " netList (PL) post-Phase 2;")
            _plcTextWrite.WriteLine(";" & DeviceName & " Programmable Logic Master;")
            ' The two PathFinder headers, unlike the rest, have no closing semicolon.
            _pf1Write.WriteLine(";" & DeviceName & " PathFinder Explore")
            _pf2Write.WriteLine(";" & DeviceName & " PathFinder Navigate")
            _prWrite.WriteLine(";" & DeviceName & " Path Repository;")
            _pgsWrite.WriteLine(";" & DeviceName & " Paths and Gates Store;")
            _pfOutputWrite.WriteLine(";" & DeviceName & " Path Finder;")
            _touristLogWrite.WriteLine(";" & DeviceName & " Tourist;")
            _decoratorLogWrite.WriteLine(";" & DeviceName & " Interior Decorator;")
        End Sub

        ''' <summary>
        ''' Flushes and closes the thirteen files from OpenTextFiles in a fixed order inside one
        ''' Try, so a failure on one file leaves every later file in that order still open. Raw code
        ''' and intermediate code are closed only when their flags show they are still open, since
        ''' the reader getters or CloseThisFile may already have closed them. On success
        ''' _filesAreOpen returns to False, so OpenTextFiles can reopen the set.
        ''' </summary>
        Public Sub CloseTextFiles() Implements ICompilerFileHandler.CloseTextFiles
            Try
                _clWrite.Flush()
                _clWrite.Close()
                _nlcWrite.Flush()
                _nlcWrite.Close()
                _nlplWrite.Flush()
                _nlplWrite.Close()
                _pf1Write.Flush()
                _pf1Write.Close()
                _pf2Write.Flush()
                _pf2Write.Close()
                _plcTextWrite.Flush()
                _plcTextWrite.Close()
                _prWrite.Flush()
                _prWrite.Close()
                _pgsWrite.Flush()
                _pgsWrite.Close()
                _pfOutputWrite.Flush()
                _pfOutputWrite.Close()
                If _rawCodeOpenForWrite Then
                    _plcRawCodeFile.Flush()
                    _plcRawCodeFile.Close()
                    _rawCodeOpenForWrite = False
                End If
                If _intermediateCodeOpenForWrite Then
                    ' For these two files the FileStream itself is flushed and closed, not the
                    ' writer; with AutoFlush on, each written line has already been passed down to
                    ' the stream.
                    _plcIntermediateCodeFile.Flush()
                    _plcIntermediateCodeFile.Close()
                    _intermediateCodeOpenForWrite = False
                End If
                _touristLogWrite.Flush()
                _touristLogWrite.Close()
                _decoratorLogWrite.Flush()
                _decoratorLogWrite.Close()
                _filesAreOpen = False
            Catch ex As Exception
                Beep()
                _filesAreOpen = True
            End Try
        End Sub

        ''' <summary>
        ''' Appends Stuff plus a line break to the file chosen by SourceSwitch, using the writer
        ''' already held for that file. Nothing is opened here, so the matching open method must
        ''' have run first, or the call fails on a Nothing or closed writer. Enum values without a
        ''' case, among them PathFinderOutput and PLCIntermediateCode, only beep and write nothing;
        ''' GetFileWriter does return writers for those two.
        ''' </summary>
        Public Sub WriteStuff(ByVal SourceSwitch As ICompilerFileHandler.Files, ByVal Stuff As String) Implements ICompilerFileHandler.WriteStuff
            Select Case SourceSwitch
                Case ICompilerFileHandler.Files.CalcList
                    _clWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.NetListCalc
                    _nlcWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.NetListPL
                    _nlplWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCText
                    _plcTextWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PathFinder1
                    _pf1Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PathFinder2
                    _pf2Write.WriteLine(Stuff)
                ' GatesStore and PathsStore write through the same writer, so their lines
                ' interleave in one file in call order.
                Case ICompilerFileHandler.Files.GatesStore
                    _pgsWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PathsStore
                    _pgsWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PathRepository
                    _prWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCRawCode
                    ' Once GetPLCRawCodeFileReader or a close method has shut this writer, writing
                    ' here fails because the writer is closed.
                    _plcRawCodeWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.TouristLog
                    _touristLogWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.DecoratorLog
                    _decoratorLogWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.CompilerLog
                    ' The compiler log writer exists only after GetCompilerLogWriter has run.
                    _compilerLogWrite.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.OptimizerLog
                    ' The optimizer log is the only case whose write errors are swallowed. A
                    ' missing or closed optimizer log silently drops the line instead of
                    ' interrupting the caller.
                    Try
                        _optimizerLogWrite.WriteLine(Stuff)
                    Catch ex As Exception

                    End Try

                ' The numbered writers come from GetPLCIntermediateWriter; writing to a number
                ' that was never requested meets a Nothing writer.
                Case ICompilerFileHandler.Files.PLCintermediate1
                    _plcIntermediate1Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate2
                    _plcIntermediate2Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate3
                    _plcIntermediate3Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate4
                    _plcIntermediate4Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate5
                    _plcIntermediate5Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate6
                    _plcIntermediate6Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate7
                    _plcIntermediate7Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate8
                    _plcIntermediate8Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate9
                    _plcIntermediate9Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate10
                    _plcIntermediate10Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate11
                    _plcIntermediate11Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate12
                    _plcIntermediate12Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate13
                    _plcIntermediate13Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate14
                    _plcIntermediate14Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate15
                    _plcIntermediate15Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate16
                    _plcIntermediate16Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate17
                    _plcIntermediate17Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate18
                    _plcIntermediate18Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate19
                    _plcIntermediate19Write.WriteLine(Stuff)
                Case ICompilerFileHandler.Files.PLCintermediate20
                    _plcIntermediate20Write.WriteLine(Stuff)
                ' Beep gives an audible signal, Stuff is discarded, and no exception reaches the
                ' caller.
                Case Else
                    Beep()
            End Select
        End Sub

        ''' <summary>
        ''' Returns the handler's own writer for SourceSwitch rather than a new one. Text written
        ''' through it lands in the same file as WriteStuff output, and a caller that closes it
        ''' closes that file for every other user of the handler. The result is Nothing if the file
        ''' has not been opened yet, and also, after a beep, for enum values without a case, so test
        ''' for Nothing before writing.
        ''' </summary>
        Public Function GetFileWriter(ByVal SourceSwitch As ICompilerFileHandler.Files) As IO.StreamWriter Implements ICompilerFileHandler.GetFileWriter
            Select Case SourceSwitch
                Case ICompilerFileHandler.Files.CalcList
                    Return _clWrite
                Case ICompilerFileHandler.Files.NetListCalc
                    Return _nlcWrite
                Case ICompilerFileHandler.Files.NetListPL
                    Return _nlplWrite
                Case ICompilerFileHandler.Files.PathFinder1
                    Return _pf1Write
                Case ICompilerFileHandler.Files.PathFinder2
                    Return _pf2Write
                Case ICompilerFileHandler.Files.PLCText
                    Return _plcTextWrite
                Case ICompilerFileHandler.Files.PathRepository
                    Return _prWrite
                ' PathsStore and GatesStore get the same writer here, as they do in WriteStuff.
                Case ICompilerFileHandler.Files.PathsStore
                    Return _pgsWrite
                Case ICompilerFileHandler.Files.GatesStore
                    Return _pgsWrite
                ' Unlike WriteStuff, this switch covers PathFinderOutput and PLCIntermediateCode.
                Case ICompilerFileHandler.Files.PathFinderOutput
                    Return _pfOutputWrite
                Case ICompilerFileHandler.Files.PLCRawCode
                    Return _plcRawCodeWrite
                Case ICompilerFileHandler.Files.PLCIntermediateCode
                    Return _plcIntermediateCodeWrite
                Case ICompilerFileHandler.Files.TouristLog
                    Return _touristLogWrite
                Case ICompilerFileHandler.Files.DecoratorLog
                    Return _decoratorLogWrite
                Case ICompilerFileHandler.Files.CompilerLog
                    Return _compilerLogWrite
                Case ICompilerFileHandler.Files.OptimizerLog
                    ' Any earlier optimizer writer becomes unusable once GetOptimizerLogWriter has
                    ' replaced it, so fetch this one again after each new log is started.
                    Return _optimizerLogWrite
                Case ICompilerFileHandler.Files.PLCintermediate1
                    Return _plcIntermediate1Write
                Case ICompilerFileHandler.Files.PLCintermediate2
                    Return _plcIntermediate2Write
                Case ICompilerFileHandler.Files.PLCintermediate3
                    Return _plcIntermediate3Write
                Case ICompilerFileHandler.Files.PLCintermediate4
                    Return _plcIntermediate4Write
                Case ICompilerFileHandler.Files.PLCintermediate5
                    Return _plcIntermediate5Write
                Case ICompilerFileHandler.Files.PLCintermediate6
                    Return _plcIntermediate6Write
                Case ICompilerFileHandler.Files.PLCintermediate7
                    Return _plcIntermediate7Write
                Case ICompilerFileHandler.Files.PLCintermediate8
                    Return _plcIntermediate8Write
                Case ICompilerFileHandler.Files.PLCintermediate9
                    Return _plcIntermediate9Write
                Case ICompilerFileHandler.Files.PLCintermediate10
                    Return _plcIntermediate10Write
                Case ICompilerFileHandler.Files.PLCintermediate11
                    Return _plcIntermediate11Write
                Case ICompilerFileHandler.Files.PLCintermediate12
                    Return _plcIntermediate12Write
                Case ICompilerFileHandler.Files.PLCintermediate13
                    Return _plcIntermediate13Write
                Case ICompilerFileHandler.Files.PLCintermediate14
                    Return _plcIntermediate14Write
                Case ICompilerFileHandler.Files.PLCintermediate15
                    Return _plcIntermediate15Write
                Case ICompilerFileHandler.Files.PLCintermediate16
                    Return _plcIntermediate16Write
                Case ICompilerFileHandler.Files.PLCintermediate17
                    Return _plcIntermediate17Write
                Case ICompilerFileHandler.Files.PLCintermediate18
                    Return _plcIntermediate18Write
                Case ICompilerFileHandler.Files.PLCintermediate19
                    Return _plcIntermediate19Write
                Case ICompilerFileHandler.Files.PLCintermediate20
                    Return _plcIntermediate20Write
                Case Else
                    Beep()
                    Return Nothing
            End Select
        End Function

        ''' <summary>
        ''' Switches the raw code file from writing to reading. A writer still open is flushed and
        ''' closed, so every line is on disk and the write handle is released, and then the same
        ''' path is reopened read-only. The caller owns the returned reader and must close it.
        ''' Clearing the flag makes CloseTextFiles and CloseThisFile skip this file. Called before
        ''' OpenTextFiles, it reads the empty file made at construction.
        ''' </summary>
        Public Function GetPLCRawCodeFileReader() As StreamReader Implements ICompilerFileHandler.GetPLCRawCodeFileReader
            If _rawCodeOpenForWrite Then
                _plcRawCodeWrite.Flush()
                _plcRawCodeWrite.Close()
            End If
            Dim tempFile As New FileStream(_plcRawCodeFileName, FileMode.Open, FileAccess.Read)
            Dim tempStream As New StreamReader(tempFile)
            _rawCodeOpenForWrite = False
            Return tempStream
        End Function

        ''' <summary>
        ''' Does the same write-to-read switch as GetPLCRawCodeFileReader, for the intermediate code
        ''' file. The first line read back is the fixed header written by OpenTextFiles. The caller
        ''' owns the reader, and any writer obtained earlier from GetFileWriter for this file is
        ''' closed once this runs.
        ''' </summary>
        Public Function GetPLCIntermediateCodeFileReader() As StreamReader Implements ICompilerFileHandler.GetPLCIntermediateCodeFileReader
            If _intermediateCodeOpenForWrite Then
                _plcIntermediateCodeWrite.Flush()
                _plcIntermediateCodeWrite.Close()
            End If
            Dim tempFile As New FileStream(_plcIntermediateCodeFileName, FileMode.Open, FileAccess.Read)
            Dim tempStream As New StreamReader(tempFile)
            _intermediateCodeOpenForWrite = False
            Return tempStream
        End Function

        ''' <summary>
        ''' Creates or empties the PLC code file on every call and stamps it with a header built
        ''' from the device name and the constructor's version text; DeviceName "DEV" with version
        ''' text "V" gives ";DEV Code:V;". The returned writer is also kept in _plcCodeWrite, so
        ''' ClosePLCCodeWriter closes whichever writer this method created last.
        ''' </summary>
        Public Function GetPLCCodeWriter(ByVal DeviceName As String) As StreamWriter Implements ICompilerFileHandler.GetPLCCodeWriter
            _plcCodeFile = New FileStream(_plcCodeFileName, FileMode.Create, FileAccess.Write)
            _plcCodeWrite = New StreamWriter(_plcCodeFile)
            _plcCodeWrite.WriteLine(";" & DeviceName & " Code:" & _logicPLCCodeVersion & ";")
            _plcCodeWrite.AutoFlush = True
            Return _plcCodeWrite
        End Function

        ''' <summary>
        ''' Opens the compiler log afresh with FileMode.Create and a ";&lt;device&gt; Compiler Log;"
        ''' header, and keeps the writer so WriteStuff, GetFileWriter and CloseThisFile with
        ''' CompilerLog all use it. This log has no open flag and is not closed by CloseTextFiles,
        ''' so it must be closed through CloseThisFile(CompilerLog) or by the caller.
        ''' </summary>
        Public Function GetCompilerLogWriter(ByVal DeviceName As String) As StreamWriter Implements ICompilerFileHandler.GetCompilerLogWriter
            _compilerLogFile = New FileStream(_compilerLogFileName, FileMode.Create, FileAccess.Write)
            _compilerLogWrite = New StreamWriter(_compilerLogFile)
            _compilerLogWrite.WriteLine(";" & DeviceName & " Compiler Log;")
            _compilerLogWrite.AutoFlush = True
            Return _compilerLogWrite
        End Function

        ''' <summary>
        ''' Starts a new optimizer log on each call. An earlier log still marked open has its
        ''' FileStream flushed and closed first; the file is then emptied and given a
        ''' ";&lt;device&gt; Optimizer Log;" header. The flag set at the end tells
        ''' CloseThisFile(OptimizerLog) and the next call here that a writer exists.
        ''' </summary>
        Public Function GetOptimizerLogWriter(ByVal DeviceName As String) As StreamWriter Implements ICompilerFileHandler.GetOptimizerLogWriter
            ' Without this close, the old write handle would still hold the file, and reopening it
            ' for writing would fail with a sharing error.
            If _OptimizerLogOpenForWrite Then
                _optimizerLogFile.Flush()
                _optimizerLogFile.Close()
            End If
            _optimizerLogFile = New FileStream(_optimizerLogFileName, FileMode.Create, FileAccess.Write)
            _optimizerLogWrite = New StreamWriter(_optimizerLogFile)
            _optimizerLogWrite.WriteLine(";" & DeviceName & " Optimizer Log;")
            _optimizerLogWrite.AutoFlush = True
            _OptimizerLogOpenForWrite = True
            Return _optimizerLogWrite
        End Function

        ''' <summary>
        ''' Opens numbered intermediate file WhichOne, 1 to 20, with FileMode.Create. It writes a
        ''' header with the device name, the number and the version text, turns on AutoFlush, marks
        ''' the file open, and keeps the writer for WriteStuff, GetFileWriter and
        ''' ClosePLCIntermediateWriters. For WhichOne 3 and DeviceName "DEV", the first line is
        ''' ";DEV 3 Code:", then the version text, then ";". Every case repeats the same five steps,
        ''' so a change to one number's setup belongs in all twenty.
        ''' </summary>
        Public Function GetPLCIntermediateWriter(ByVal WhichOne As Integer, ByVal DeviceName As String) As IO.StreamWriter Implements ICompilerFileHandler.GetPLCIntermediateWriter

            Select Case WhichOne
                Case 1
                    _plcIntermediate1File = New FileStream(_plcIntermediate1FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate1Write = New StreamWriter(_plcIntermediate1File)
                    _plcIntermediate1Write.WriteLine(";" & DeviceName & " 1 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate1Write.AutoFlush = True
                    _Intermediate1FileOpenForWrite = True
                    Return _plcIntermediate1Write
                Case 2
                    _plcIntermediate2File = New FileStream(_plcIntermediate2FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate2Write = New StreamWriter(_plcIntermediate2File)
                    _plcIntermediate2Write.WriteLine(";" & DeviceName & " 2 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate2Write.AutoFlush = True
                    _Intermediate2FileOpenForWrite = True
                    Return _plcIntermediate2Write
                Case 3
                    _plcIntermediate3File = New FileStream(_plcIntermediate3FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate3Write = New StreamWriter(_plcIntermediate3File)
                    _plcIntermediate3Write.WriteLine(";" & DeviceName & " 3 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate3Write.AutoFlush = True
                    _Intermediate3FileOpenForWrite = True
                    Return _plcIntermediate3Write
                Case 4
                    _plcIntermediate4File = New FileStream(_plcIntermediate4FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate4Write = New StreamWriter(_plcIntermediate4File)
                    _plcIntermediate4Write.WriteLine(";" & DeviceName & " 4 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate4Write.AutoFlush = True
                    _Intermediate4FileOpenForWrite = True
                    Return _plcIntermediate4Write
                Case 5
                    _plcIntermediate5File = New FileStream(_plcIntermediate5FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate5Write = New StreamWriter(_plcIntermediate5File)
                    _plcIntermediate5Write.WriteLine(";" & DeviceName & " 5 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate5Write.AutoFlush = True
                    _Intermediate5FileOpenForWrite = True
                    Return _plcIntermediate5Write
                Case 6
                    _plcIntermediate6File = New FileStream(_plcIntermediate6FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate6Write = New StreamWriter(_plcIntermediate6File)
                    _plcIntermediate6Write.WriteLine(";" & DeviceName & " 6 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate6Write.AutoFlush = True
                    _Intermediate6FileOpenForWrite = True
                    Return _plcIntermediate6Write
                Case 7
                    _plcIntermediate7File = New FileStream(_plcIntermediate7FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate7Write = New StreamWriter(_plcIntermediate7File)
                    _plcIntermediate7Write.WriteLine(";" & DeviceName & " 7 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate7Write.AutoFlush = True
                    _Intermediate7FileOpenForWrite = True
                    Return _plcIntermediate7Write
                Case 8
                    _plcIntermediate8File = New FileStream(_plcIntermediate8FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate8Write = New StreamWriter(_plcIntermediate8File)
                    _plcIntermediate8Write.WriteLine(";" & DeviceName & " 8 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate8Write.AutoFlush = True
                    _Intermediate8FileOpenForWrite = True
                    Return _plcIntermediate8Write
                Case 9
                    _plcIntermediate9File = New FileStream(_plcIntermediate9FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate9Write = New StreamWriter(_plcIntermediate9File)
                    _plcIntermediate9Write.WriteLine(";" & DeviceName & " 9 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate9Write.AutoFlush = True
                    _Intermediate9FileOpenForWrite = True
                    Return _plcIntermediate9Write
                Case 10
                    _plcIntermediate10File = New FileStream(_plcIntermediate10FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate10Write = New StreamWriter(_plcIntermediate10File)
                    _plcIntermediate10Write.WriteLine(";" & DeviceName & " 10 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate10Write.AutoFlush = True
                    _Intermediate10FileOpenForWrite = True
                    Return _plcIntermediate10Write
                Case 11
                    _plcIntermediate11File = New FileStream(_plcIntermediate11FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate11Write = New StreamWriter(_plcIntermediate11File)
                    _plcIntermediate11Write.WriteLine(";" & DeviceName & " 11 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate11Write.AutoFlush = True
                    _Intermediate11FileOpenForWrite = True
                    Return _plcIntermediate11Write
                Case 12
                    _plcIntermediate12File = New FileStream(_plcIntermediate12FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate12Write = New StreamWriter(_plcIntermediate12File)
                    _plcIntermediate12Write.WriteLine(";" & DeviceName & " 12 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate12Write.AutoFlush = True
                    _Intermediate12FileOpenForWrite = True
                    Return _plcIntermediate12Write
                Case 13
                    _plcIntermediate13File = New FileStream(_plcIntermediate13FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate13Write = New StreamWriter(_plcIntermediate13File)
                    _plcIntermediate13Write.WriteLine(";" & DeviceName & " 13 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate13Write.AutoFlush = True
                    _Intermediate13FileOpenForWrite = True
                    Return _plcIntermediate13Write
                Case 14
                    _plcIntermediate14File = New FileStream(_plcIntermediate14FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate14Write = New StreamWriter(_plcIntermediate14File)
                    _plcIntermediate14Write.WriteLine(";" & DeviceName & " 14 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate14Write.AutoFlush = True
                    _Intermediate14FileOpenForWrite = True
                    Return _plcIntermediate14Write
                Case 15
                    _plcIntermediate15File = New FileStream(_plcIntermediate15FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate15Write = New StreamWriter(_plcIntermediate15File)
                    _plcIntermediate15Write.WriteLine(";" & DeviceName & " 15 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate15Write.AutoFlush = True
                    _Intermediate15FileOpenForWrite = True
                    Return _plcIntermediate15Write
                Case 16
                    _plcIntermediate16File = New FileStream(_plcIntermediate16FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate16Write = New StreamWriter(_plcIntermediate16File)
                    _plcIntermediate16Write.WriteLine(";" & DeviceName & " 16 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate16Write.AutoFlush = True
                    _Intermediate16FileOpenForWrite = True
                    Return _plcIntermediate16Write
                Case 17
                    _plcIntermediate17File = New FileStream(_plcIntermediate17FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate17Write = New StreamWriter(_plcIntermediate17File)
                    _plcIntermediate17Write.WriteLine(";" & DeviceName & " 17 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate17Write.AutoFlush = True
                    _Intermediate17FileOpenForWrite = True
                    Return _plcIntermediate17Write
                Case 18
                    _plcIntermediate18File = New FileStream(_plcIntermediate18FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate18Write = New StreamWriter(_plcIntermediate18File)
                    _plcIntermediate18Write.WriteLine(";" & DeviceName & " 18 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate18Write.AutoFlush = True
                    _Intermediate18FileOpenForWrite = True
                    Return _plcIntermediate18Write
                Case 19
                    _plcIntermediate19File = New FileStream(_plcIntermediate19FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate19Write = New StreamWriter(_plcIntermediate19File)
                    _plcIntermediate19Write.WriteLine(";" & DeviceName & " 19 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate19Write.AutoFlush = True
                    _Intermediate19FileOpenForWrite = True
                    Return _plcIntermediate19Write
                Case 20
                    _plcIntermediate20File = New FileStream(_plcIntermediate20FileName, FileMode.Create, FileAccess.Write)
                    _plcIntermediate20Write = New StreamWriter(_plcIntermediate20File)
                    _plcIntermediate20Write.WriteLine(";" & DeviceName & " 20 Code:" & _logicPLCCodeVersion & ";")
                    _plcIntermediate20Write.AutoFlush = True
                    _Intermediate20FileOpenForWrite = True
                    Return _plcIntermediate20Write
                ' An out-of-range number, such as 0 or 21, beeps and returns a fresh writer on the
                ' path reserved for number 20. That writer empties the file, writes no header, is
                ' not stored and sets no flag, so only the caller can close it.
                Case Else
                    Beep()
                    Return New StreamWriter(_plcIntermediate20FileName)
            End Select

        End Function

        ''' <summary>
        ''' Closes every numbered intermediate writer still marked open, in two passes. First each
        ''' one is flushed; then the Finally block closes each one and clears its flag, so the
        ''' closing pass runs even when a flush fails. firstPass splits the writers after number 14:
        ''' an error on writers 1 to 14 is rethrown, an error on 15 to 20 is dropped, and
        ''' ObjectDisposedException is always dropped. So a flush failure on writer 16 returns
        ''' quietly after all writers are closed, while one on writer 2 reaches the caller after the
        ''' Finally block has run.
        ''' </summary>
        Public Sub ClosePLCIntermediateWriters() Implements ICompilerFileHandler.ClosePLCIntermediateWriters
            Dim firstPass As Boolean = True
            Try
                If _Intermediate1FileOpenForWrite Then
                    _plcIntermediate1Write.Flush()
                End If
                If _Intermediate2FileOpenForWrite Then
                    _plcIntermediate2Write.Flush()
                End If
                If _Intermediate3FileOpenForWrite Then
                    _plcIntermediate3Write.Flush()
                End If
                If _Intermediate4FileOpenForWrite Then
                    _plcIntermediate4Write.Flush()
                End If
                If _Intermediate5FileOpenForWrite Then
                    _plcIntermediate5Write.Flush()
                End If
                If _Intermediate6FileOpenForWrite Then
                    _plcIntermediate6Write.Flush()
                End If
                If _Intermediate7FileOpenForWrite Then
                    _plcIntermediate7Write.Flush()
                End If
                If _Intermediate8FileOpenForWrite Then
                    _plcIntermediate8Write.Flush()
                End If
                If _Intermediate9FileOpenForWrite Then
                    _plcIntermediate9Write.Flush()
                End If
                If _Intermediate10FileOpenForWrite Then
                    _plcIntermediate10Write.Flush()
                End If
                If _Intermediate11FileOpenForWrite Then
                    _plcIntermediate11Write.Flush()
                End If
                If _Intermediate12FileOpenForWrite Then
                    _plcIntermediate12Write.Flush()
                End If
                If _Intermediate13FileOpenForWrite Then
                    _plcIntermediate13Write.Flush()
                End If
                If _Intermediate14FileOpenForWrite Then
                    _plcIntermediate14Write.Flush()
                End If
                ' From here on, flush errors are no longer rethrown to the caller.
                firstPass = False
                If _Intermediate15FileOpenForWrite Then
                    _plcIntermediate15Write.Flush()
                End If
                If _Intermediate16FileOpenForWrite Then
                    _plcIntermediate16Write.Flush()
                End If
                If _Intermediate17FileOpenForWrite Then
                    _plcIntermediate17Write.Flush()
                End If
                If _Intermediate18FileOpenForWrite Then
                    _plcIntermediate18Write.Flush()
                End If
                If _Intermediate19FileOpenForWrite Then
                    _plcIntermediate19Write.Flush()
                End If
                If _Intermediate20FileOpenForWrite Then
                    _plcIntermediate20Write.Flush()
                End If
            Catch exD As ObjectDisposedException
                ' A disposed writer ends the flush pass at once. Writers after it are not flushed
                ' here, but the Finally block still closes them, and Close flushes what is
                ' buffered.
                Return 'Nothing to do
            Catch ex As Exception
                ' firstPass is still True only when the failing flush was on writers 1 to 14.
                If (firstPass) Then 'if flag set at start
                    Throw (ex)
                End If
                ' A Return from a Catch still runs the Finally block below before the method
                ' exits.
                Return
            Finally
                Try
                    ' Reset so the same 1-to-14 rule applies to the close pass.
                    firstPass = True
                    If _Intermediate1FileOpenForWrite Then
                        ' The flag is cleared on the same line only after Close returns, so a
                        ' writer whose Close throws stays marked open.
                        _plcIntermediate1Write.Close() : _Intermediate1FileOpenForWrite = False
                    End If
                    If _Intermediate2FileOpenForWrite Then
                        _plcIntermediate2Write.Close() : _Intermediate2FileOpenForWrite = False
                    End If
                    If _Intermediate3FileOpenForWrite Then
                        _plcIntermediate3Write.Close() : _Intermediate3FileOpenForWrite = False
                    End If
                    If _Intermediate4FileOpenForWrite Then
                        _plcIntermediate4Write.Close() : _Intermediate4FileOpenForWrite = False
                    End If
                    If _Intermediate5FileOpenForWrite Then
                        _plcIntermediate5Write.Close() : _Intermediate5FileOpenForWrite = False
                    End If
                    If _Intermediate6FileOpenForWrite Then
                        _plcIntermediate6Write.Close() : _Intermediate6FileOpenForWrite = False
                    End If
                    If _Intermediate7FileOpenForWrite Then
                        _plcIntermediate7Write.Close() : _Intermediate7FileOpenForWrite = False
                    End If
                    If _Intermediate8FileOpenForWrite Then
                        _plcIntermediate8Write.Close() : _Intermediate8FileOpenForWrite = False
                    End If
                    If _Intermediate9FileOpenForWrite Then
                        _plcIntermediate9Write.Close() : _Intermediate9FileOpenForWrite = False
                    End If
                    If _Intermediate10FileOpenForWrite Then
                        _plcIntermediate10Write.Close() : _Intermediate10FileOpenForWrite = False
                    End If
                    If _Intermediate11FileOpenForWrite Then
                        _plcIntermediate11Write.Close() : _Intermediate11FileOpenForWrite = False
                    End If
                    If _Intermediate12FileOpenForWrite Then
                        _plcIntermediate12Write.Close() : _Intermediate12FileOpenForWrite = False
                    End If
                    If _Intermediate13FileOpenForWrite Then
                        _plcIntermediate13Write.Close() : _Intermediate13FileOpenForWrite = False
                    End If
                    If _Intermediate14FileOpenForWrite Then
                        _plcIntermediate14Write.Close() : _Intermediate14FileOpenForWrite = False
                    End If
                    firstPass = False
                    If _Intermediate15FileOpenForWrite Then
                        _plcIntermediate15Write.Close() : _Intermediate15FileOpenForWrite = False
                    End If
                    If _Intermediate16FileOpenForWrite Then
                        _plcIntermediate16Write.Close() : _Intermediate16FileOpenForWrite = False
                    End If
                    If _Intermediate17FileOpenForWrite Then
                        _plcIntermediate17Write.Close() : _Intermediate17FileOpenForWrite = False
                    End If
                    If _Intermediate18FileOpenForWrite Then
                        _plcIntermediate18Write.Close() : _Intermediate18FileOpenForWrite = False
                    End If
                    If _Intermediate19FileOpenForWrite Then
                        _plcIntermediate19Write.Close() : _Intermediate19FileOpenForWrite = False
                    End If
                    If _Intermediate20FileOpenForWrite Then
                        _plcIntermediate20Write.Close() : _Intermediate20FileOpenForWrite = False
                    End If
                Catch exD As ObjectDisposedException
                    'Nothing to do
                Catch ex As Exception
                    ' A close error on writers 1 to 14 is rethrown and replaces any exception
                    ' already rethrown from the flush pass. The pass stops at the failing writer,
                    ' so that writer and all later ones keep their flags and stay open.
                    If (firstPass) Then 'if flag set at start
                        Throw (ex)
                    End If
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Flushes and then closes the writer last returned by GetPLCCodeWriter; the Finally block
        ''' makes the close run whatever the flush did. A writer already closed, as after
        ''' CreateBlankPLCCodeFile, raises ObjectDisposedException on the flush. That branch returns
        ''' quietly, and the Finally still calls Close, which does nothing on a closed writer. Any
        ''' other flush error is rethrown after the close.
        ''' </summary>
        Public Sub ClosePLCCodeWriter() Implements ICompilerFileHandler.ClosePLCCodeWriter
            Try
                _plcCodeWrite.Flush()
            Catch exD As ObjectDisposedException
                Return 'Nothing to do
            Catch ex As Exception
                Throw ex
            Finally
                _plcCodeWrite.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Flushes and closes the one file chosen by SourceSwitch, so a stage can finish a file
        ''' before the rest are closed. Only raw code, intermediate code and the optimizer log check
        ''' and clear an open flag. The other cases close unconditionally and leave _filesAreOpen
        ''' unchanged, so CloseTextFiles will still go through their writers later. GatesStore
        ''' closes the writer shared with PathsStore, and PathsStore itself has no case.
        ''' </summary>
        Public Sub CloseThisFile(ByVal SourceSwitch As ICompilerFileHandler.Files) Implements ICompilerFileHandler.CloseThisFile
            Select Case SourceSwitch
                Case ICompilerFileHandler.Files.CalcList
                    _clWrite.Flush()
                    _clWrite.Close()
                Case ICompilerFileHandler.Files.NetListCalc
                    _nlcWrite.Flush()
                    _nlcWrite.Close()
                Case ICompilerFileHandler.Files.NetListPL
                    _nlplWrite.Flush()
                    _nlplWrite.Close()
                Case ICompilerFileHandler.Files.PathFinder1
                    _pf1Write.Flush()
                    _pf1Write.Close()
                Case ICompilerFileHandler.Files.PathFinder2
                    _pf2Write.Flush()
                    _pf2Write.Close()
                Case ICompilerFileHandler.Files.PLCText
                    _plcTextWrite.Flush()
                    _plcTextWrite.Close()
                Case ICompilerFileHandler.Files.PathRepository
                    _prWrite.Flush()
                    _prWrite.Close()
                Case ICompilerFileHandler.Files.GatesStore
                    _pgsWrite.Flush()
                    _pgsWrite.Close()
                Case ICompilerFileHandler.Files.PathFinderOutput
                    _pfOutputWrite.Flush()
                    _pfOutputWrite.Close()
                Case ICompilerFileHandler.Files.PLCRawCode
                    ' Guarded as in CloseTextFiles, because GetPLCRawCodeFileReader may already
                    ' have closed this writer.
                    If _rawCodeOpenForWrite Then
                        _plcRawCodeWrite.Flush()
                        _plcRawCodeWrite.Close()
                        _rawCodeOpenForWrite = False
                    End If
                Case ICompilerFileHandler.Files.PLCIntermediateCode
                    If _intermediateCodeOpenForWrite Then
                        _plcIntermediateCodeWrite.Flush()
                        _plcIntermediateCodeWrite.Close()
                        _intermediateCodeOpenForWrite = False
                    End If
                Case ICompilerFileHandler.Files.TouristLog
                    _touristLogWrite.Flush()
                    _touristLogWrite.Close()
                Case ICompilerFileHandler.Files.DecoratorLog
                    _decoratorLogWrite.Flush()
                    _decoratorLogWrite.Close()
                ' The compiler log has no flag, so it is closed without a check; calling this
                ' before GetCompilerLogWriter fails on a Nothing writer.
                Case ICompilerFileHandler.Files.CompilerLog
                    _compilerLogWrite.Flush()
                    _compilerLogWrite.Close()
                Case ICompilerFileHandler.Files.OptimizerLog
                    ' Guarded by the flag that GetOptimizerLogWriter sets, so closing a log that
                    ' was never opened does nothing.
                    If _OptimizerLogOpenForWrite Then
                        _optimizerLogWrite.Flush()
                        _optimizerLogWrite.Close()
                        _OptimizerLogOpenForWrite = False
                    End If
                ' Number 5 is the only numbered intermediate with a case here; its flag is left
                ' set, so ClosePLCIntermediateWriters later meets the closed writer through its
                ' ObjectDisposedException branch.
                Case ICompilerFileHandler.Files.PLCintermediate5
                    _plcIntermediate5Write.Flush()
                    _plcIntermediate5Write.Close()
                ' Every other value, including the other nineteen numbered intermediates and
                ' PathsStore, only beeps and closes nothing.
                Case Else
                    Beep()
            End Select

        End Sub

    End Class

End Namespace
