Option Explicit On 

Imports System.IO
Imports Northwoods.Go
Imports System.Text
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Basler.Utilities
Imports System.Data.SqlClient
Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary.BaslerMarkers

''' <summary> 
''' This class is used to proxy calls to the compiler.   
''' </summary>
Public Class LogicLibraryProxy
    ''' <summary>
    ''' WithEvents is what lets the DoPartialCompile and ChangeLogicCompiler handlers below
    ''' receive this setup's events. Initialize rebinds them to whichever setup it is given.
    ''' </summary>
    Private WithEvents _logicSetup As LogicSetup
    ''' <summary>
    ''' Built by InitializeLogicCompiler from the setup's PLC code version, and rebuilt whenever
    ''' the setup raises ChangeLogicCompiler.
    ''' </summary>
    Private _compiler As ILogicCompiler

    ''' <summary>
    ''' SaveFile raises this once per save, always with group 0 and error message ID 0.
    ''' logicPicFile holds the compressed bytes of the stored diagram file.
    ''' </summary>
    Public Event SaveLogicData(ByVal groupNumber As Integer, ByVal logicCode As String, _
              ByVal logicPicFile As Byte(), ByVal logicCodeValid As Boolean, _
              ByVal logicPLCCodeCCValue As Integer, ByVal errorMessageID As Integer)

    ''' <summary>
    ''' These file names come from the current compiler's file handler, so they can change after
    ''' the compiler is rebuilt.
    ''' </summary>
    ReadOnly Property PLCCodeFileName() As String
        Get
            Return _compiler.MyFileHandler.plcCodeFileName
        End Get
    End Property

    ReadOnly Property PLCRawCodeFileName() As String
        Get
            Return _compiler.MyFileHandler.plcRawCodeFileName
        End Get
    End Property

    ReadOnly Property CalcListFileName() As String
        Get
            Return _compiler.MyFileHandler.CalcListFileName
        End Get
    End Property

    ''' <summary>
    ''' The setup must be assigned before InitializeLogicCompiler runs, because the compiler is
    ''' built from the setup's code version and setup data.
    ''' </summary>
    Public Sub Initialize(ByVal logicSetup As LogicSetup)
        Me._logicSetup = logicSetup

        InitializeLogicCompiler()
    End Sub

    Public Sub New(ByVal logicSetup As LogicSetup)
        Initialize(logicSetup)
    End Sub

    ''' <summary>
    ''' Loads a logic file
    ''' </summary>
    Public Function LoadFile(ByVal fileName As String, Optional ByVal showMessageBoxes As Boolean = True, Optional ByRef failedLinkCheck As Boolean = False) As Boolean

        Dim LogicLayerIdentifer As String

        ' Remember the active layer before loading, so the user stays on the same view
        ' afterwards.
        LogicLayerIdentifer = _logicSetup.LogicLayerMarkers.ActiveLayer

        LoadFile = (New XMLLogicFileRoutines(_logicSetup)).Load(fileName, _logicSetup.GraphDoc, showMessageBoxes, failedLinkCheck)

        ' An empty identifier means no layer was active, so nothing is restored. If the
        ' identifier no longer exists after the load, the ActiveLayer setter clears the active
        ' layer instead of throwing.
        If LogicLayerIdentifer <> "" Then
            _logicSetup.LogicLayerMarkers.ActiveLayer = LogicLayerIdentifer
        End If

    End Function

    ''' <summary>
    ''' Updates the descriptions on the diagram with the user description using the setting names
    ''' These values are found in the user description form or the database
    ''' </summary>
    Public Sub UpdateUserDescriptions()
        Dim obj As GoObject
        Dim timer As LogicComponents.LogicTimer
        Dim refreshObj As IGoObjectRefresh
        Dim enabledObj As IObjectEnabledStatus
        Dim enabledStatus As LogicHelpers.LogicElementEnabledStatusEnum
        Dim PLCEnabledStatus As LogicHelpers.LogicElementEnabledStatusEnum
        Dim FunctionComponents() As String
        Dim BlockComponents() As String
        Dim WasModified As Boolean
        Dim skipUndoManager As Boolean

        ' Store original skip manager setting and modified flag.
        WasModified = _logicSetup.GraphDoc.IsModified
        skipUndoManager = _logicSetup.GraphDoc.SkipsUndoManager

        Try
            ' Setting this flag to true will prevent functions in the undo/redo manager from executing
            _logicSetup.GraphDoc.SkipsUndoManager = True

            For Each obj In _logicSetup.GraphDoc
                If TypeOf obj Is IGoObjectRefresh Then
                    ' Timers are checked before the general refresh path because they also
                    ' need their title lines redrawn for the current title version.
                    If TypeOf obj Is LogicComponents.LogicTimer Then
                        timer = obj
                        ' Force timer to redraw and pass tags back so that user link can be assigned monitors.
                        ' This is a hold over from when we kept the AND, OR links on all layers so the just dragged link could reassign the monitor.  
                        timer.DrawTitleLines(_logicSetup.LogicComponents.CurrentLogicTimerTitleVersion)
                        timer.RefreshUserStrings(_logicSetup.LogicDescriptions)
                    Else
                        refreshObj = obj
                        refreshObj.RefreshUserStrings(_logicSetup.LogicDescriptions)
                    End If

                End If

                If TypeOf obj Is IObjectEnabledStatus Then
                    enabledObj = obj
                    enabledStatus = enabledObj.EnabledStatus
                    PLCEnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Enabled
                    If TypeOf obj Is LogicFunctions.LogicFunctionBlock Then
                        ' Handle function block greyout here.
                        FunctionComponents = enabledObj.GetKeyData().Split(","c)
                        PLCEnabledStatus = _logicSetup.LogicElements.Item(FunctionComponents(0), CInt(FunctionComponents(1))).EnabledStatus
                    ElseIf TypeOf obj Is LogicInOuts.OffPageInput Or TypeOf obj Is LogicInOuts.OffPageOutput Then
                        ' All off-page inputs and outputs share the enabled status of the
                        ' single OFFPAGE variable.
                        PLCEnabledStatus = _logicSetup.DeviceLogicVariableList.Item("OFFPAGE").EnabledStatus
                    ElseIf TypeOf obj Is LogicInOuts.LogicInOutsBase Then
                        PLCEnabledStatus = _logicSetup.DeviceLogicVariableList.Item(enabledObj.GetKeyData()).EnabledStatus
                    ElseIf TypeOf obj Is LogicComponents.Counter Or TypeOf obj Is LogicComponents.LogicTimer _
                            Or TypeOf obj Is LogicComponents.LogicPriorityLatch Then

                        ' Only the text before the first comma names the component, and the
                        ' rest of the key is ignored.
                        BlockComponents = enabledObj.GetKeyData().Split(","c)
                        PLCEnabledStatus = _logicSetup.LogicComponents.Item(BlockComponents(0)).EnabledStatus
                    Else
                        PLCEnabledStatus = _logicSetup.LogicComponents.Item(enabledObj.GetKeyData()).EnabledStatus
                    End If

                    ' This keeps the bean counter's invalid-object count in step with the
                    ' elements. Leaving a disabled state removes one count and entering a
                    ' disabled state adds one, both against the element's layer name. A change
                    ' between two disabled kinds removes and then adds, leaving the total
                    ' unchanged.
                    If enabledStatus <> PLCEnabledStatus Then
                        If enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled _
                            Or enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue _
                            Or enabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                            _logicSetup.GraphDoc.BeanCounter.RemoveInvalidLogicObject(_logicSetup.LogicLayerMarkers.Item(enabledObj.LayerIdentifier).Name)
                        End If
                        enabledObj.SetEnabledStatus(PLCEnabledStatus, False)
                        If PLCEnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.Disabled _
                            Or PLCEnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByPLCCCValue _
                            Or PLCEnabledStatus = LogicHelpers.LogicElementEnabledStatusEnum.DisabledByDeviceStyleNumber Then
                            _logicSetup.GraphDoc.BeanCounter.AddInvalidLogicObject(_logicSetup.LogicLayerMarkers.Item(enabledObj.LayerIdentifier).Name)
                        End If
                    End If
                End If
            Next

            ' Clear DataDirty flag because the data is not really dirty
            _logicSetup.LogicDescriptions.DataDirty = False

        Finally
            ' Restore original undo manager setting and modified flag.
            _logicSetup.GraphDoc.SkipsUndoManager = skipUndoManager
            _logicSetup.GraphDoc.IsModified = WasModified
        End Try
    End Sub

    ''' <summary> 
    ''' This function saves the current logic file with the name defined in the ini file.  It also 
    ''' calls the compiler to create the current work file of VB code, which is then read into 
    ''' the plcCode string. 
    ''' </summary>
    Public Function SaveFile(Optional ByVal logicFileData As SettingsFileData = Nothing, Optional ByVal showMessageBoxes As Boolean = True) As Boolean
        Dim plcCode As String
        Dim codeValid As Boolean
        Dim xmlFileName As String
        Dim xmlFile As Byte()
        Dim validCheck As Boolean = True
        Dim oldTestMode As Boolean
        Dim plcMessage As System.Text.StringBuilder

        ' Test mode is forced off while the diagram is stored and compiled. It is restored
        ' only after SaveLogicData has been raised.
        oldTestMode = _logicSetup.TestMode
        _logicSetup.TestMode = False

        ' read in the logic fileName from the ini file and save the current graph to that fileName
        xmlFileName = _logicSetup.XMLLogicFileNames(0)
        ' The diagram is always stored and compressed, even when no code will be generated, so
        ' a diagram with errors can still be saved.
        Call (New XMLLogicFileRoutines(_logicSetup)).Store(xmlFileName, False)
        xmlFile = ZipTools.ReadFileToByteArray(xmlFileName)
        xmlFile = ZipTools.CompressByteArray(xmlFile)

        ' Compiling is attempted only when there are no unlinked ports, no invalid objects and
        ' no off-page outputs without a matching input.
        If _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedInputPorts = 0 AndAlso _
           _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedOutputPorts = 0 AndAlso _
           _logicSetup.GraphDoc.BeanCounter.Totals.InvalidLogicObjects = 0 AndAlso _
           _logicSetup.GraphDoc.OffPageTracker.UnLinkedOffPageOutputs("**EMPTY**") = 0 Then

            ' cycle the graph and create the plc file
            _compiler.Compile(_logicSetup.GraphDoc, ILogicCompiler.CompilerModes.Normal, Not showMessageBoxes)
            plcCode = GetFileContents(_compiler.MyFileHandler.plcCodeFileName)
            ' Code counts as valid only when the compiler reports phase 3 as its last
            ' completed phase. Otherwise plcCode still holds whatever the code file contains.
            If _compiler.LastPhaseCompleted = 3 Then
                codeValid = True
            Else
                codeValid = False
            End If

        Else
            'Put up unlinked ports dialog only if we are going to generate the PLC file.  
            'This way we can just save the logic file without generating the PLC file and still have unlinked input and output ports.
            If showMessageBoxes Then
                ' The message parts are separated by blank lines, and the closing note about
                ' saving without code is always appended.
                plcMessage = New StringBuilder
                If _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedOutputPorts <> 0 Then
                    plcMessage.Append(String.Format(MLString.ml_string(254, "Error - The logic diagram contains {0} logic output port(s) that must be connected to a logic input port."), _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedOutputPorts))
                End If
                If _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedInputPorts <> 0 Then
                    If plcMessage.Length <> 0 Then
                        plcMessage.Append(ControlChars.NewLine)
                        plcMessage.Append(ControlChars.NewLine)
                    End If
                    plcMessage.Append(String.Format(MLString.ml_string(255, "Error - The logic diagram contains {0} logic input ports(s) that must be connected to a logic output port."), _logicSetup.GraphDoc.BeanCounter.Totals.UnLinkedInputPorts))
                End If
                If _logicSetup.GraphDoc.BeanCounter.Totals.InvalidLogicObjects <> 0 Then
                    If plcMessage.Length <> 0 Then
                        plcMessage.Append(ControlChars.NewLine)
                        plcMessage.Append(ControlChars.NewLine)
                    End If
                    plcMessage.Append(String.Format(MLString.ml_string(540, "Error - The logic diagram contains {0} logic object(s) that are not valid in the current diagram."), _logicSetup.GraphDoc.BeanCounter.Totals.InvalidLogicObjects))
                End If
                If _logicSetup.GraphDoc.OffPageTracker.UnLinkedOffPageOutputs("**EMPTY**") <> 0 Then
                    If plcMessage.Length <> 0 Then
                        plcMessage.Append(ControlChars.NewLine)
                        plcMessage.Append(ControlChars.NewLine)
                    End If
                    plcMessage.Append(String.Format(MLString.ml_string(611, "Error - The logic diagram contains {0} Off-Page output(s) that does not have an Off-Page input with the same name in the current diagram."), _logicSetup.GraphDoc.OffPageTracker.UnLinkedOffPageOutputs("**EMPTY**")))
                End If
                plcMessage.Append(ControlChars.NewLine)
                plcMessage.Append(ControlChars.NewLine)
                plcMessage.Append(String.Format(MLString.ml_string(256, "The logic diagram will be saved to the settings file but no logic code will be generated for the {0} device."), _logicSetup.DeviceName))
                MessageBox.Show(plcMessage.ToString, MLString.ml_string(257, "Logic Diagram Error"), _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' When compiling is skipped, a blank code file is written so that plcCode is read
            ' from fresh contents. Both codeValid and the return value are then False.
            _compiler.MyFileHandler.CreateBlankPLCCodeFile(_logicSetup.GraphDoc.Name)
            plcCode = GetFileContents(_compiler.MyFileHandler.plcCodeFileName)
            codeValid = False
            validCheck = False
        End If

        _logicSetup.PLCCode(0).LogicPLCCodeCCValue = _logicSetup.LogicPLCCodeCCValue
        RaiseEvent SaveLogicData(0, plcCode, xmlFile, codeValid, _
            _logicSetup.LogicPLCCodeCCValue, 0)

        _logicSetup.TestMode = oldTestMode
        ' logicFileData is optional. When it is given, the same code, validity flag and
        ' compressed diagram are recorded under group 0.
        If logicFileData IsNot Nothing Then
            logicFileData.LogicData.Add(0, plcCode, codeValid, _logicSetup.LogicPLCCodeCCValue, String.Empty, 0)
            logicFileData.LogicData(0).LogicPicFile = xmlFile
        End If

        ' The return is False only when compiling was skipped for diagram errors. A compile
        ' that stops before phase 3 still returns True, with codeValid False.
        Return validCheck

    End Function

    ''' <summary>
    ''' Reads the whole code file. On any error it returns an empty string and puts the
    ''' exception message into ErrInfo.
    ''' </summary>
    Public Function GetFileContents(Optional ByRef ErrInfo As String = "") As String
        Try
            Dim sr As New StreamReader(_compiler.MyFileHandler.plcCodeFileName)
            GetFileContents = sr.ReadToEnd()
            sr.Close()
        Catch ex As Exception
            ErrInfo = ex.Message
            GetFileContents = String.Empty
        End Try

    End Function

    Public Sub InitializeLogicCompiler()
        ' Only the Original2020Released version uses the separate compiler, and every other
        ' version uses LogicCompiler.
        If _logicSetup.CompilerVersion = ILogicCompiler.CompilerVersion.Original2020Released Then
            _compiler = New LogicCompilerOrg2020.Compiler(_logicSetup.LogicPLCCodeVersion, _logicSetup.LogicSetupData)
        Else
            _compiler = New LogicCompiler.Compiler(_logicSetup.LogicPLCCodeVersion, _logicSetup.LogicSetupData)
        End If

    End Sub

    Public Overloads Sub Compile(Optional ByVal compileMode As ILogicCompiler.CompilerModes = ILogicCompiler.CompilerModes.Normal)

        _compiler.Compile(_logicSetup.GraphDoc, compileMode, False)

    End Sub

    Public Sub DoPartialCompile() Handles _logicSetup.DoPartialCompile
        Dim doDCOMCheck As Boolean = False

        ' A MaxPLLevelAllowed of -1 turns the dynamic check off. The partial compile is then
        ' skipped and PartialCompileError keeps its previous value.
        doDCOMCheck = Not (_logicSetup.LogicSetupData.MaxPLLevelAllowed = -1)
        _compiler.DynamicCheckOfMaxPLLevel = doDCOMCheck
        If doDCOMCheck Then
            If _compiler.PartialCompile(_logicSetup.GraphDoc, ILogicCompiler.CompilerModes.Normal) Then
                _logicSetup.GraphDoc.BeanCounter.PartialCompileError = False
            Else
                _logicSetup.GraphDoc.BeanCounter.PartialCompileError = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' After a rebuild, the file name properties above point at the new compiler's files.
    ''' </summary>
    Private Sub _logicSetup_ChangeLogicCompiler() Handles _logicSetup.ChangeLogicCompiler
        InitializeLogicCompiler()
    End Sub

