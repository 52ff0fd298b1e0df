' Coordinates one device's logic diagram. The constructor first loads the device's logic data,
' from a temp-folder .ser cache or from the database. It then builds the layers, digital point
' collection, compiler and PLC decoder from that data and the device rules. Callers assign
' GraphDoc afterwards, because the constructor never creates it. Later calls load the device's XML
' picture file into GraphDoc, refresh strings and enabled states from the device data, partially
' and then fully compile it to PLC code, and save the XML, compressed picture bytes and code back
' through the device rules. VerifyLogicDiagram chains these steps according to the level
' requested.
Imports System.IO
Imports System.Threading
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents
Imports Basler.IXSATRO.LogicLibrary2.LogicComponents.LogicGate
Imports Basler.IXSATRO.LogicLibrary2.LogicCompiler2
Imports Basler.ConfigSettings
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>
''' This class is used to maintain information about the entire logic diagram.
''' </summary>
Friend Class LogicDiagramController

#Region " Logger "
  Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.LogicDiagramController")

#End Region

  ''' <summary>
  ''' Created once in the constructor and also exposed to callers through the ICompilerData
  ''' interface.
  ''' </summary>
  Private _compiler2 As LogicCompiler2.Compiler

  Private ReadOnly _databaseHandler As MainDatabaseFileHandler

  Private ReadOnly _databaseStrings As IDatabaseStrings

  ''' <summary>
  ''' Set only by LoadDeviceData, either deserialized from the cache file or freshly built from the
  ''' database.
  ''' </summary>
  Private _deviceData As LogicDeviceData

  Private ReadOnly _deviceRules As IDeviceLogicRules

  ''' <summary>
  ''' Remains Nothing until assigned through the GraphDoc property. Most methods below dereference
  ''' it without a check.
  ''' </summary>
  Private _GraphDoc As BaslerGoDocument

  Private ReadOnly _digitalPointsData As BPICollection

  Private ReadOnly _logicLayers As LogicLayers

  Private _LogicSymbolType As LogicSymbolType

  Private _plcDecoder As PLCDecoder

  Private _testMode As Boolean

#Region " Public Properties "

#Region " Interface Properties "
  Public ReadOnly Property CompilerData As ICompilerData
    Get
      Return _compiler2
    End Get
  End Property

