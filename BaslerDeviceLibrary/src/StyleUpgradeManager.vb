' Runs a style-number upgrade on a device behind a modal status dialog. UpgradeStyleNumber shows
' the dialog, and its worker delegate runs UpgradeStyleNumberTask. That task connects, either
' reusing the application's connection or opening a new connector and checking the model, and then
' logs in. It reads the version, serial and current style, checks the serial against the upgrade
' file's encrypted list, builds the new style, logs in again, writes and saves the style, and
' reads it back. Every device call goes through the shared IFirmwareManagerEventArgs in _fmArgs,
' and the outcome returns as the view's Status, which UpgradeStyleNumber copies into _status.
Imports Basler.Communications
Imports Basler.DeviceData
Imports Basler.Utilities
Imports System.Threading

Public Class StyleUpgradeManager
    Implements IEventExecutor

#Region " Declarations "
    ''' <summary>
    ''' Key and IV for the DES CryptographyUtils instances that decrypt the upgrade file's new style
    ''' number and its serial number entries.
    ''' </summary>
    Private Const SECURITY_KEY As String = "<SECURITY_KEY>"
    Private Const SECURITY_IV As String = "<SECURITY_IV>"
    ''' <summary>
    ''' Attempt limit for ConnectAndSetConnector; when the pre-connect wait is enabled, each attempt
    ''' first waits 10000 ms, so two failing attempts spend at least 20 seconds sleeping.
    ''' </summary>
    Public Const MAX_NUM_OF_CONNECT_ATTEMPTS As Integer = 2
    Public Const PRECONNECT_ATTEMPT_WAITTIME_MS As Integer = 10000

    ''' <summary>
    ''' Both status and success are ByRef, so a handler reports the login result through success and
    ''' may change the status; with no handler attached, success stays False and Login fails.
    ''' </summary>
    Friend Event RequestLogin(ByRef status As IStatusView.StatusMessages, ByVal owner As Form, ByRef success As Boolean, ByVal forStyleUpgrade As Boolean)

    Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog(ByVal message As String) Implements IEventExecutor.AddEventToLog
    Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean) Implements IEventExecutor.AddExceptionToLog

    ''' <summary>
    ''' Final outcome of the last UpgradeStyleNumber call, copied from the dialog's status once it
    ''' closes; reset to NoActionTaken at the start of each call.
    ''' </summary>
    Private _status As IStatusView.StatusMessages = IStatusView.StatusMessages.NoActionTaken
    ''' <summary>
    ''' Every device and connection operation in this class goes through this object, so no method
    ''' may be called after Destroy sets it to Nothing.
    ''' </summary>
    Private _fmArgs As IFirmwareManagerEventArgs
#End Region

#Region " Properties "
    Public Shared ReadOnly Property UPGRADE_STYLE_MESS As String
        Get
            Return MLString.ml_string(779, "Upgrading Style Number...")
        End Get
    End Property

    Public ReadOnly Property Status() As IStatusView.StatusMessages
        Get
            Return _status
        End Get
    End Property
#End Region