End Class

''' <summary>
''' This class is generated with the returned values from the request 
''' user setting information form the compiler...if this function exist
''' </summary>
Public Class LogicLibraryUserSetting

    Public Property IsComboBoxString() As Boolean
    Public Property SettingName() As String
    Public Property SettingNameDisplay() As String
    Public Property SettingValue() As String
    Public Property SettingValueDisplay() As String
End Class

''' <summary>
''' This class is used to hold the logic plc code data with the cc value
''' </summary>
Public Class LogicPLCCodeDataItem
    ''' <summary>
    ''' The PLC code of the device
    ''' </summary>
    Public Property PLCCode() As String

    ''' <summary>
    ''' A flag to determine if the PLC code is valid 
    ''' </summary>
    Public Property PLCCodeValid() As Boolean

    ''' <summary>
    ''' The LogicPLCCodeCCValue (plc code version number) used to create the PLC code that needs to be atually 
    ''' send to the device...
    ''' </summary>
    Public Property LogicPLCCodeCCValue() As Integer
End Class

Public Class LogicLibraryData
    Private _libraryData As ArrayList

    Public ReadOnly Property LibraryData() As ArrayList
        Get
            Return _libraryData
        End Get
    End Property

    ''' <summary>
    ''' Fills LibraryData with LogicName values in DisplayID order. If the read fails for any
    ''' reason, LibraryData is left as Nothing.
    ''' </summary>
    Public Sub LoadLogicLibraryData(ByVal databasePathandName As String)

        Dim databaseConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & databasePathandName & ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"
        Dim connectionString As OleDbConnection = New OleDbConnection(databaseConnectionString)
        Dim dataReader As OleDbDataReader

        ' If the file is missing or cannot be opened, the connection stays closed,
        ' ExecuteReader throws, and the Catch below sets the list to Nothing.
        If File.Exists(databasePathandName) Then
            Try
                connectionString.Open()
            Catch ex As Exception
                ' Do nothing, because the user needs to be prompted for a valid file.
                ' The file validation occurs in the next line where assignemnts to the connectionString occur.
            End Try
        End If

        Try
            ' The list is replaced before reading, so a failed load never leaves earlier
            ' contents behind.
            _libraryData = New ArrayList()
            Dim cmd As OleDbCommand = New OleDbCommand("SELECT * FROM LogicLibraryData ORDER BY DisplayID", connectionString)
            dataReader = cmd.ExecuteReader()

            While (dataReader.Read)
                _libraryData.Add(dataReader("LogicName").ToString)
            End While

            dataReader.Close()

        Catch ex As Exception
            ' Error in data file or other general error.
            _libraryData = Nothing
        Finally
            ' The connection is closed and disposed on every path, including after a failed
            ' open.
            connectionString.Close()
            connectionString.Dispose()

        End Try

    End Sub

End Class