#End Region

  Friend ReadOnly Property DatabaseHandler As MainDatabaseFileHandler
    Get
      Return _databaseHandler
    End Get
  End Property

  Friend ReadOnly Property DatabaseStrings As IDatabaseStrings
    Get
      Return _databaseStrings
    End Get
  End Property

  Public ReadOnly Property DeviceData As LogicDeviceData
    Get
      Return _deviceData
    End Get
  End Property

  Friend ReadOnly Property DeviceRules As IDeviceLogicRules
    Get
      Return _deviceRules
    End Get
  End Property

  Friend Property GraphDoc As BaslerGoDocument
    Get
      Return _GraphDoc
    End Get
    Set(value As BaslerGoDocument)
      _GraphDoc = value
    End Set
  End Property

  Friend ReadOnly Property DigitalPointsData As BPICollection
    Get
      Return _digitalPointsData
    End Get
  End Property

  Friend ReadOnly Property LogicLayers As LogicLayers
    Get
      Return _logicLayers
    End Get
  End Property

  Friend Property LogicSymbolType As LogicSymbolType
    Get
      Return _LogicSymbolType
    End Get
    Set(value As LogicSymbolType)
      _LogicSymbolType = value
    End Set
  End Property

  Friend ReadOnly Property PLCDecoder As PLCDecoder
    Get
      Return _plcDecoder
    End Get
  End Property

  ''' <summary>
  ''' Reads and writes straight through to GraphDoc, so GraphDoc must already be assigned.
  ''' </summary>
  Friend Property SimulationMode As Boolean
    Get
      Return GraphDoc.SimulationMode
    End Get
    Set(value As Boolean)
      GraphDoc.SimulationMode = value
    End Set
  End Property

  Friend Property TestMode As Boolean
    Get
      Return _testMode
    End Get
    Set(value As Boolean)
      ' The value is kept in _testMode so it can be set before GraphDoc exists. It is copied to
      ' GraphDoc only at the moment it is set; assigning GraphDoc later does not copy it.
      _testMode = value
      If GraphDoc IsNot Nothing Then
        GraphDoc.TestMode = value
      End If
    End Set
  End Property

#End Region

#Region " Constructors "

  Public Sub New(databaseStrings As IDatabaseStrings, databaseFileHandler As MainDatabaseFileHandler, deviceLogicRules As IDeviceLogicRules)
    ' The order of these steps is required. LoadDeviceData must fill _deviceData before the
    ' layers, point collection, rules update and compiler read from it, and the decoder needs
    ' _digitalPointsData.
    Using log.DebugCall()
      _databaseStrings = databaseStrings
      _databaseHandler = databaseFileHandler
      _deviceRules = deviceLogicRules
      ' The user-setting value is cast directly to the LogicSymbolType enum.
      LogicSymbolType = CType(UserSettings.Get().LogicLibrary.LogicGates.SymbolType, LogicSymbolType)
      LoadDeviceData()
      _logicLayers = New LogicLayers(_deviceData.LogicViews)
      _digitalPointsData = New BPICollection(_deviceData.DeviceBPIData)
      _deviceRules.UpdateDeviceLogic(Me.DeviceData)
      _compiler2 = New LogicCompiler2.Compiler(_deviceRules.DeviceName, _deviceRules.LogicPLCCodeVersion, _deviceData.LogicConstraints)
      _plcDecoder = New PLCDecoder(_deviceRules.DeviceName, _deviceRules.LogicPLCCodeVersion, _digitalPointsData)
    End Using
  End Sub

#End Region

#Region " Public Methods "

  Public Function VerifyLogicDiagram(verifyLevel As VerifyLevelType) As VerifyResultType
    ' Starts as UnknownError. Every VerifyLevelType value replaces it unless loading failed, in
    ' which case LoadError is kept.
    Dim result As VerifyResultType = VerifyResultType.UnknownError
    Dim plcVerification As String = String.Empty

    ' Loads without message boxes. Any status other than Success counts as a load failure, and
    ' plcVerification receives the value produced by the loader.
    If LoadDiagram(_deviceRules.XMLPicFile_FileName, plcVerification, False) <> XMLPicFileLoadStatus.Success Then
      result = VerifyResultType.LoadError
    End If

    ' Runs even after a failed load, so GraphDoc's objects are refreshed in every case.
    UpdateUserDescriptions()

    If result <> VerifyResultType.LoadError AndAlso verifyLevel = VerifyLevelType.LoadandCompile Then
      _compiler2.DoPartialCompile(GraphDoc)
      If GraphDoc.IsValidDiagram(False) Then
        If _compiler2.Compile(GraphDoc, False) Then
          ' "NA" skips the check. The stored verification is compared against the PLC code
          ' currently held by the rules, before the next line overwrites that code with the fresh
          ' compile. For example, with a mismatch the result is PLCVerificationError, but the new
          ' code is still stored.
          If plcVerification <> "NA" AndAlso Not PLCCodeVerifier.VerifyPLCCode(_deviceRules.PLCCode.PLCCode, plcVerification) Then
            result = VerifyResultType.PLCVerificationError
          End If
          _deviceRules.PLCCode.PLCCode = _compiler2.PLCCode
          If result <> VerifyResultType.PLCVerificationError Then
            result = VerifyResultType.Success
          End If
        Else
          result = VerifyResultType.CompileError
        End If
      Else
        result = VerifyResultType.PartialCompileError
      End If
    ElseIf result <> VerifyResultType.LoadError AndAlso verifyLevel = VerifyLevelType.LoadCompileandSave Then
      ' Here the outcome is read from the rules' PLCCodeValid flag after the save. Partial-compile
      ' and compile failures therefore both report CompileError.
      SaveLogicDiagram(Nothing, False)
      If _deviceRules.PLCCode.PLCCodeValid Then
        result = VerifyResultType.Success
      Else
        result = VerifyResultType.CompileError
      End If
    ElseIf result <> VerifyResultType.LoadError AndAlso verifyLevel = VerifyLevelType.LoadOnly Then
      result = VerifyResultType.Success
    End If

    Return result
  End Function

#End Region

#Region " Friend Methods "

  Friend Sub DoPartialCompile()
    _compiler2.DoPartialCompile(GraphDoc)
  End Sub

  ''' <summary>
  ''' A new XMLLogicFileRoutines is created for each call. plcVerifiction is an output filled by
  ''' Load.
  ''' </summary>
  Friend Function LoadDiagram(xmlFileName As String, ByRef plcVerifiction As String, showMessages As Boolean) As XMLPicFileLoadStatus
    Dim fileRoutines As New XMLLogicFileRoutines(Me)
    Dim loadStatus As XMLPicFileLoadStatus = fileRoutines.Load(xmlFileName, GraphDoc, plcVerifiction, showMessages)
    Return loadStatus
  End Function

  Friend Sub SaveLogicDiagram(Optional logicFileData As SettingsFileData = Nothing, Optional showMessageBoxes As Boolean = True)
    ' TestMode is switched off for the compile and save, then restored at the end.
    Dim savedTestMode As Boolean = TestMode
    TestMode = False

    _compiler2.DoPartialCompile(GraphDoc)

    Dim plcCodeValid As Boolean
    Dim plcCode As String
    Dim plcCodeHash As String

    ' An invalid diagram and a failed compile give the same result: empty code, hash "NA" and an
    ' invalid flag. "NA" is the same literal that VerifyLogicDiagram treats as "skip
    ' verification".
    If GraphDoc.IsValidDiagram(showMessageBoxes) Then
      If _compiler2.Compile(GraphDoc, showMessageBoxes) Then
        plcCode = _compiler2.PLCCode
        plcCodeHash = PLCCodeVerifier.GeneratePLCCodeHash(plcCode)
        plcCodeValid = True
        GraphDoc.ValidPLCCodeGenerated = True
      Else
        plcCode = ""
        plcCodeHash = "NA"
        plcCodeValid = False
        GraphDoc.ValidPLCCodeGenerated = False
      End If
    Else
      plcCode = ""
      plcCodeHash = "NA"
      plcCodeValid = False
      GraphDoc.ValidPLCCodeGenerated = False
    End If

    Dim fileRoutines As New XMLLogicFileRoutines(Me)
    ' The XML file is written first, then read back as bytes and compressed, so the stored picture
    ' data is exactly what was just written.
    fileRoutines.Store(_deviceRules.XMLPicFile_FileName, plcCodeHash, False)

    Dim picFileData As Byte() = ZipTools.ReadFileToByteArray(_deviceRules.XMLPicFile_FileName)
    picFileData = ZipTools.CompressByteArray(picFileData)

    ' The current CC value and application option are passed through unchanged from the rules,
    ' together with the new code and validity.
    _deviceRules.SaveLogicData(plcCode, picFileData, plcCodeValid, _deviceRules.LogicCCValue, _deviceRules.LogicApplicationOption, 0)

    TestMode = savedTestMode

    If logicFileData IsNot Nothing Then
      ' Entry 0 of the optional export takes its CC value and application option from
      ' _deviceRules.PLCCode, read after SaveLogicData has run.
      logicFileData.LogicData.Add(0, plcCode, plcCodeValid, _deviceRules.PLCCode.LogicPLCCodeCCValue, _deviceRules.PLCCode.LogicPLCCodeApplicationOption, 0)
      logicFileData.LogicData(0).LogicPicFile = picFileData
    End If
  End Sub

  Friend Sub SetupSimulationUserSettings()
    ' Each simulation color and scale is copied from user settings into GraphDoc, so GraphDoc must
    ' be assigned first.
    GraphDoc.Logic0Color = UserSettings.Get().LogicLibrary.LogicSimulation.Logic0Color
    GraphDoc.Logic1Color = UserSettings.Get().LogicLibrary.LogicSimulation.Logic1Color
    GraphDoc.TextColor = UserSettings.Get().LogicLibrary.LogicSimulation.TextColor
    GraphDoc.CountScaleFactor = UserSettings.Get().LogicLibrary.LogicSimulation.CountScaleFactor
    GraphDoc.TimeScaleFactor = UserSettings.Get().LogicLibrary.LogicSimulation.TimeScaleFactor
    GraphDoc.SimulationDelay = UserSettings.Get().LogicLibrary.LogicSimulation.SimulationDelay
  End Sub

  Friend Sub UpdateUserDescriptions()
    ' IsModified and SkipsUndoManager are captured here and restored in the Finally block. This
    ' keeps the refresh out of undo history and leaves the document's modified flag as it was.
    Dim wasModified As Boolean = GraphDoc.IsModified
    Dim skipsUndoManager As Boolean = GraphDoc.SkipsUndoManager

    Try
      GraphDoc.SkipsUndoManager = True

      For Each goObj As Northwoods.Go.GoObject In GraphDoc

        If TypeOf goObj Is IGoObjectRefresh Then
          ' Timers redraw their title lines for the current title version before refreshing their
          ' user strings.
          If TypeOf goObj Is LogicComponents.LogicTimer Then
            Dim timerObject As LogicComponents.LogicTimer = DirectCast(goObj, LogicComponents.LogicTimer)
            timerObject.DrawTitleLines(_deviceData.LogicComponents.CurrentLogicTimerTitleVersion)
            timerObject.RefreshUserStrings(_deviceData.LogicUserSettings)
          Else
            DirectCast(goObj, IGoObjectRefresh).RefreshUserStrings(_deviceData.LogicUserSettings)
          End If
        End If

        If TypeOf goObj Is IObjectEnabledStatus Then
          Dim statusObject As IObjectEnabledStatus = DirectCast(goObj, IObjectEnabledStatus)
          Dim oldStatus As LogicHelpers.EnabledStatusEnum = statusObject.EnabledStatus
          Dim newStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled

          If TypeOf goObj Is LogicFunctions.LogicFunctionBlock Then
            ' Function block keys are split on commas and indexed by name and number. For example,
            ' key "X,3" looks up LogicElements("X", 3). A key without a comma makes keyData(1)
            ' throw.
            Dim keyData As String() = statusObject.GetKeyData().Split(","c)
            newStatus = _deviceData.LogicElements(keyData(0), CInt(keyData(1))).EnabledStatus
          ElseIf TypeOf goObj Is LogicInOuts.OffPageInput Or TypeOf goObj Is LogicInOuts.OffPageOutput Then
            newStatus = _deviceData.DeviceLogicVariables("OFFPAGE").EnabledStatus
          ElseIf TypeOf goObj Is LogicInOuts.LogicInOutsBase Then
            newStatus = _deviceData.DeviceLogicVariables(statusObject.GetKeyData()).EnabledStatus
          ElseIf TypeOf goObj Is LogicComponents.LogicPriorityLatch OrElse TypeOf goObj Is LogicComponents.ToggleLatch Then
            Dim keyData As String() = statusObject.GetKeyData().Split(","c)
            newStatus = _deviceData.LogicComponents(keyData(0)).EnabledStatus
          ElseIf TypeOf goObj Is LogicComponents.Counter Then
            Dim keyData As String() = statusObject.GetKeyData().Split(","c)
            newStatus = _deviceData.LogicComponents(keyData(0)).EnabledStatus
            If newStatus = LogicHelpers.EnabledStatusEnum.Enabled Then
              Dim counterObject As LogicComponents.Counter = DirectCast(goObj, LogicComponents.Counter)
              newStatus = GraphDoc.BeanCounter.LogicCounterTimerTracker.GetCounterEnabledStatus(counterObject.CounterNumber)
            End If
          ElseIf TypeOf goObj Is LogicComponents.LogicTimer Then
            Dim keyData As String() = statusObject.GetKeyData().Split(","c)
            newStatus = _deviceData.LogicComponents(keyData(0)).EnabledStatus
            If newStatus = LogicHelpers.EnabledStatusEnum.Enabled Then
              Dim timerObject As LogicComponents.LogicTimer = DirectCast(goObj, LogicComponents.LogicTimer)
              newStatus = GraphDoc.BeanCounter.LogicCounterTimerTracker.GetTimerEnabledStatus(timerObject.TimerNumber)
            End If
          Else
            newStatus = _deviceData.LogicComponents(statusObject.GetKeyData()).EnabledStatus
          End If

          ' The per-layer invalid-object count changes only when the status changes. For example,
          ' Disabled to Enabled removes one entry; Disabled to DisabledByDeviceStyleNumber removes
          ' one and adds one, for a net change of zero.
          If oldStatus <> newStatus Then
            Select Case oldStatus
              Case LogicHelpers.EnabledStatusEnum.Disabled, LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue, LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                GraphDoc.BeanCounter.RemoveInvalidLogicObject(_logicLayers(statusObject.LayerIdentifier).Name)
            End Select

            statusObject.SetEnabledStatus(newStatus, False)

            Select Case newStatus
              Case LogicHelpers.EnabledStatusEnum.Disabled, LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue, LogicHelpers.EnabledStatusEnum.DisabledByDeviceStyleNumber
                GraphDoc.BeanCounter.AddInvalidLogicObject(_logicLayers(statusObject.LayerIdentifier).Name)
            End Select
          End If
        End If

      Next

    Finally
      GraphDoc.SkipsUndoManager = skipsUndoManager
      GraphDoc.IsModified = wasModified
    End Try
  End Sub

#End Region

#Region " Private Methods "

  Private Sub LoadDeviceData()
    Using log.DebugCall()
      ' For example, device "ABC" gives ABC_LogicData.ser inside IXSATROPlusTempData under the
      ' user's temp path.
      Dim serFileName As String = String.Format("{0}_LogicData.ser", _deviceRules.DeviceName)
      Dim tempFolder As String = String.Format("{0}IXSATROPlusTempData\", Path.GetTempPath())

      If Not Directory.Exists(tempFolder) Then
        Directory.CreateDirectory(tempFolder)
      End If

      Dim serFilePath As String = String.Format("{0}{1}", tempFolder, serFileName)
      Dim uiCulture As String = Thread.CurrentThread.CurrentUICulture.ToString()

      Try
        If File.Exists(serFilePath) Then
          _deviceData = DirectCast(SerializationUtils.Deserialize(serFilePath, True), LogicDeviceData)
          log.InfoFormat("The {0} Logic Data ser file has been loaded.", _deviceRules.DeviceName)
        End If
      Catch ex As Exception
        log.WarnFormat("An error was encountered loading the {0} Logic Data ser file.", _deviceRules.DeviceName)
        log.Warn(ex)
        _deviceData = Nothing
      End Try

      ' The data is rebuilt when there is no usable cache, the database time stamp differs or the
      ' UI culture differs. The cache is then rewritten, and a failure in Serialize is not caught
      ' here.
      If _deviceData Is Nothing OrElse _deviceData.DatabaseFileDateStamp <> DatabaseHandler.DatabaseFileTimeStamp OrElse _deviceData.SelectedUICulture <> uiCulture Then
        log.InfoFormat("Loading the {0} Logic Device Data from the database.", _deviceRules.DeviceName)
        _deviceData = New LogicDeviceData(_databaseHandler, _databaseStrings, _deviceRules.DeviceName)
        SerializationUtils.Serialize(serFilePath, _deviceData, True)
      End If
    End Using
  End Sub

#End Region

#Region " Enumerations "

  ''' <summary>
  ''' Each level adds a step: LoadOnly loads, LoadandCompile also compiles and checks the stored PLC
  ''' verification, and LoadCompileandSave compiles and saves through SaveLogicDiagram.
  ''' </summary>
  Public Enum VerifyLevelType As Integer
    LoadOnly = 0
    LoadandCompile = 1
    LoadCompileandSave = 2
  End Enum

  Public Enum VerifyResultType As Integer
    Success = 0
    LoadError = 1
    PartialCompileError = 2
    CompileError = 3
    PLCVerificationError = 4
    UnknownError = 5
  End Enum

  ''' <summary>
  ''' VerifyLogicDiagram treats every value except Success, including LinkFailures, as a load error.
  ''' </summary>
  Public Enum XMLPicFileLoadStatus As Integer
    Success = 0
    LinkFailures = 1
    UpdateFailed = 2
    NewIXSATRONeeded = 3
    Failed = 4
  End Enum

#End Region

End Class