#Region " Member Methods "

    ''' <summary>
    ''' Stores the shared firmware-manager arguments used by every later connect, read and write.
    ''' </summary>
    Public Sub New(ByVal e As IFirmwareManagerEventArgs)
        _fmArgs = e
    End Sub

    Public Sub Destroy()
        _fmArgs = Nothing
    End Sub

    ''' <summary>
    ''' Returns True only when the dialog ends with status Successful; any failure, login refusal or
    ''' exception status yields False.
    ''' </summary>
    Public Function UpgradeStyleNumber(ByVal owner As Form) As Boolean
        Dim returnValue As Boolean = True
        Dim view As IStatusView = New SimpleFileTransferView

        Me._status = IStatusView.StatusMessages.NoActionTaken
        ' DoStyleNumberUpgrade is passed as the dialog's worker delegate, so the whole upgrade
        ' runs while the dialog below is shown modally.
        view.InitializeStatus("*EMPTY*", "*EMPTY*", "*EMPTY*", True, 100, 1, False, New WaitView.WaitViewDelegate(AddressOf DoStyleNumberUpgrade), Nothing, False)
        If returnValue Then
            view.ThisForm.ShowDialog(owner)
            ' The task reports its result by setting view.Status, which is read here after the
            ' dialog has closed.
            Me._status = view.Status
        End If

        If Me._status <> IStatusView.StatusMessages.Successful Then
            returnValue = False
        End If

        If view IsNot Nothing Then
            view = Nothing
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Returns True with status Connected on success. A wrong model gives WrongFirmware, and
    ''' exhausted attempts or an exception give Failed. The status is passed ByRef and defaults to
    ''' Connected when the caller omits it.
    ''' </summary>
    Private Function ConnectAndSetConnector( _
        Optional ByVal waitPriorToConnect As Boolean = False, _
        Optional ByRef status As IStatusView.StatusMessages = IStatusView.StatusMessages.Connected, _
        Optional ByVal view As IStatusView = Nothing) As Boolean

        Dim attemptCount As Integer = 0
        Dim commObj As ICommunications
        Dim connectorEventArgs As RequestEventArgs
        Dim result As Boolean = False

        Try
            ' Old connect methods are cleared first so that nothing from a previous session
            ' survives into the new connection.
            _fmArgs.DestroyConnectMethods()
            If _fmArgs.IsAppConnected Then
                _fmArgs.CreateNewConnectMethodsFromApp()
                result = True

            Else
                ' The loop ends on success, after MAX_NUM_OF_CONNECT_ATTEMPTS failed attempts, or
                ' through Exit Do on a model mismatch.
                Do Until result OrElse attemptCount = MAX_NUM_OF_CONNECT_ATTEMPTS
                    'enable wait prior to connect if script command to prevent firmware log in problems on first connect attempt
                    If waitPriorToConnect Then
                        _fmArgs.DoDelayWithSleepOption(PRECONNECT_ATTEMPT_WAITTIME_MS, True)
                    End If

                    commObj = New BaseCommunications(_fmArgs.MaxTxPacketSize)
                    commObj.DeviceInfo.SetDescription(_fmArgs.SelectedDevice.Description)
                    connectorEventArgs = _fmArgs.GetNewRequestArgs(Nothing, commObj, False)

                    If _fmArgs.CreateNewConnector(commObj, _fmArgs.ConnMethod) Then
                        ' Connect fills mode with the device's model, which must equal DeviceName.
                        ' For example, if the connector reports a different model, the loop exits
                        ' with WrongFirmware and without retrying.
                        Dim mode As String = String.Empty

                        'Connect to the device, get the model number
                        If _fmArgs.Connector.Connect(_fmArgs.SelectedDevice, _fmArgs.ConnMethod, mode, False, False, view) Then
                            'Verify that the model number and selected upgrade files are the same
                            If mode = _fmArgs.DeviceName Then
                                result = True
                            Else
                                RaiseEvent AddEventToLog(String.Format("Model is not a {0}", _fmArgs.DeviceName))
                                _fmArgs.DestroyConnectMethods()
                                'Device is the wrong model
                                status = IStatusView.StatusMessages.WrongFirmware
                                ' attemptCount is not incremented here, so the check after the
                                ' loop leaves WrongFirmware in place instead of overwriting it
                                ' with Failed.
                                Exit Do
                            End If
                        Else
                            ' A failed connect tears down the connector and connect methods before
                            ' the next attempt builds a fresh communications object.
                            _fmArgs.Connector.Disconnect(view)
                            _fmArgs.DestroyConnectMethods()
                            _fmArgs.DestroyConnector()
                            commObj = Nothing
                            connectorEventArgs = Nothing
                            attemptCount += 1
                        End If

                    Else
                        ' When creating the connector fails, only the count advances; the next
                        ' pass builds a new communications object.
                        attemptCount += 1
                    End If
                Loop
                ' Reached with attemptCount = 2 only when both attempts failed, because success
                ' and a model mismatch both leave the loop earlier.
                If attemptCount = MAX_NUM_OF_CONNECT_ATTEMPTS Then
                    _fmArgs.DestroyConnectMethods()
                    status = IStatusView.StatusMessages.Failed
                End If
            End If
        Catch ex As Exception
            ' Any exception during connection is logged with its stack trace and reported as
            ' Failed rather than thrown.
            RaiseEvent AddExceptionToLog(ex, True)

            _fmArgs.DestroyConnectMethods()

            result = False
            status = IStatusView.StatusMessages.Failed
        End Try

        If result Then
            status = IStatusView.StatusMessages.Connected
        End If

        Return result

    End Function

    ''' <summary>
    ''' Steps run in order: log off, set the port-connection key to "0", then drop the application
    ''' connection or the standalone connector. The first two steps use ConnectMethods and so run
    ''' before the connection is released. Exceptions are logged rather than thrown.
    ''' </summary>
    Private Function Disconnect(Optional ByVal requestLogout As Boolean = True, Optional ByVal requestPortConnStateChange As Boolean = True, Optional ByVal view As IStatusView = Nothing) As Boolean
        Try
            If requestLogout Then
                Logout()
            End If

            ' Skipped when no connect methods exist, for example after a failed connect has
            ' already destroyed them.
            If requestPortConnStateChange AndAlso _fmArgs.ConnectMethods IsNot Nothing Then
                Dim key As String = _fmArgs.Keys.PortConnection
                Dim keyDataType As Basler.Utilities.DeviceDataType = _fmArgs.GetDataType(key)
                _fmArgs.ConnectMethods.RequestEditKey(key, "0", keyDataType, Nothing, 5000)
            End If

            ' A connection owned by the application is released through AppDisconnect; otherwise
            ' the connector created by ConnectAndSetConnector is disconnected and destroyed.
            If _fmArgs.IsAppConnected Then
                Dim rstr As String = "Package Uploader disconnect request"
                _fmArgs.AppDisconnect(rstr, False, False, False)
            Else
                If _fmArgs.Connector IsNot Nothing Then
                    _fmArgs.Connector.Disconnect(view)
                    _fmArgs.DestroyConnector()
                End If
            End If

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Delegates login to whichever handler listens to RequestLogin; forStyleUpgrade tells the
    ''' handler that the style-upgrade credentials are wanted, as in the second login of the task.
    ''' </summary>
    Private Function Login(Optional ByVal owner As Form = Nothing, Optional ByVal forStyleUpgrade As Boolean = False) As Boolean
        Dim loginSuccess As Boolean = False
        RaiseEvent RequestLogin(_status, owner, loginSuccess, forStyleUpgrade)
        Return loginSuccess
    End Function

    ''' <summary>
    ''' Returns True without contacting the device when there are no connect methods to log off
    ''' from.
    ''' </summary>
    Private Function Logout() As Boolean
        If _fmArgs.ConnectMethods Is Nothing Then
            Return True
        End If
        Dim returnValue = _fmArgs.ConnectMethods.Security.RequestLogOff(False, False, "*EMPTY*")
        Return returnValue
    End Function

    ''' <summary>
    ''' Worker for the dialog: it runs the task and then invokes the close delegate, which ends the
    ''' modal ShowDialog in UpgradeStyleNumber.
    ''' </summary>
    Private Sub DoStyleNumberUpgrade(ByVal closeFormDelegate As Basler.Utilities.WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)
        UpgradeStyleNumberTask(view)
        closeFormDelegate.Invoke()
    End Sub

    ''' <summary>
    ''' Every failure sets a specific view.Status before returning False. Successful is set only
    ''' after the Finally block has disconnected.
    ''' </summary>
    Private Function UpgradeStyleNumberTask(ByVal view As IStatusView) As Boolean
        Dim successFlag As Boolean = True
        Try
            ' The outer Try/Finally makes Disconnect run on every exit, including the early
            ' Returns and the Catch below.
            Try
                Dim csStatus As IStatusView.StatusMessages = IStatusView.StatusMessages.NoActionTaken
                If Not ConnectAndSetConnector(False, csStatus, view) Then
                    view.Status = csStatus
                    Return False
                End If

                If Not Login(view.ThisForm) Then
                    view.Status = IStatusView.StatusMessages.Login
                    Return False
                End If

                'read device data needed for upgrade
                Dim deviceVersion As VersionUtils.BaslerVersion = Nothing
                Dim serialNumber As String = String.Empty
                Dim currentStyleNumber As String = String.Empty
                successFlag = ReadDeviceVersion(view, deviceVersion)
                ' And does not short-circuit, so all three reads run and update the message even
                ' when an earlier read fails.
                successFlag = successFlag And ReadSerialNumber(view, serialNumber)
                successFlag = successFlag And ReadStyleNumber(view, currentStyleNumber)
                If Not successFlag Then
                    view.Status = IStatusView.StatusMessages.Failed 'error reading
                    Return False
                End If

                ' The device's serial must match one decrypted entry of the upgrade file's list,
                ' or the upgrade stops with SerialNumberMissing.
                If Not VerifySerialNumber(serialNumber, _fmArgs.UpgradeFile.SerialNumbers) Then
                    view.Status = IStatusView.StatusMessages.SerialNumberMissing
                    Return False
                End If

                'create the updated style number
                Dim upgradedStyleNumber As String = String.Empty
                Dim cryptUtil As CryptographyUtils = New CryptographyUtils(CryptographyUtils.EncryptionType.DES, SECURITY_KEY, SECURITY_IV)
                Dim baseStyleNum = _fmArgs.UpgradeFile.NewStyleNumber
                Dim clearStyleNum = cryptUtil.Decrypt(baseStyleNum)
                ' AppRules combines the current style, the decrypted target style and both
                ' versions into upgradedStyleNumber; a False result means no valid style could be
                ' produced.
                If (Not _fmArgs.AppRules.GenerateUpdatedStyleNumber(currentStyleNumber, clearStyleNum, deviceVersion, _fmArgs.UpgradeFile.Version, upgradedStyleNumber)) Then
                    view.Status = IStatusView.StatusMessages.BadStyleString
                    Return False
                End If

                ' A second login with forStyleUpgrade True is required before the write.
                If Not Login(view.ThisForm, True) Then
                    'require style upgrade password
                    view.Status = IStatusView.StatusMessages.Login
                    Return False
                End If

                'write new style
                view.UpdateMessage1(MLString.ml_string(808, "Writing New Style Number..."))
                ' 25 steps of 2 add 50 to the progress over about 625 ms; the loop after the write
                ' adds another 50, for a total of 100, the same figure passed to InitializeStatus.
                For step1 = 0 To 24
                    Thread.Sleep(25)
                    view.PerformProgressStep(2)
                Next
                successFlag = WriteStyleNumber(upgradedStyleNumber)
                For step1 = 0 To 24
                    Thread.Sleep(25)
                    view.PerformProgressStep(2)
                Next

                ' Short pauses after the write and before the read-back.
                _fmArgs.DoDelayWithSleepOption(250, False)

                If Not successFlag Then
                    view.Status = IStatusView.StatusMessages.Failed 'error writing
                    Return False
                End If

                view.UpdateMessage1(MLString.ml_string(809, "Verifying New Style Number..."))
                ' The progress bar is reset here, so the verification phase starts from an empty
                ' bar.
                view.ResetProgressIndication()

                _fmArgs.DoDelayWithSleepOption(250, False)

                If Not VerifyStyleNumber(upgradedStyleNumber) Then
                    view.Status = IStatusView.StatusMessages.Failed 'error verifying
                    Return False
                End If

                ' Reaching here means the write and the verification both succeeded, so the user
                ' is told to cycle power to complete the upgrade.
                If successFlag Then
                    CustomMessageBoxController.ShowMessage( _
                        MLString.ml_string(810, "Power must be cycled to the device to complete the style number upgrade."), _
                        "", _
                        MLString.ml_string(811, "Upgrade Style Number"), _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Asterisk, _
                        False)
                End If
            Catch ex As Exception
                RaiseEvent AddExceptionToLog(ex, True)
                view.Status = IStatusView.StatusMessages.Error
                Return False
            End Try
        Finally
            ' Runs for success and failure alike, with logout and a port-connection reset by
            ' default.
            view.UpdateMessage1(MLString.ml_string(750, "Requesting Reset Of Device Parameters..."))
            Disconnect(, , view)
        End Try

        ' Only reached when no Return ran, so successFlag is True here after a full write and
        ' verification.
        If successFlag Then
            view.Status = IStatusView.StatusMessages.Successful
        End If

        Return successFlag
    End Function

    ''' <summary>
    ''' Returns False (the default) when the read fails or throws; version is only assigned after a
    ''' successful read.
    ''' </summary>
    Private Function ReadDeviceVersion(ByVal view As IStatusView, ByRef version As VersionUtils.BaslerVersion) As Boolean
        Try
            view.UpdateMessage1(MLString.ml_string(812, "Reading Device Version..."))
            Dim key = _fmArgs.Keys.AppVersionInfo
            Dim keyDataType As DeviceDataType = _fmArgs.GetDataType(_fmArgs.Keys.AppVersionInfo)
            Dim rstr = ""
            If _fmArgs.ConnectMethods.RequestReadKey(key, rstr, keyDataType, 5000) Then
                version = New VersionUtils.BaslerVersion(rstr)
                Return True
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Reads the serial as a multiline string; on failure the default False is returned and serial
    ''' keeps its previous value.
    ''' </summary>
    Private Function ReadSerialNumber(ByVal view As IStatusView, ByRef serial As String) As Boolean
        Try
            view.UpdateMessage1(MLString.ml_string(813, "Reading Serial Number..."))
            Dim key = _fmArgs.Keys.SerialNumber
            Dim keyDataType = DeviceDataType.MultilineString
            Dim rstr = ""
            If _fmArgs.ConnectMethods.RequestReadKey(key, rstr, keyDataType, 5000) Then
                serial = rstr
                Return True
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as ReadSerialNumber, for the style-number key.
    ''' </summary>
    Private Function ReadStyleNumber(ByVal view As IStatusView, ByRef style As String) As Boolean
        Try
            view.UpdateMessage1(MLString.ml_string(814, "Reading Current Style Number..."))
            Dim key = _fmArgs.Keys.StyleNumber
            Dim keyDataType = DeviceDataType.MultilineString
            Dim rstr = ""
            If _fmArgs.ConnectMethods.RequestReadKey(key, rstr, keyDataType, 5000) Then
                style = rstr
                Return True
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Function

    ''' <summary>
    ''' Reads the style key back and accepts it only if it equals the written value exactly under
    ''' String.Compare, which is case-sensitive; read failures and exceptions give False.
    ''' </summary>
    Private Function VerifyStyleNumber(ByVal newStyleNumber As String) As Boolean
        Try
            Dim key = _fmArgs.Keys.StyleNumber
            Dim keyDataType = DeviceDataType.MultilineString
            Dim rstr = ""
            If _fmArgs.ConnectMethods.RequestReadKey(key, rstr, keyDataType, 5000) Then
                If String.Compare(rstr, newStyleNumber) = 0 Then
                    Return True
                End If
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
    End Function

    ''' <summary>
    ''' The new value is first written to the style key, then the Save action is triggered with "1";
    ''' both requests must succeed for True.
    ''' </summary>
    Private Function WriteStyleNumber(ByVal newStyle As String) As Boolean
        Dim successFlag As Boolean = False

        Try
            Dim key = _fmArgs.Keys.StyleNumber
            Dim keyDataType = DeviceDataType.MultilineString
            Dim rstr = newStyle
            If _fmArgs.ConnectMethods.RequestEditKey(key, rstr, keyDataType, Nothing, 5000) Then
                If _fmArgs.ConnectMethods.RequestEditKey(_fmArgs.Keys.Save, "1", DeviceDataType.Action, Nothing, 5000) Then
                    successFlag = True
                End If
            End If
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
        End Try

        Return successFlag
    End Function

    ''' <summary>
    ''' An empty list or no decrypted match returns False. An entry that fails to decrypt is logged
    ''' and skipped, so the remaining entries are still checked.
    ''' </summary>
    Private Function VerifySerialNumber(ByVal serialNumber As String, ByVal serialNumbers As List(Of String)) As Boolean
        Dim foundSerial As Boolean = False
        Dim crypt As CryptographyUtils = New CryptographyUtils(CryptographyUtils.EncryptionType.DES, SECURITY_KEY, SECURITY_IV)

        For Each mySerial As String In serialNumbers
            Try
                ' The first match ends the loop; each comparison is case-sensitive.
                If String.Compare(serialNumber, crypt.Decrypt(mySerial)) = 0 Then
                    foundSerial = True
                    Exit For
                End If

            Catch ex As Exception
                RaiseEvent AddEventToLog(MLString.ml_string(815, "Upgrade file contained an invalid serial number."))

            End Try
        Next

        Return foundSerial
    End Function
#End Region

End Class
