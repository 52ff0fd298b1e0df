' Implements IPackageControllerHelper for the package controller by forwarding requests to the
' application. Setting data types and write access come from the application's setting metadata.
' Metadata parsing and upload-error decisions go to CustomAppRules, and delays and disconnects go
' to the ServiceManager. Screen-object lookups take a control id and DeviceCCData and read either
' the object's setting key or its comma-separated ControlSpecificData. CreateNewConnector builds
' its own objects, assembling a security layer, a protocol and a connector around the
' communications channel it is given.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities

Public Class PackageControllerHelper
    Implements IPackageControllerHelper

#Region "Private Declarations"
    ''' <summary>
    ''' Separator for ControlSpecificData; GetControlSpecificData and GetKey both split on it.
    ''' </summary>
    Private Const SPECIAL_KEY_DELIMITER As String = ","
    Private _app As IApplication
#End Region

    Public Sub New(ByVal app As IApplication)
        _app = app
    End Sub

    Public Function GetDataType(ByVal key As String) As DeviceDataType Implements IPackageControllerHelper.GetDataType
        Return _app.GetSettingDataType(key)
    End Function

    Public Function GetWriteAccess(ByVal key As String) As ISecurity.AccessLevels Implements IPackageControllerHelper.GetWriteAccess
        Return _app.GetSettingWriteAccess(key)
    End Function

    Public Function GetMetadataParser() As FirmwareMetaDataParser Implements IPackageControllerHelper.GetMetadataParser
        Return _app.CustomAppRules.GetMetadataParser()
    End Function

    Public Sub DoDelayWithSleepOption(ByVal delayTimeMs As Integer, Optional ByVal sleepWhileWaiting As Boolean = False) Implements IPackageControllerHelper.DoDelayWithSleepOption
        _app.ServiceManager.DoDelayWithSleepOption(delayTimeMs, sleepWhileWaiting)
    End Sub

    Public Function IgnoreError(ByVal package As BasePackageController2.PackageFile, ByVal fMArgs As IFirmwareManagerEventArgs2, ByRef reason As String) As Boolean Implements IPackageControllerHelper.IgnoreError
        Return _app.CustomAppRules.IgnorePackageUploadError(package, fMArgs, reason)
    End Function

    Public Sub AppDisconnect(ByVal description As String, Optional ByVal requested As Boolean = False, Optional ByVal displayMessage As Boolean = True, Optional ByVal finalizeWithDevice As Boolean = True) Implements IPackageControllerHelper.AppDisconnect
        _app.ServiceManager.ForceDisconnect(description, requested, displayMessage, finalizeWithDevice)
    End Sub

    Public Function GetNewRequestArgs(Optional ByVal description As String = "", Optional ByVal request As RequestParameters = Nothing, Optional ByVal comm As ICommunications = Nothing, Optional ByVal showTxEvents As Boolean = True) As RequestEventArgs Implements IPackageControllerHelper.GetNewRequestArgs
        ' Builds the RequestEventArgs directly from the request, showTxEvents and description,
        ' rather than through the ServiceManager.
        Return New RequestEventArgs(request, showTxEvents, description)
    End Function

    Public Function GetControlSpecificData(ByVal deviceCCData As DeviceCCData, ByVal controlId As String) As String() Implements IPackageControllerHelper.GetControlSpecificData
        Try
            ' Any failure, such as having no screen object for the id and CC, yields Nothing
            ' instead of an exception.
            Return _app.Dac.ScreenObjects(controlId, deviceCCData).ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function GetKeyCC(ByVal key As String, ByVal deviceCCData As DeviceCCData) As String Implements IPackageControllerHelper.GetKeyCC
        Dim objectId As String = _app.Dac.SettingKeys.Item(key).ObjectId
        ' No exception handling here, so an unknown key or a missing screen object propagates to
        ' the caller.
        Return _app.Dac.ScreenObjects(objectId, deviceCCData).CCField
    End Function

    Public Function GetKey(ByVal keyType As BasePackageController2.KeyTypes, ByVal deviceCCData As DeviceCCData, ByVal controlId As String) As String Implements IPackageControllerHelper.GetKey
        Dim retStr As String = String.Empty
        Try
            Dim sObj As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects(controlId, deviceCCData)
            ' BitPosition, Supplemental and Bulk read fields 0, 3 and 4 of ControlSpecificData,
            ' but only when it has at least five fields; e.g. "a, b, c, d, e" gives Bulk "e" after
            ' trimming. Fewer fields, or any exception, leave the empty string.
            Select Case keyType
                Case BasePackageController2.KeyTypes.State
                    retStr = sObj.SettingKey
                Case BasePackageController2.KeyTypes.BitPosition
                    Dim values() As String = sObj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
                    If values.Length >= 5 Then
                        retStr = values(0).Trim
                    End If
                Case BasePackageController2.KeyTypes.Supplemental
                    Dim values() As String = sObj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
                    If values.Length >= 5 Then
                        retStr = values(3).Trim
                    End If
                Case BasePackageController2.KeyTypes.Bulk
                    Dim values() As String = sObj.ControlSpecificData.Split(SPECIAL_KEY_DELIMITER.ToCharArray)
                    If values.Length >= 5 Then
                        retStr = values(4).Trim
                    End If
            End Select
        Catch ex As Exception
        End Try
        Return retStr
    End Function

    Public Function AppContainsKey(ByVal key As String) As Boolean Implements IPackageControllerHelper.AppContainsKey
        ' Checks the setting keys reached through the ServiceManager's Dac.
        Return _app.ServiceManager.Dac.SettingKeys.ContainsKey(key)
    End Function

    Public Function CreateNewConnector(ByVal comm As ICommunications, ByVal connMethod As IConnection.ConnectionMethod, ByVal keys As IFirmwareManagerKeys, _
        ByRef outConnectMethods As ISimpleConnectMethods) As Connector Implements IPackageControllerHelper.CreateNewConnector
        Dim retVal As Connector
        Try
            ' The PortAccess, Login and Logout keys are each passed with their data type from
            ' GetDataType, along with the application's username and all-caps enforcement flags.
            Dim security As New SimpleSecurity(keys.PortAccess, GetDataType(keys.PortAccess), _
                                               keys.Login, GetDataType(keys.Login), _
                                               keys.Logout, GetDataType(keys.Logout), _
                                               _app.Security.EnforceUsername, _app.Security.EnforceAllCaps)
            Dim tempProtocol As New BEProtocol(_app, security)
            ' The protocol is initialized on the supplied channel before the security object is
            ' initialized with that protocol.
            tempProtocol.Initialize(comm)
            security.Initialize(tempProtocol)
            Dim parms As New Connector.ConnectionParameters
            parms.Method = connMethod
            parms.Model = _app.ProgramData.DeviceName

            Dim tempConnector As New TempConnector(comm, tempProtocol, security, parms, _app.MainView)
            ' The caller receives the TempConnector through the ByRef argument, while the returned
            ' Connector wraps the same instance.
            outConnectMethods = tempConnector
            retVal = New Connector(tempConnector)
        Catch ex As Exception
            ' Any failure returns Nothing; outConnectMethods is set only if construction got as
            ' far as the TempConnector.
            retVal = Nothing
        End Try
        Return retVal
    End Function

    Public Function CreateNewConnectMethodsFromApp() As ISimpleConnectMethods Implements IPackageControllerHelper.CreateNewConnectMethodsFromApp
        Return _app.SimpleConnectMethods
    End Function

    Public Function AllowMultipleFirmwareFileSelection(Optional ByRef fileFilter As String() = Nothing) As Boolean Implements IPackageControllerHelper.AllowMultipleFirmwareFileSelection
        Return _app.AllowMultipleFirmwareFileSelection(fileFilter)
    End Function

End Class
