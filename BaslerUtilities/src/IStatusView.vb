''' <summary>
''' A dialog that reports the progress of long work (WaitView, file transfer views). Every member
''' may be called from the worker thread; implementations move the call to their UI thread.
''' </summary>
Public Interface IStatusView

    ''' <summary>
    ''' Outcome of the work the view reports on, set by the work and read by its caller.
    ''' </summary>
    Enum StatusMessages
        Unknown
        None
        OK
        MessageOK
        Success
        Successful
        Done
        ''' <summary>A file sent whole: the uploader counts a file done (BasePackageController2.ProcessFirmwareUpload).</summary>
        FirmwareSendSuccess = Done
        Completed
        UpgradeComplete
        InProgress
        Sending
        Connected
        Configured
        Login
        Generic
        CleanStatus
        Stopped
        NoActionTaken
        OperationCanceled
        UploadCanceled
        [Error]
        Failed
        InternalError
        ExceptionOccurred
        CommFail
        ConnectionFailed
        ConnectingCancellationPossible
        NotAuthorized
        PasswordFailure
        InvalidAccessLevel
        InvalidDevice
        WrongCategory
        WrongFirmware
        NotCompatible
        BadFile
        IncompatibleFile
        IncompatibleFileVersion
        InvalidVersionFail
        FirmwareIncompatibleFail
        BadStyleString
        SerialNumberMissing
        LanguageCCFail
        LanguageCCMismatch
        LanguageCompVerFail
        BadDevicePackage
        PackageGetInfoError
        PackageSerialNumberNotFound
        PackageSkipped
        PackageStyleGenerationProblem
        PackageSuccess
        PackageUserCanceled
        MSG_ERROR_READ_DATA
        MSG_INVALID_LANGUAGE_FILE
        expDevNotConnected
        wrongDevConnected
        SystemError
        WrongDevice
        UnknownDevice
    End Enum

    Property Status() As StatusMessages
    Property DisplayProgress() As Boolean
    ReadOnly Property ThisForm() As Form
    ReadOnly Property Message1() As String
    ReadOnly Property Message2() As String
    ReadOnly Property IsClosing() As Boolean

    Sub InitializeStatus(Optional ByVal title As String = "*EMPTY*", Optional ByVal messageLine1 As String = "*EMPTY*", Optional ByVal messageLine2 As String = "*EMPTY*", _
                  Optional ByVal showProgressBar As Boolean = False, Optional ByVal progressBarMax As Integer = 100, Optional ByVal progressBarStep As Integer = 1, _
                  Optional ByVal isTopMost As Boolean = True, Optional ByVal theDelegate As WaitView.WaitViewDelegate = Nothing, Optional ByVal delegateState As Object = Nothing, _
                  Optional ByVal showCancelButton As Boolean = False)
    Sub CloseView()
    Sub ShowView()
    Sub PerformProgressStep(Optional ByVal stepValue As Integer = -1)
    Sub SetProgressValue(ByVal value As Integer)
    Sub UpdateMessage1(ByVal message As String)
    Sub UpdateMessage2(ByVal message As String)
    Sub ResetProgressIndication()
    Sub UpdateProgressMax(ByVal maxValue As Integer)
    Sub UpdateProgressStep(ByVal stepValue As Integer)

End Interface
