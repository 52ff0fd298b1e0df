' Describes a device plug-in's fixed data as properties: namespaces, device name and type, file
' and version strings, CC numbers, connection methods for connecting and for firmware upload,
' feature switches (logic, metering, language, font, binary points) and the live-mode operation.
' Most are read-only, but DisplayBetaString, InEditMode, InternalVersion, InTestMode and the four
' Upgrade properties have setters, so their values can change at run time.
Imports Basler.DeviceDataLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' The fixed data of a device plug-in (its ProgramData class): names, versions, files, connection
''' methods and modes.
''' </summary>
Public Interface IProgramData
    ReadOnly Property AppNamespace As String
    ReadOnly Property ConnIPPort As String
    ReadOnly Property ConnList As Communications.IConnection.ConnectionMethod
    ReadOnly Property ConnListFirmwareUpload As Communications.IConnection.ConnectionMethod
    ReadOnly Property CreateNewFileOnDownload As Boolean
    ReadOnly Property DatabaseFileName As String
    ReadOnly Property DataFileVersion As String
    ReadOnly Property DeviceLanguageIsEnabled As Boolean
    ReadOnly Property DeviceFontIsEnabled As Boolean
    ReadOnly Property DeviceName As String
    ReadOnly Property DeviceType As IDeviceData.ProductTypes
    Property DisplayBetaString As Boolean
    ReadOnly Property InBetaMode As Boolean
    Property InEditMode As Boolean
    Property InternalVersion As Integer
    Property InTestMode As Boolean
    ReadOnly Property LogicIsEnabled As Boolean
    ReadOnly Property LogicLibraryFileVersion As String
    ReadOnly Property LogicPlcCodeVersion As String
    ReadOnly Property LogicXmlFileVersion As String
    ReadOnly Property ViewLogicLibraryEnabled As Boolean
    ReadOnly Property MeteringIsEnabled As Boolean
    ReadOnly Property PackageFileCC As Integer
    ReadOnly Property ProgramCC As Integer
    ReadOnly Property RootNamespace As String
    ReadOnly Property ShellCCVersion As Integer
    ''' <summary>
    ''' Typed as IApplication.LiveModeOperations, so it may hold the alias uNoLiveMode, which equals
    ''' NoLiveMode.
    ''' </summary>
    ReadOnly Property LiveModeOperation As IApplication.LiveModeOperations
    ReadOnly Property HasBinaryPoints As Boolean
    ReadOnly Property DeviceRebootRequired As Boolean
    Property UpgradeDataFileVersion As String
    Property UpgradeFileDetails As DataLibrary.DeviceRangeInfoCollection
    Property UpgradeFileExists As Boolean
    Property UpgradeFileName As String
    ReadOnly Property WindowWorkspaceFileVersion As String
    ReadOnly Property CommSettings As Communications.CommSettings
End Interface
