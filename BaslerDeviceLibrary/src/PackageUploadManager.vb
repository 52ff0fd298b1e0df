Imports System.Threading
Imports System.Windows.Forms
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports Basler.Utilities.VersionUtils


''' <summary>
''' Base for package uploads. It keeps the firmware-manager arguments and helper given by the
''' derived class and supplies connect, login, version checks, reboot and status requests, and
''' disconnect. Most members read FMArgs without a null check, so it must not be Nothing.
''' </summary>
Public MustInherit Class PackageUploadManager
    Implements IDisposable

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.DeviceLibrary.PackageUploadManager")

    '''--------------------------------------------------------------------------------------------
    ''' @brief Constructor.
    ''' ///
    ''' @param [in,out] fmArgs Firmware Manager event arguments
    ''' @param [in,out] pcHelper Package Controller Helper
    ''' ///
    ''' @date 11/22/2013 - Add package version
    ''' ///
    ''' @date 11/15/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Sub New(fmArgs As IFirmwareManagerEventArgs2, pcHelper As IPackageControllerHelper)
        _FMArgs = fmArgs
        _PCHelper = pcHelper
    End Sub


    '''--------------------------------------------------------------------------------------------
    ''' @brief Dispose method for the PackageUploadManager class
    ''' ///
    ''' @date 03/30/2015 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Public Sub Dispose() Implements IDisposable.Dispose

    End Sub


    Private _FMArgs As IFirmwareManagerEventArgs2

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Property for the FMArgs
    ''' ///
    ''' @prop ReadOnly
    ''' @return IFirmwareManagerEventArgs2 of the the FMArgs object used by the PackageController 
    ''' ///
    ''' @date 06/19/2014 - Initial Coding  
    ''' --------------------------------------------------------------------------------------------
    Protected ReadOnly Property FMArgs() As IFirmwareManagerEventArgs2
        Get
            Return _FMArgs
        End Get
    End Property


    Private _PCHelper As IPackageControllerHelper


    '''--------------------------------------------------------------------------------------------
    ''' @ brief Property for the PCHelper
    ''' ///
    ''' @prop ReadOnly
    ''' @return IPackageControllerHelper of the the PCHelper object used by the PackageController 
    ''' ///
    ''' @date 06/19/2014 - Initial Coding  
    ''' ///
    ''' --------------------------------------------------------------------------------------------
    Protected ReadOnly Property PCHelper() As IPackageControllerHelper
        Get
            Return _PCHelper
        End Get
    End Property

    ''' <summary>
    ''' Number of failed Connect calls allowed before ConnectAndSetConnector stops and reports
    ''' expDevNotConnected.
    ''' </summary>
    Const MAX_NUM_OF_CONNECT_ATTEMPTS As Integer = 2
    ''' <summary>
    ''' 10 * 1000 = 10 s. When waitPriorToConnect is set, this delay runs before every attempt,
    ''' including the first.
    ''' </summary>
    Const PRECONNECT_ATTEMPT_WAITTIME_MS = 10 * 1000
    ' Time in milliseconds to in between connection attempts.
    Const POST_WAITTIME_MS As Integer = 60 * 1000
    ''' <summary>
    ''' 10 * 60 * 1000 = 600000 ms (10 min), the timeout for the reboot request. POST_WAITTIME_MS,
    ''' 60 * 1000 = 60 s, is the timeout for the status read.
    ''' </summary>
    Const POSTREBOOT_WAITTIME_MS As Integer = 10 * 60 * 1000
    ' Delay of Time in millaseconds for Post Reboot actions

    #Region "Device Version Property"

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Obtains the current Version of the Device from the private members of FMArgs
    ''' ///
    ''' @prop get; read only
    ''' @postassert result type of BaslerVersion is returned if the conditions are met.
    ''' @post result is set to Nothing if either the FM arguments are not set or an error
    ''' occurred reading the version.
    ''' ///
    ''' @return [BaslerVersion] object or [Nothing].
    ''' ///
    ''' @date 12/2/2013 - adding pre upload version check and 
    ''' changed method name to DeviceVersion from "GetVersionInfoFromDevice"
    ''' ///
    ''' @date 8/15/2013 Critical Memory Leak Fix
    ''' ///
    ''' @date 03/03/2013 - Initial Coding
    ''' </summary>
    ''' --------------------------------------------------------------------------------------------
    '''
    Protected ReadOnly Property DeviceVersion() As BaslerVersion
        Get
            ' Returns Nothing when FMArgs is Nothing or when the read fails.
            If FMArgs IsNot Nothing Then
                ' When a pre-upload version key differs from the app version key, the device is
                ' read again on every get.
                If FMArgs.IsPreVersionCheck AndAlso FMArgs.PreVersionKey <> FMArgs.Keys.AppVersionInfo Then
                    Return ReadVersionFromDevice(FMArgs.PreVersionKey)
                Else
                    ' Otherwise the app version is read once and cached in FMArgs. A failed read
                    ' leaves the cache as Nothing, so the next get reads again.
                    If FMArgs.InitialDeviceVersion Is Nothing Then
                        FMArgs.InitialDeviceVersion = ReadVersionFromDevice(FMArgs.Keys.AppVersionInfo)
                    End If
                    Return FMArgs.InitialDeviceVersion
                End If
            Else
                Return Nothing
            End If
        End Get
    End Property


    #End Region


    #Region "Check Version"
    '''--------------------------------------------------------------------------------------------
    ''' @ brief Obtains the the version of the Device's Boot block and compares it to the file.  Code will
    ''' return false and prompt the user if there is an issue.
    '''
    ''' @post returns a boolean based on the success or failure of the method to confirm that the 
    ''' Device's Boot block is compatible with this version of Firmware.
    '''
    ''' @return returns a boolean based on the success or failure of the method to confirm that the 
    ''' Device's Boot block is compatible with this version of Firmware.
    ''' 
    ''' @exception BasePackageController2.PackageException:
    ''' Thrown when error reading the device/file version number.
    ''' </summary>
    ''' <param name="owner">ContainerControl for parenting of messageboxes.</param>
    ''' @date 08/22/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------

    Protected Function CheckBootVersion(owner As Form) As Boolean
        Dim deviceBootVersion As BaslerVersion = ReadVersionFromDevice(FMArgs.Keys.BootVersionInfo)
        If deviceBootVersion Is Nothing Then Return False
        ' Only ProgramCC is compared. A boot version in the file that is equal or newer passes
        ' without a prompt. An older one is refused, with no option to proceed.
        If FMArgs.File.BootVersion.ProgramCC < deviceBootVersion.ProgramCC Then
            Dim msg As String = ml_string(774, "The firmware you are trying to upload is older than the firmware in the device and is no longer compatible. Firmware upload will be canceled.")
            Basler.Utilities.CustomMessageBoxController.ShowMessage(owner, msg, "", _
                                   ml_string(775, "Firmware Compatibility Error"), MessageBoxButtons.OK, _
                                   MessageBoxIcon.Error, False, True)
            Return False
        End If
        Return True
    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Obtains the the version of the Device's fonts and compares it to the file.  Code will
    ''' return false and prompt the user if there is an issue.
    '''
    ''' @post Returns a boolean result of pass (true) or fail (false) of the Font Version number check.
    '''
    ''' @return Returns a boolean result of pass (true) or fail (false) of the Font Version number check.
    ''' 
    ''' @exception BasePackageController2.PackageException:
    ''' Thrown when error reading the device/file version number.
    ''' </summary>
    ''' <param name="owner">ContainerControl for parenting of messageboxes.</param>
    ''' @date 08/22/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Function CheckFontVersionNumber(owner As ContainerControl) As Boolean
        ' The device font version is compared with FMArgs.File.Version, the package version.
        Return CheckVersion(FMArgs.File.Version, ReadVersionFromDevice(FMArgs.Keys.FontVer), "Font", owner)
    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Obtains the the version of the Device's Language and compares it to the file.  Code will
    ''' return false and prompt the user if there is an issue.
    '''
    ''' @post Returns a boolean result of pass (true) or fail (false) of the Language Version number check.
    '''
    ''' @return Returns a boolean result of pass (true) or fail (false) of the Language Version number check.
    '''    
    ''' @exception BasePackageController2.PackageException:
    ''' Thrown when error reading the device/file version number.
    ''' </summary>
    ''' <param name="owner">ContainerControl for parenting of messageboxes.</param>
    ''' @date 08/22/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Function CheckLanguageVersionNumber(owner As ContainerControl) As Boolean
        ' The device language version is compared with FMArgs.File.Version, the package version.
        Return CheckVersion(FMArgs.File.Version, ReadVersionFromDevice(FMArgs.Keys.LanguageVer), "Language", owner)
    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Obtains the the version of the Device's Firmware and compares it to the file.  Code will
    ''' return false and prompt the user if there is an issue.
    '''
    ''' @post Returns a boolean result of pass (true) or fail (false) of the Firmware Version number check.
    '''
    ''' @return Returns a boolean result of pass (true) or fail (false) of the Firmware Version number check.
    '''    
    ''' @exception BasePackageController2.PackageException:
    ''' Thrown when error reading the device/file version number.
    ''' </summary>
    ''' <param name="owner">ContainerControl for parenting of messageboxes.</param>
    ''' @date 11/20/2013 - Modified check for Firmware File Type Only
    ''' @date 02/12/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Function CheckVersionNumber(owner As ContainerControl) As Boolean
        ' This uses DeviceVersion, so when a pre-upload version key is active, that key replaces
        ' the app version in the comparison.
        Return CheckVersion(FMArgs.File.Version, DeviceVersion, "Firmware", owner)
    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @brief Generic Method used for checking any Package FileType version
    '''
    ''' @post Result of True and returns more program action to be taken. 
    ''' @post Result of False relates to an exception which should be logged from the calling by the FileType name.
    '''
    ''' @return returns a boolean based on the success or failure of the method to confirm that the 
    ''' Device's file is compatible with this version of the file.
    ''' 
    ''' @exception BasePackageController2.PackageException:
    ''' Thrown when error reading the device/file version number.
    ''' </summary>
    ''' <param name="owner">ContainerControl for parenting of messageboxes.</param>
    ''' @date 08/22/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Function CheckVersion(fileVersion As BaslerVersion, deviceVersion As BaslerVersion, fileType As String, owner As ContainerControl) As Boolean
        ' Suppression skips both the comparison and the prompt, so the check passes whatever the
        ' versions are.
        If FMArgs.SuppressVersionCheck Then Return True
        Dim result As Integer = (fileVersion.CompareTo(deviceVersion))
        ' A newer file passes silently. An older or equal one asks the user, and the user's answer
        ' becomes the result.
        If result < 0 Then
            Return PromptUserForVersionIssue(String.Format(ml_string(735, "The device already has a newer version of the requested {0} File installed."), fileType), owner)
        ElseIf result = 0 Then
            Return PromptUserForVersionIssue(String.Format(ml_string(736, "The device already has the same version of the requested {0} File installed."), fileType), owner)
        Else
            Return True
        End If
    End Function
    #End Region


    #Region "Connection"
    '''--------------------------------------------------------------------------------------------
    ''' @brief Waits prior to connecting, Connects and sets the Connector to the _fmArgs.Connector.
    ''' @return True if successfully connected and setup for the connector. False otherwise.
    '''
    ''' @date 07/14/2014 - B:9455 Added check for the IsAppConnected property to use
    '''                      for connection.
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    ''' <param name="waitPriorToConnect">Optional [Default=false] Waits PRECONNECT_ATTEMPT_WAITTIME_MS
    ''' milliseconds prior to the first connect attempt.</param>
    ''' <param name="status">Optional [Default=StatusMessages.success]. Returns information about 
    ''' a connection failure.</param>
    '''--------------------------------------------------------------------------------------------
    Public Function ConnectAndSetConnector(Optional ByVal waitPriorToConnect As Boolean = False, _
                                           Optional ByRef status As Utilities.IStatusView.StatusMessages = _
                                                  Utilities.IStatusView.StatusMessages.success, _
                                           Optional ByVal view As IStatusView = Nothing, _
                                           Optional ByVal commonKeys As ICommonKeys = Nothing) As Boolean
        Dim isConnected As Boolean = False
        Dim connHandle As ICommunications

        Dim numOfConnectAttempts As Integer = 0

        Try
            ' This is cleared first so a failed call never leaves an earlier ConnectMethods in
            ' place. Disconnect and Logout treat Nothing as not connected and send nothing.
            FMArgs.ConnectMethods = Nothing

            ' When the application already holds the link, no delay or connect attempt happens. A
            ' new ConnectMethods is built for this thread, and the call reports success.
            If FMArgs.IsAppConnected Then
                'create a new connectMethods from the app for this thread and connector
                FMArgs.ConnectMethods = PCHelper.CreateNewConnectMethodsFromApp()
                isConnected = True
            Else

                Do While Not isConnected
                    If waitPriorToConnect Then PCHelper.DoDelayWithSleepOption(PRECONNECT_ATTEMPT_WAITTIME_MS, True)

                    ' Each attempt builds a new communications handle, sized by
                    ' FMArgs.MaxTxPacketSize.
                    connHandle = New BaseCommunications(commonKeys, FMArgs.MaxTxPacketSize)

                    connHandle.DeviceInfo.SetDescription(FMArgs.SelectedDevice.Description)

                    PCHelper.GetNewRequestArgs(FMArgs.SelectedDevice.Description, Nothing, connHandle, False)

                    'attempt a new connection
                    FMArgs.Connector = PCHelper.CreateNewConnector(connHandle, FMArgs.ConnMethod, _
                                                                    FMArgs.Keys, FMArgs.ConnectMethods)

                    If FMArgs.Connector IsNot Nothing AndAlso FMArgs.ConnectMethods IsNot Nothing Then

                        Dim strErr As String = String.Empty
                        ' strErr is treated as the model name reported by the device. Only a match
                        ' with FMArgs.DeviceName counts as connected.
                        If FMArgs.Connector.Connect(FMArgs.SelectedDevice, FMArgs.ConnMethod, strErr, False, False, view) Then

                            If strErr = FMArgs.DeviceName Then
                                isConnected = True
                            Else
                                log.InfoFormat("Model is not a {0}", FMArgs.DeviceName)
                                ' A wrong model ends the loop at once without a retry. Clearing
                                ' ConnectMethods keeps later requests off that device.
                                FMArgs.ConnectMethods = Nothing
                                status = Utilities.IStatusView.StatusMessages.wrongDevConnected
                                ' The loop exits with status wrongDevConnected.
                                Exit Do
                            End If

                        Else
                            ' A failed Connect is torn down completely, so the next pass starts
                            ' from a new handle and connector.
                            FMArgs.Connector.Disconnect(view)
                            FMArgs.ConnectMethods = Nothing
                            FMArgs.Connector = Nothing
                            connHandle = Nothing
                            numOfConnectAttempts += 1
                        End If

                    Else
                        numOfConnectAttempts += 1
                    End If

                    ' With the limit at 2, the second failed Connect ends the loop.
                    If numOfConnectAttempts = MAX_NUM_OF_CONNECT_ATTEMPTS Then
                        'cant connect to select stay connected device.  set the method to nothing so that the main app disconnect() doesnt work
                        FMArgs.ConnectMethods = Nothing
                        status = Utilities.IStatusView.StatusMessages.expDevNotConnected
                        Exit Do
                    End If

                Loop
            End If

        Catch ex As Exception
            ' Any exception is logged and reported as expDevNotConnected instead of being thrown
            ' to the caller.
            log.Error(ex)
            FMArgs.ConnectMethods = Nothing
            isConnected = False
            status = Utilities.IStatusView.StatusMessages.expDevNotConnected
        End Try

        ' status is ByRef. On success it is overwritten with success; on failure it keeps the
        ' reason set above.
        If isConnected Then status = Utilities.IStatusView.StatusMessages.success
        Return isConnected

    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @brief Disconnectes from the device if connection is established.
    '''
    ''' @post The Connector will be disconnected if currently connected. The objects run method will complete prior to the Disconnect.
    '''
    ''' @param ByVal requestPortConnStateChange [Optional][Default=True] Asserts whether the disconnect request should request 
    ''' to set the value of PortConnection to 0.
    ''' 
    ''' @date 01/23/2014 - Added Try Catch to prevent application failures during disconnects.
    ''' @date 11/21/2013 - Added Try Catch to prevent application failures during disconnects.
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    '''--------------------------------------------------------------------------------------------
    Public Sub Disconnect(Optional ByVal requestPortConnStateChange As Boolean = True, Optional ByVal view As IStatusView = Nothing)
        Try
            ' Log off and the port request run before the link is closed below, because both are
            ' sent over ConnectMethods.
            If FMArgs.RequestLogoutOnDisconnect Then
                Logout()
            End If

            If requestPortConnStateChange AndAlso FMArgs.ConnectMethods IsNot Nothing Then
                Dim PortConnectionkey As String = FMArgs.Keys.PortConnection
                Dim dataType As DeviceDataType = PCHelper.GetDataType(PortConnectionkey)
                ' Writes "0" to the PortConnection key with a 5000 ms timeout. A failed write does
                ' not stop the disconnect.
                FMArgs.ConnectMethods.RequestEditKey(PortConnectionkey, "0", dataType, Nothing, 5000)

            End If

            ' A link held by the application is handed back to it to close. Only a connector
            ' opened here is disconnected directly.
            If FMArgs.IsAppConnected Then
                Const strMessage As String = "Package Uploader disconnect request"
                PCHelper.AppDisconnect(strMessage, False, False, False)
            Else
                If FMArgs.Connector IsNot Nothing Then
                    FMArgs.Connector.Disconnect(view)
                    FMArgs.Connector = Nothing
                End If
            End If

        Catch ex As Exception
            ' Errors are logged and swallowed, so Disconnect never throws to its caller.
            log.Error(ex)
        End Try
    End Sub

    '''--------------------------------------------------------------------------------------------
    ''' @ brief For the Developer to identify that the newly loaded FileType data retrieved from 
    ''' the database is compatible with the selected Device object
    '''
    ''' @return returns a boolean based on the success or failure of the method to confirm that the 
    ''' file is compatible with the Device.
    '''
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    ''' <param name="package">Contains a BasePackageController2.PackageType.Firmware</param>
    '''--------------------------------------------------------------------------------------------
    Protected Function IsFileCompatible(ByVal package As BasePackageController2.PackageFile) As Boolean
        ' The branch follows FMArgs.File.FileType, not the package argument. Any other type is
        ' treated as incompatible.
        Select Case FMArgs.File.FileType
            Case BasePackageController2.PackageFileTypes.Firmware, BasePackageController2.PackageFileTypes.System To BasePackageController2.PackageFileTypes.TccFile
                Return FMArgs.AppRules.VerifyFirmwareFileCompatibility(package, DeviceVersion)
            Case BasePackageController2.PackageFileTypes.Language
                ' The device's language compatibility version is read at call time, together with
                ' DeviceVersion.
                Return FMArgs.AppRules.VerifyLangFileCompatibility(package, ReadVersionFromDevice(FMArgs.Keys.LanguageCompatibilityVer), DeviceVersion)
            Case BasePackageController2.PackageFileTypes.Font
                Return FMArgs.AppRules.VerifyFontFileCompatibility(package, ReadVersionFromDevice(FMArgs.Keys.FontVer), DeviceVersion)
            Case Else
                Return False
        End Select
    End Function

    #End Region

    #Region "Security"
    '''--------------------------------------------------------------------------------------------
    ''' @ brief Does the appropriate login method based on the conditions or arguments
    ''' 
    ''' @post Admin Privileges have been achieved.
    ''' @postassert Logon achieves an access level of Admin.  
    '''
    ''' @return Returns a true if the required login was succesful, a false otherwise.
    ''' 
    ''' @param[in] Owner - owner of the Form to give a parent to the Windows Message boxes displayed.
    ''' 
    ''' @date 12/10/2013  - added for style 9 login
    ''' @date 02/19/2013  - Initial Coding  
    ''' </summary>
    ''' <param name="owner">Owner of the Message box. Typically the Owner of this form to center the
    ''' Form on the "Packaging 2.0 phased task" window in the Firmware Manager.  If you 
    ''' use Me.ParentForm do not shadow or hide the me.parent form widow.   
    ''' <param name="forStyle">BestCanConnect style 10 was used to connect (login handled)</param>
    '''--------------------------------------------------------------------------------------------
    Protected Function Login(owner As ContainerControl, Optional forStyle As Boolean = False) As Boolean

        ' forStyle uses the fixed-credential login, which requires ReleaseBoot rather than Admin
        ' and never prompts.
        If forStyle Then
            Return Login_Style()
        Else
            Return Login(owner)
        End If

    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Attempts to login using the Password and username configured for the selected device
    ''' 
    ''' @post Admin Privileges have been achieved.
    ''' @postassert Logon achieves an access level of Admin.  
    '''
    ''' @return Returns a true if the required login was succesful, a false otherwise.
    ''' 
    ''' @param[in] Owner - owner of the Form to give a parent to the Windows Message boxes displayed.
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    ''' <param name="owner">Owner of the Message box. Typically the Owner of this form to center the
    ''' Form on the "Packaging 2.0 phased task" window in the Firmware Manager.  If you 
    ''' use Me.ParentForm do not shadow or hide the me.parent form widow.   
    '''--------------------------------------------------------------------------------------------
    Private Function Login(Optional owner As ContainerControl = Nothing) As Boolean

        Dim lRet As Boolean = True
        Dim isLoggedIn As Boolean = False

        Dim forcePrompt As Boolean = False

        With FMArgs

            ' The stored credentials are tried first without a prompt. When the device enforces
            ' user names, an empty UserName skips this try.
            If .Password <> String.Empty Then

                If Not .ConnectMethods.Security.EnforceUsername OrElse
                    (.ConnectMethods.Security.EnforceUsername AndAlso .UserName <> String.Empty) Then

                    ' A successful RequestLogOn alone is not enough; the port's active access must
                    ' also reach Admin.
                    If _
                        .ConnectMethods.Security.RequestLogOn(.Password, .UserName, False, DialogResult.None, Nothing) _
                        AndAlso .ConnectMethods.Security.Port.ActiveAccess >=
                            ISecurity.AccessLevels.Admin Then

                        isLoggedIn = True

                    End If

                End If

            End If

            ' forcePrompt is set only when the link has no previous user information.
            If .ConnectMethods.Security.PreviousUserInfo Is Nothing Then
                forcePrompt = True
            End If

            'prompt for an admin level login if necessary
            If Not (isLoggedIn) Then
                ' The prompt is reached only when the silent try did not give Admin. Failing or
                ' declining it returns False.
                If Not .ConnectMethods.Security.PromptUntilRequiredAccess(ISecurity.AccessLevels.Admin, "*EMPTY*", owner, forcePrompt, Nothing, Nothing) Then
                    lRet = False
                    GoTo Exit_Login

                End If

            End If

            ' Credentials that reached Admin are copied back into FMArgs, so the next Login tries
            ' them silently first.
            If .ConnectMethods.Security.PreviousUserInfo IsNot Nothing AndAlso _
                .ConnectMethods.Security.PreviousUserInfo.Password IsNot Nothing Then

                .UserName = .ConnectMethods.Security.PreviousUserInfo.Username
                .Password = .ConnectMethods.Security.PreviousUserInfo.Password

            End If
            GoTo Exit_Login

        End With

Exit_Login:
        Return lRet

    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Attempts to login using the fixed Password and username for the style login
    ''' 
    ''' @postassert Logon achieves an access level of ReleaseBoot.  
    '''
    ''' @return Returns a True if the required login was successful, a False otherwise.
    ''' 
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    '''--------------------------------------------------------------------------------------------
    Private Function Login_Style() As Boolean

        Dim IsLoggedIn As Boolean = False

        With FMArgs
            ' This needs the ReleaseBoot level, not Admin, and has no prompt to fall back on.
            If .ConnectMethods.Security.RequestLogOn("<password>", "<username>", False, DialogResult.None, Nothing) AndAlso _
               .ConnectMethods.Security.Port.ActiveAccess >= ISecurity.AccessLevels.ReleaseBoot Then

                IsLoggedIn = True

            End If

        End With

        Return IsLoggedIn

    End Function
    '''--------------------------------------------------------------------------------------------
    ''' @brief Called to logout. This call must be executed on the same thread that perfemed the login.
    '''
    ''' @postassert Logs off the Security object if currently connected.
    '''
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    '''--------------------------------------------------------------------------------------------
    Protected Sub Logout()
        ' Without ConnectMethods (never connected, or cleared after a failure) there is nothing to
        ' log off, so nothing is sent.
        If FMArgs.ConnectMethods IsNot Nothing Then
            FMArgs.ConnectMethods.Security.RequestLogOff(False, False, "*EMPTY*")
        End If
    End Sub


    '''--------------------------------------------------------------------------------------------
    ''' @ brief Prompts the user for how to resolve occurred issues and returns false if the 
    ''' issue is not resolved.
    '''
    ''' @post Returns a boolean result of pass (true) or fail (false) based on the user choice.
    '''
    ''' @return Returns a boolean result of pass (true) or fail (false) based on the user choice.
    ''' 
    ''' </summary>
    ''' <param name="message">message to be displayed in the Windows Message Box.</param>
    ''' <param name="owner">Owner of the Message box. Typically the Owner of this form to center the
    ''' Form on the "Packaging 2.0 phased task" window in the Firmware Manager.  If you 
    ''' use Me.ParentForm do not shadow or hide the me.parent form widow.</param>
    ''' @date 08/22/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Private Function PromptUserForVersionIssue(ByVal message As String, ByVal owner As ContainerControl) _
        As Boolean

        Dim dlgResult As DialogResult = _
            Basler.Utilities.CustomMessageBoxController.ShowMessage(owner, _
                            String.Format("{0} {1} ({2})", message, vbCrLf, ml_string(733, "Do you still want to proceed with the file upload?")), _
                                "", _
                                ml_string(734, "Proceed With File Upload?"), _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, False, True)

        ' Any result other than Yes is treated as a refusal.
        If dlgResult = System.Windows.Forms.DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function


    #End Region

    #Region "Device Communication"

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Reads the version of the device for a specified Key
    '''
    ''' @post Returns either the version of the specified key, or Nothing if it could not be read. 
    '''
    ''' @return Returns either the version of the specified key, or Nothing if it could not be read. 
    ''' 
    ''' @exception BasePackageController2.PackageException: Thrown when error reading the device version of the key.
    ''' </summary>
    ''' <param name="key">specified Key</param>
    '''--------------------------------------------------------------------------------------------
    Protected Function ReadVersionFromDevice(key As String) As BaslerVersion
        Dim deviceVersion As BaslerVersion = Nothing

        Dim strVersion As String = String.Empty

        ' The read times out after 5000 ms. A failed read returns Nothing rather than throwing, so
        ' callers must allow for Nothing.
        If FMArgs.ConnectMethods.RequestReadKey(key, strVersion, PCHelper.GetDataType(key), 5000) Then
            deviceVersion = New BaslerVersion(strVersion)
        End If

        Return deviceVersion
    End Function


    '''--------------------------------------------------------------------------------------------
    ''' @brief Requests a post reboot of the Device
    '''
    ''' @post Returns false if the request post reboot fails. 
    '''
    ''' @return Returns true if the post reboot Succeeds.
    ''' </summary>
    ''' <param name="view">Pre-Connection status view</param>
    ''' @date 04/17/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Function RequestPostReboot(view As IStatusView) As Boolean
        Dim lRet As Boolean = False
        Try
            view.UpdateMessage1(ml_string(752, "Requesting Device Reboot..."))
            ' CInt(1).ToString() gives "1", the value written to request the reboot.
            Dim strSetValue As String = CInt(1).ToString()

            ' The edit may wait up to POSTREBOOT_WAITTIME_MS (10 min) while the device reboots.
            If FMArgs.ConnectMethods.RequestEditKey(FMArgs.PostRebootKey, strSetValue, PCHelper.GetDataType(FMArgs.PostRebootKey), Nothing, POSTREBOOT_WAITTIME_MS) Then
                lRet = True
                log.VerboseFormat("KEY {0}: Request To Reboot Device Was Successful!", FMArgs.PostRebootKey)
            Else
                log.VerboseFormat("KEY {0}: Request To Reboot Device Failed!", FMArgs.PostRebootKey)
            End If
        Catch ex As Exception
            ' Exceptions are logged and turned into a False result.
            log.Error(ex)
        End Try
        Return lRet
    End Function
    '''--------------------------------------------------------------------------------------------
    ''' @brief Requests the Status of the Device from the PostStatus Key 
    '''
    '''@post Result of False relates to an exception which should be logged from the calling by the FileType name.
    '''
    ''' <param name="view">Pre-Connection status view</param>
    ''' 
    '''@date 3/19/2014 - Changed the values in PostStatusKey
    '''@date 1/6/2014 - Wording Changed from Version to File
    '''@date 04/16/2013 - Initial Coding  
    '''--------------------------------------------------------------------------------------------
    Protected Function RequestPostStatus(view As IStatusView) As Boolean
        Dim lRet As Boolean = False

        Try
            view.UpdateMessage1(ml_string(751, "Requesting Firmware Flash Status..."))
            Dim strGet As String = ""
            ' The read waits up to POST_WAITTIME_MS (60 s).
            If FMArgs.ConnectMethods.RequestReadKey(FMArgs.PostStatusKey, strGet, PCHelper.GetDataType(FMArgs.PostStatusKey), POST_WAITTIME_MS) Then

                ' Only the exact text "1" means the flash succeeded. Any other value, a failed
                ' read or an exception gives False.
                If strGet = "1" Then
                    lRet = True
                    log.VerboseFormat("KEY {0}: Firmware File '{1}' Flash Successful!", FMArgs.PostStatusKey, FMArgs.File.ID)
                Else
                    log.VerboseFormat("KEY {0}: Firmware File '{1}' Flash Failed!", FMArgs.PostStatusKey, FMArgs.File.ID)
                End If

            End If

        Catch ex As Exception
            log.Error(ex)
        End Try
        Return lRet
    End Function

    '''--------------------------------------------------------------------------------------------
    ''' @ brief Simplifies and sets some Keys based on the device's FW version for every step.
    ''' @post Firmware Manager Event Arguments are set.
    '''
    ''' @date 02/19/2013 - Initial Coding  
    ''' </summary>
    '''--------------------------------------------------------------------------------------------
    Protected Sub SetFMArgsKeys()
        Try
            ' Keys are picked by the device's program version, so DeviceVersion must be readable
            ' here. DeviceVersion follows IsPreVersionCheck and PreVersionKey as left by any
            ' earlier call, because they are reassigned only below.
            Dim deviceCC As New DeviceCCData(DeviceVersion.ProgramCC)

            FMArgs.FileKey = PCHelper.GetKey(BasePackageController2.KeyTypes.UploadFile, deviceCC, FMArgs.File.ID)
            FMArgs.PreVersionKey = PCHelper.GetKey(BasePackageController2.KeyTypes.PreUploadVersion, deviceCC,
                                                   FMArgs.File.ID)
            FMArgs.PostRebootKey = PCHelper.GetKey(BasePackageController2.KeyTypes.PostUploadReboot, deviceCC,
                                                   FMArgs.File.ID)
            FMArgs.PostStatusKey = PCHelper.GetKey(BasePackageController2.KeyTypes.PostUploadStatus, deviceCC,
                                                   FMArgs.File.ID)
            ' A blank or missing pre-upload key turns the pre-version check off, so DeviceVersion
            ' falls back to the cached app version.
            FMArgs.IsPreVersionCheck = Not (String.IsNullOrWhiteSpace(FMArgs.PreVersionKey))

            Dim strs() As String = PCHelper.GetControlSpecificData(deviceCC, FMArgs.File.ID)

            ' With fewer than five entries, IsPostReboot and IsPostStatus keep their earlier
            ' values. CBool accepts "True", "False" or numeric text; anything else throws and is
            ' wrapped below.
            If strs.Length >= 5 Then
                FMArgs.IsPostReboot = CBool(strs(1))
                FMArgs.IsPostStatus = CBool(strs(2))
            End If

        Catch ex As BasePackageController2.PackageException
            ' A PackageException passes through unchanged. Other errors are logged and wrapped
            ' with code 0.
            Throw

        Catch ex As Exception
            log.Error(ex)
            Throw New BasePackageController2.PackageException("Error setting keys.", 0)
        End Try
    End Sub
    #End Region

End Class
