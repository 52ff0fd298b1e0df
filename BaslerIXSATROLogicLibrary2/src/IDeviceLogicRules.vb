''' <summary>
''' Implementers must also provide every member of DataLibrary.ILogicLibraryUpdater.
''' </summary>
Public Interface IDeviceLogicRules
    Inherits DataLibrary.ILogicLibraryUpdater

    ReadOnly Property CurrentSettingGroup() As Integer
    ReadOnly Property DeviceName() As String
    ReadOnly Property LogicCCValue() As Integer
    ReadOnly Property LogicApplicationOption() As String
    ''' <summary>
    ''' Versions are returned as String values, not numeric types.
    ''' </summary>
    ReadOnly Property LogicXMLFileVersion() As String
    ReadOnly Property LogicPLCCodeVersion() As String
    ReadOnly Property LogicLibraryFileVersion() As String
    ReadOnly Property PLCCode() As LogicPLCCodeDataItem
    ReadOnly Property ViewLogicLibraryEnabled() As Boolean
    ReadOnly Property XMLPicFile_FileName() As String


    Function GetLogicLibraryFileName() As String

    Sub UpdateLogicLibrarySettings(ByVal settingsList As List(Of LogicLibraryUserSetting))

    Sub ReloadLogicData()

    Sub SaveLogicLibrarySettings(ByVal settings As DataLibrary.SettingsCollection)

    ''' <summary>
    ''' Update logic data from a saved .xml file.
    ''' </summary>   
    ''' <remark>
    ''' This function is used after user opens a .bec file and if previous logic data are removed
    ''' from DB and temporary files (because they were corrupted), to update DeviceLogicData class
    ''' and Logic Library class so that they both use data reloaded from the .bec file. 
    ''' </remark>
    Sub UpdateDeviceLogic(ByVal logicDeviceData As LogicDeviceData)


    ''' <summary>
    ''' Code validity, CC value, application option and error message ID are all passed in the same
    ''' call as the code.
    ''' </summary>
    Sub SaveLogicData(ByVal logicCode As String, ByVal logicPicFile As Byte(), ByVal logicCodeValid As Boolean, _
                      ByVal logicPLCCodeCCValue As Integer, ByVal logicPLCCodeApplicationOption As String, _
                      ByVal errorMessageID As Integer)

    ''' <summary>
    ''' Dispose is declared here directly; this interface does not itself list IDisposable.
    ''' </summary>
    Sub Dispose()
    ''' <summary>
    ''' Reports its outcome as a Boolean.
    ''' </summary>
    Function UpdateLogicPicFile(ByVal fileName As String, ByVal xmlFileVersion As String) As Boolean


End Interface
