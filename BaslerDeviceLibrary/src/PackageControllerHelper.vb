' Declares two contracts for firmware upload code: a helper that supplies write access levels,
' error-ignore decisions, connectors, request arguments, metadata parsers and key lookups, and a
' minimal connection for reading, editing and sending files by key. CreateNewConnector returns the
' Connector and hands back the ISimpleConnectMethods it builds through a ByRef parameter.
' GetDataType yields the DeviceDataType that the read and edit calls take.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Interface IPackageControllerHelper
    ' Firmware things
    Function GetWriteAccess(key As String) As ISecurity.AccessLevels

    ' More firmware things
    Function IgnoreError(package As BasePackageController2.PackageFile, fMArgs As IFirmwareManagerEventArgs2, ByRef reason As String) As Boolean
    Function CreateNewConnectMethodsFromApp() As ISimpleConnectMethods

    ''' <summary>
    ''' The ByRef fileFilter lets the implementation hand back a filter array along with the Boolean
    ''' result.
    ''' </summary>
    Function AllowMultipleFirmwareFileSelection(Optional ByRef fileFilter As String() = Nothing) As Boolean
    Function GetMetadataParser() As FirmwareMetaDataParser

    Function CreateNewConnector(ByVal comm As ICommunications, ByVal connMethod As Basler.IXSATRO.Communications.IConnection.ConnectionMethod, ByVal keys As IFirmwareManagerKeys, ByRef outConnectMethods As ISimpleConnectMethods) As Connector

    ''' <summary>
    ''' By default the disconnect is not marked as requested, shows a message and finalizes with the
    ''' device.
    ''' </summary>
    Sub AppDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True)

    Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False)

    Function AppContainsKey(ByVal key As String) As Boolean

    Function GetNewRequestArgs(Optional ByVal description As String = "", Optional ByVal request As Basler.IXSATRO.Communications.RequestParameters = Nothing, Optional ByVal comm As ICommunications = Nothing, Optional ByVal showTxEvents As Boolean = True) As RequestEventArgs

    Function GetControlSpecificData(ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData, ByVal controlId As String) As String()

    Function GetKey(ByVal keyType As BasePackageController2.KeyTypes, ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData, ByVal controlId As String) As String

    Function GetKeyCC(ByVal key As String, ByVal deviceCCData As Basler.IXSATRO.DataLibrary.DeviceCCData) As String

    Function GetDataType(key As String) As Basler.Utilities.DeviceDataType
End Interface

Public Interface ISimpleConnectMethods

    ''' <summary>
    ''' The ByRef value receives what was read, and the call waits up to 5000 ms unless told
    ''' otherwise.
    ''' </summary>
    Function RequestReadKey(key As String, ByRef value As String, type As Basler.Utilities.DeviceDataType, Optional waitTimeMs As Int32 = 5000) As Boolean

    Function RequestEditKey(key As String, value As String, type As Basler.Utilities.DeviceDataType, Optional saveArgs As BaseBEProtocol.RequestSaveArgs = Nothing, Optional ByVal waitTimeMs As Integer = 5000) As Boolean

    ''' <summary>
    ''' The statusMessage default is the literal "*EMPTY*", and save and activate are only sent when
    ''' asked for.
    ''' </summary>
    Function SendFile(key As String, value As Byte(), Optional view As Basler.Utilities.IStatusView = Nothing, Optional statusMessage As String = "*EMPTY*", Optional sendSave As Boolean = False, Optional sendActivate As Boolean = False) As Boolean

    ReadOnly Property Security As ISecurity

    ReadOnly Property BaseProtocol As BaseBEProtocol

    ReadOnly Property IsConnected() As Boolean

End Interface
