' A docked form where the user picks a file and starts a transfer, which it hands to the
' FileTransferManager passed to Initialize. Initialize must run first: it stores the controller
' and transfer type, sets the send button caption and fills in _fileInfo, and the dialog, send and
' key logic all branch on that stored type. While a transfer runs, the form also serves as its own
' status view, so message lines, the progress bar and the button states are driven through its
' IStatusView and IFileTransferView members. The Cancel button only raises a flag that is exposed
' through CancelTransfer, and the send handler clears that flag once its call returns.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.IO
Imports Basler.IXSATRO.Communications
Imports Basler.TracerX
Imports Basler.Utilities

''' <summary>Implements the interface <c>IFileTransferView.</c></summary>
Public Class FileTransferView
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent
    Implements IFileTransferView, IStatusView

#Region " Constructor "

    ''' <summary>
    ''' InitializeComponent creates the designer controls that every other member reads or writes,
    ''' so it has to run before Initialize touches uiProgress, the buttons or the labels.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region 'Constructor

#Region " Private_Data "

    ''' <summary>
    ''' Used only to record exceptions caught in the send handler.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.FileTransferView")
    ''' <summary>
    ''' Set by Initialize; the file dialog handler, the send handler and GetFileKey dereference it,
    ''' so they depend on Initialize having run first.
    ''' </summary>
    Private _controller As FileTransferManager
    ''' <summary>
    ''' Raised by the Cancel button and cleared by Initialize and at the end of every send click;
    ''' callers see it through CancelTransfer.
    ''' </summary>
    Private _cancelTransfer As Boolean = False
    ''' <summary>
    ''' True when the last file accepted in the dialog has a .txt extension, in any letter case;
    ''' read through IsAscii.
    ''' </summary>
    Private _isAscii As Boolean = False
    ''' <summary>
    ''' Gates PerformProgressStep, SetProgressValue and ResetProgressIndication, and is set only by
    ''' InitializeStatus; DisplayProgress changes the bar's visibility without changing this flag.
    ''' </summary>
    Private _usingProgressBar As Boolean = False

#End Region 'Private_Data

#Region " Protected_Data "

    ''' <summary>
    ''' Chosen once by Initialize; it picks the dialog kind, the filter, the remembered folder, the
    ''' send call and the key source.
    ''' </summary>
    Protected _transferType As FileTransferManager.FileTransferType
    ''' <summary>
    ''' Filled by Initialize with only the fields each transfer type needs; any field a branch does
    ''' not assign is left as it was.
    ''' </summary>
    Protected _fileInfo As FileTransferManager.FileMetaData

#End Region 'Protected_Data

#Region " Implementation "

#Region "IStatusView_Implementation"

    ''' <summary>
    ''' Backing store for IStatusView.Status; nothing on this form reads it to change what is shown.
    ''' </summary>
    Private _status As IStatusView.StatusMessages = IStatusView.StatusMessages.None

#End Region 'IStatusView_Implementation

#End Region 'Implementation

#Region " Private_Event_Handlers "

    '-------------------------------------------------------------------------------
    '	uiFileDialog_Click         [Protected]
    '-------------------------------------------------------------------------------
    Protected Overridable Sub uiFileDialog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiFileDialog.Click
        ' Starts as Cancel so the file name box and MRU folder stay unchanged unless a dialog
        ' actually returns OK.
        Dim result As DialogResult = DialogResult.Cancel
        Dim filepath As String = ""
        ' Types that do not set a key, such as logic, unknown files and saving, share the MiscellaneousFiles MRU
        ' entry and so share one remembered folder.
        Dim pathType As DeviceMRUList.KeyTypes = DeviceMRUList.KeyTypes.MiscellaneousFiles
        ' DownloadUnknownFile is the only type that writes data out to a file, so it gets a save
        ' dialog; every other type opens an existing file to send.
        Select Case _transferType
            Case FileTransferManager.FileTransferType.DownloadUnknownFile
                Using saveDlg As New SaveFileDialog
                    ' The save dialog always reads the MiscellaneousFiles entry, because pathType is not changed
                    ' in this branch.
                    saveDlg.InitialDirectory = _controller.App.GetMRUPath(pathType)
                    saveDlg.Filter = MLString.ml_string(496, "Text Files (*.txt)|*.txt|All Files (*.*)|*.*") 'Don't translate
                    ' FilterIndex counts from 1, so 2 starts the save dialog on "All Files"; the
                    ' open dialog below uses 1, which selects the type-specific filter.
                    saveDlg.FilterIndex = 2
                    ' Asks before replacing an existing file, because a download writes over the
                    ' chosen path.
                    saveDlg.OverwritePrompt = True
                    ' RestoreDirectory returns the process working directory to where it was after
                    ' the dialog closes; the folder the user browsed to is kept through the MRU
                    ' entry instead.
                    saveDlg.RestoreDirectory = True
                    saveDlg.Title = MLString.ml_string(497, "Choose a File To Save To...")

                    result = saveDlg.ShowDialog
                    filepath = saveDlg.FileName
                End Using
            Case Else
                Using openDlg As New OpenFileDialog
                    With openDlg
                        ' Firmware, remote module firmware and language modules all move pathType
                        ' to PackageFiles, so they share one remembered folder; logic and the
                        ' other types keep MiscellaneousFiles.
                        Select Case _transferType
                            Case FileTransferManager.FileTransferType.FirmwareUpgrade
                                .Filter = MLString.ml_string(498, "Basler Device Firmware Files (*.bhx)|*.bhx|All Files (*.*)|*.*") 'Don't translate
                                pathType = DeviceMRUList.KeyTypes.PackageFiles
                            Case FileTransferManager.FileTransferType.RMFirmwareUpgrade
                                .Filter = MLString.ml_string(499, "Basler Remote Module Firmware Files (*.s19)|*.s19|All Files (*.*)|*.*") 'Don't translate
                                pathType = DeviceMRUList.KeyTypes.PackageFiles
                            Case FileTransferManager.FileTransferType.UploadLogic
                                .Filter = MLString.ml_string(500, "Basler Logic Files (*.txt)|*.txt|All Files (*.*)|*.*") 'Don't translate
                            Case FileTransferManager.FileTransferType.UploadLanguageModule
                                .Filter = MLString.ml_string(501, "Basler Language Modules (*.bin)|*.bin|All Files (*.*)|*.*") 'Don't translate
                                pathType = DeviceMRUList.KeyTypes.PackageFiles
                            Case Else
                                .Filter = MLString.ml_string(502, "All Files (*.*)|*.*")
                        End Select
                        .FilterIndex = 1
                        .RestoreDirectory = True
                        .Title = MLString.ml_string(503, "Choose a File To Upload...")
                        ' Set after the inner Select so it reads the MRU entry for the pathType
                        ' that Select just chose.
                        .InitialDirectory = _controller.App.GetMRUPath(pathType)
                    End With
                    result = openDlg.ShowDialog
                    filepath = openDlg.FileName
                End Using
        End Select
        ' On Cancel the previous file name, the ASCII flag and the remembered folder are all kept
        ' as they were.
        If result = DialogResult.OK Then
            ' For example, "Logic.Txt" gives ".Txt", which upper-cases to ".TXT", so the flag is
            ' set; "fw.bhx" or a name with no extension gives a different string and clears it.
            If Path.GetExtension(filepath).ToUpper = ".TXT" Then
                ' A .txt choice sets the flag. Choosing another file type clears it.
                _isAscii = True
            Else
                _isAscii = False
            End If
            Me.uiFileName.Text = filepath
            ' Stores the chosen file's folder under the same key that opened the dialog, so the
            ' next dialog of that kind starts in this folder.
            _controller.App.UpdateMRUPath(pathType, Path.GetDirectoryName(filepath))
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '	uiSendFile_Click          [Protected]
    '-------------------------------------------------------------------------------
    Protected Overridable Sub uiSendFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSendFileButton.Click
        Try
            ' Each type has its own controller call. A type with no case here, such as
            ' UploadLanguageModule, makes no call from this handler.
            Select Case _transferType
                Case FileTransferManager.FileTransferType.FirmwareUpgrade
                    _controller.SendFirmware()
                Case FileTransferManager.FileTransferType.RMFirmwareUpgrade
                    _controller.SendRemoteModuleFirmware()
                Case FileTransferManager.FileTransferType.UploadLogic
                    _controller.SendLogic()
                Case FileTransferManager.FileTransferType.UploadUnknownFile, FileTransferManager.FileTransferType.DownloadUnknownFile
                    ' Unknown-file transfers receive the trimmed file name and key as arguments;
                    ' the other three calls take no arguments.
                    _controller.TransferUnknownFile(uiFileName.Text.Trim, uiKeyTextBox.Text.Trim)
            End Select
        Catch ex As Exception
            log.Error(ex)
        End Try
        ' Runs after both success and a caught failure, so a cancel request made during this
        ' transfer does not carry over to the next send.
        Me._cancelTransfer = False
    End Sub

    '-------------------------------------------------------------------------------
    '	uiCancelButton_Click          [Protected]
    '-------------------------------------------------------------------------------
    Protected Overridable Sub uiCancelButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCancelButton.Click
        ' Nothing is interrupted here; the raised flag only becomes visible through
        ' CancelTransfer.
        _cancelTransfer = True
    End Sub

    '-------------------------------------------------------------------------------
    '	uiCloseButton_Click          [Protected]
    '-------------------------------------------------------------------------------
    Protected Overridable Sub uiCloseButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCloseButton.Click
        Me.Close()
    End Sub

#End Region 'Private_Event_Handlers

#Region " Methods "

    '-------------------------------------------------------------------------------
    '	Initialize          [Public]
    '-------------------------------------------------------------------------------
    Public Overridable Sub Initialize(ByVal controller As FileTransferManager, ByVal transferType As FileTransferManager.FileTransferType) Implements IFileTransferView.Initialize

        ' Must be called before the form is shown, because the handlers and GetFileKey use these
        ' two fields.
        Me._controller = controller
        Me._transferType = transferType

        ' Clears any cancel request and message text left over from an earlier use of the same
        ' form.
        Me._cancelTransfer = False
        uiStatusMessage.Text = ""
        uiStatusMessage2.Text = ""

        ' Cancel stays disabled and Close enabled until SetButtonStates changes them.
        Me.uiCancelButton.Enabled = False
        Me.uiCloseButton.Enabled = True
        ' The bar stays hidden until InitializeStatus or DisplayProgress shows it.
        Me.uiProgress.Visible = False

        ' Each type sets the send button caption and its file metadata. The unknown-file types
        ' also show the key label and box, and Initialize never hides them again, so they stay
        ' visible if the form is initialized again with another type.
        Select Case _transferType
            Case FileTransferManager.FileTransferType.FirmwareUpgrade
                uiSendFileButton.Text = MLString.ml_string(488, "Send Firmware")
                _fileInfo.FileType = (FileTransferManager.FileType.Firmware)
                _fileInfo.FileSubType = 1
            Case FileTransferManager.FileTransferType.RMFirmwareUpgrade
                uiSendFileButton.Text = MLString.ml_string(489, "Send Remote Module Firmware")
                _fileInfo.FileType = (FileTransferManager.FileType.Firmware)
                _fileInfo.FileSubType = 3
            Case FileTransferManager.FileTransferType.UploadLogic
                uiSendFileButton.Text = MLString.ml_string(490, "Send Logic")
                'no file information to fill out here
            Case FileTransferManager.FileTransferType.UploadUnknownFile
                uiSendFileButton.Text = MLString.ml_string(491, "Send Unknown File")
                uiKeyLabel.Visible = True
                uiKeyTextBox.Visible = True
                _fileInfo.FileType = (FileTransferManager.FileType.Unknown)
            Case FileTransferManager.FileTransferType.DownloadUnknownFile
                uiSendFileButton.Text = MLString.ml_string(492, "Read Unknown File")
                uiKeyLabel.Visible = True
                uiKeyTextBox.Visible = True
                ' Only the download type renames the window and the file label; no other branch
                ' sets them back.
                Me.Text = MLString.ml_string(493, "File Download Manager")
                uiFileNameLabel.Text = MLString.ml_string(494, "File To Save Data To...")
                _fileInfo.FileType = (FileTransferManager.FileType.Unknown)
            Case FileTransferManager.FileTransferType.UploadLanguageModule
                uiSendFileButton.Text = MLString.ml_string(495, "Send Language Module")
                _fileInfo.FileType = (FileTransferManager.FileType.LanguageModule)
                _fileInfo.FileSubType = 2

        End Select

        ' Enabled at the end for every type, including one that matches no case above.
        uiSendFileButton.Enabled = True
    End Sub

    '-------------------------------------------------------------------------------
    '	ShowView           [Public]
    '-------------------------------------------------------------------------------
    Public Overridable Sub ShowView(Optional ByVal owner As ContainerControl = Nothing) Implements IFileTransferView.ShowView

        ' Shown modally in both cases, so the call blocks until the form closes; passing an owner
        ' ties the dialog to that window.
        If owner Is Nothing Then
            Me.ShowDialog()
        Else
            Me.ShowDialog(owner)
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '	RefreshView          [Public]
    '-------------------------------------------------------------------------------
    Public Overridable Sub RefreshView() Implements IFileTransferView.RefreshView
        ' Refresh invalidates the form and repaints it at once instead of waiting for a queued
        ' paint.
        Me.Refresh()
    End Sub

    '-------------------------------------------------------------------------------
    '	SetButtonStates         [Public]
    '-------------------------------------------------------------------------------
    Public Overridable Sub SetButtonStates(ByVal closeState As Boolean, ByVal cancelState As Boolean _
        , ByVal sendFileState As Boolean) Implements IFileTransferView.SetButtonStates
        ' All three buttons are set in one call; for example, (False, True, False) leaves only
        ' Cancel usable.
        uiCloseButton.Enabled = closeState
        uiCancelButton.Enabled = cancelState
        uiSendFileButton.Enabled = sendFileState
    End Sub

    '-------------------------------------------------------------------------------
    '	GetFileKey         [Protected]
    '-------------------------------------------------------------------------------
    Protected Overridable Function GetFileKey() As String
        Dim key As String
        ' Firmware and logic take fixed keys from App.CommonKeys, unknown files take the trimmed
        ' text the user typed, and language modules, remote module firmware and any other type get
        ' an empty string.
        Select Case _transferType
            Case FileTransferManager.FileTransferType.FirmwareUpgrade
                key = _controller.App.CommonKeys.UploadFirmware
            Case FileTransferManager.FileTransferType.UploadUnknownFile, FileTransferManager.FileTransferType.DownloadUnknownFile
                key = uiKeyTextBox.Text.Trim
            Case FileTransferManager.FileTransferType.UploadLogic
                key = _controller.App.CommonKeys.LogicSettings
            Case FileTransferManager.FileTransferType.UploadLanguageModule
                key = "" 'don't need to serial number to verify this type key
            Case Else
                key = ""
        End Select
        Return key
    End Function

    '-------------------------------------------------------------------------------
    '	GetFileName         [Protected]
    '-------------------------------------------------------------------------------
    Protected Overridable Function GetFileName() As String
        ' Trimmed so that leading or trailing spaces typed into the box never reach the
        ' controller.
        Return uiFileName.Text.Trim
    End Function

#End Region 'Methods

#Region " IStatusView "

    ''' <summary>Gets the object that implements the
    ''' <see cref="T:Basler.Utilities.IStatusView">IStatusView</see>
    ''' interface.</summary>
    Public ReadOnly Property StatusView() As IStatusView Implements IFileTransferView.StatusView
        Get
            ' Returns the form itself, so status updates meant for a status view land on this same
            ' window.
            Return Me
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	StatusMessages          [Property]
    '-------------------------------------------------------------------------------
    Public Property Status() As IStatusView.StatusMessages Implements IStatusView.Status
        Get
            Return _status
        End Get
        Set(ByVal value As IStatusView.StatusMessages)
            _status = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '    DisplayProgress          [Property]
    '-------------------------------------------------------------------------------
    Public Property DisplayProgress() As Boolean Implements IStatusView.DisplayProgress
        Get
            ' Only visibility changes here; _usingProgressBar keeps its value, so a bar shown this
            ' way without InitializeStatus ignores the step, value and reset calls.
            Return uiProgress.Visible
        End Get
        Set(ByVal value As Boolean)
            uiProgress.Visible = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '	ThisForm          [Property]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property ThisForm() As Form _
        Implements IStatusView.ThisForm, IFileTransferView.ThisForm
        Get
            ' The same form object answers for both interfaces.
            Return Me
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	Message1
    '-------------------------------------------------------------------------------
    Public ReadOnly Property Message1() As String Implements IStatusView.Message1
        Get
            ' A read-only view of the label that StatusMessage1, UpdateMessage1 and
            ' InitializeStatus write.
            Return uiStatusMessage.Text
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	Message2
    '-------------------------------------------------------------------------------
    Public ReadOnly Property Message2() As String Implements IStatusView.Message2
        Get
            Return uiStatusMessage2.Text
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '    IsClosing          [Property]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property IsClosing() As Boolean Implements IStatusView.IsClosing
        Get
            Return False
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	InitializeStatus
    '-------------------------------------------------------------------------------
    Public Sub InitializeStatus(Optional ByVal title As String = "*EMPTY*", _
                                Optional ByVal messageLine1 As String = "*EMPTY*", _
                                Optional ByVal messageLine2 As String = "*EMPTY*", _
                                Optional ByVal showProgressBar As Boolean = False, _
                                Optional ByVal progressBarMax As Integer = 100, _
                                Optional ByVal progressBarStep As Integer = 1, _
                                Optional ByVal isTopMost As Boolean = True, _
                                Optional ByVal theDelegate As WaitView.WaitViewDelegate = Nothing, _
                                Optional ByVal delegateState As Object = Nothing, _
                                Optional ByVal showCancelButton As Boolean = False) Implements IStatusView.InitializeStatus

        ' The "*EMPTY*" default tells an omitted argument apart from a real one: leaving a line
        ' out uses the WaitView default, while passing "" clears that line.
        If title = "*EMPTY*" Then title = WaitView.DEFAULT_TITLE
        If messageLine1 = "*EMPTY*" Then messageLine1 = WaitView.DEFAULT_MESS_LINE1
        If messageLine2 = "*EMPTY*" Then messageLine2 = WaitView.DEFAULT_MESS_LINE2

        StatusMessage1 = messageLine1
        StatusMessage2 = messageLine2

        ' The bar is hidden first and shown again only when showProgressBar is True, so a call
        ' without it leaves the bar hidden even if it was showing before.
        uiProgress.Visible = False
        uiProgress.Maximum = progressBarMax
        uiProgress.Step = progressBarStep
        ' Reset to 0 after the new Maximum and Step are set, so every run starts with an empty bar
        ' whatever the last run left.
        uiProgress.Value = 0
        _usingProgressBar = showProgressBar
        If showProgressBar Then
            uiProgress.Visible = True
        End If

    End Sub

    '-------------------------------------------------------------------------------
    '	CloseView
    '-------------------------------------------------------------------------------
    Public Sub CloseView() Implements IStatusView.CloseView
    End Sub

    '-------------------------------------------------------------------------------
    '	ShowView
    '-------------------------------------------------------------------------------
    Public Sub ShowView() Implements IStatusView.ShowView
    End Sub

    '-------------------------------------------------------------------------------
    '	PerformProgressStep
    '-------------------------------------------------------------------------------
    Public Sub PerformProgressStep(Optional ByVal stepValue As Integer = -1) Implements IStatusView.PerformProgressStep
        ' Does nothing unless InitializeStatus turned the bar on.
        If _usingProgressBar Then
            ' Room left before the bar is full.
            Dim progressDiff As Integer = uiProgress.Maximum - uiProgress.Value
            ' A stepValue of 0 or more is an explicit increment; the default of -1, or any
            ' negative value, uses the bar's own Step.
            If stepValue >= 0 Then
                ' Clamps so Value never passes Maximum: with Maximum 100, Value 95 and stepValue
                ' 10, progressDiff is 5, which is at most 10, so Value becomes 100 instead of 105.
                If progressDiff <= stepValue Then
                    uiProgress.Value += progressDiff
                Else
                    uiProgress.Value += stepValue
                End If
            Else
                ' Same clamp for the default step: with Step 1 and Value 99, progressDiff 1 is at
                ' most 1, so Value becomes exactly 100.
                If progressDiff <= uiProgress.Step Then
                    uiProgress.Value += progressDiff
                Else
                    uiProgress.PerformStep()
                End If
            End If
            ' Repaints at once so progress is drawn even while the calling code keeps the UI
            ' thread busy.
            Me.Refresh()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '	SetProgressValue
    '-------------------------------------------------------------------------------
    Public Sub SetProgressValue(ByVal value As Integer) Implements IStatusView.SetProgressValue
        If _usingProgressBar Then
            ' Values at or above Maximum are clamped; with Maximum 100, a value of 250 sets the
            ' bar to 100.
            If (value < uiProgress.Maximum) Then
                uiProgress.Value = value
            Else
                uiProgress.Value = uiProgress.Maximum
            End If
            Me.Refresh()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '	UpdateMessage1
    '-------------------------------------------------------------------------------
    Public Sub UpdateMessage1(ByVal message As String) Implements IStatusView.UpdateMessage1
        ' Goes through StatusMessage1, then repaints so the new text appears during a transfer.
        StatusMessage1 = message
        Me.Refresh()
    End Sub

    '-------------------------------------------------------------------------------
    '	UpdateMessage2
    '-------------------------------------------------------------------------------
    Public Sub UpdateMessage2(ByVal message As String) Implements IStatusView.UpdateMessage2
        ' Same pattern as UpdateMessage1, for the second label.
        StatusMessage2 = message
        Me.Refresh()
    End Sub

    '-------------------------------------------------------------------------------
    '	ResetProgressIndication
    '-------------------------------------------------------------------------------
    Public Sub ResetProgressIndication() Implements IStatusView.ResetProgressIndication
        ' Empties the bar only when InitializeStatus enabled it, matching the other progress
        ' methods.
        If _usingProgressBar Then
            uiProgress.Value = 0
            Me.Refresh()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '	UpdateProgressMax
    '-------------------------------------------------------------------------------
    Public Sub UpdateProgressMax(ByVal maxValue As Integer) Implements IStatusView.UpdateProgressMax
        ' Unlike the step methods, this one is not gated by _usingProgressBar, and it leaves Value
        ' unchanged.
        uiProgress.Maximum = maxValue
    End Sub

    '-------------------------------------------------------------------------------
    '	UpdateProgressStep
    '-------------------------------------------------------------------------------
    Public Sub UpdateProgressStep(ByVal stepValue As Integer) Implements IStatusView.UpdateProgressStep
        ' The new step applies to later PerformProgressStep calls that use the default argument.
        uiProgress.Step = stepValue
    End Sub

#End Region 'IStatusView

#Region " IFileTransferView "

    '-------------------------------------------------------------------------------
    '	CancelTransfer         [Public]
    '-------------------------------------------------------------------------------
    Public Property CancelTransfer() As Boolean Implements IFileTransferView.CancelTransfer
        Get
            ' Settable from outside, so callers can raise or clear the same flag the Cancel button
            ' and send handler use.
            Return _cancelTransfer
        End Get
        Set(ByVal Value As Boolean)
            _cancelTransfer = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '	IsAscii         [Public]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property IsAscii() As Boolean
        Get
            ' Not part of IFileTransferView, so only code holding a FileTransferView reference can
            ' read it.
            Return _isAscii
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	FileName         [Public]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property FileName() As String Implements IFileTransferView.FileName
        Get
            ' Routed through the overridable GetFileName, so a derived form can change where the
            ' name comes from.
            Return GetFileName()
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	FileKey         [Public]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property FileKey() As String Implements IFileTransferView.FileKey
        Get
            ' Routed through the overridable GetFileKey, which picks the key by transfer type.
            Return GetFileKey()
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	TransferType         [Public]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property TransferType() As FileTransferManager.FileTransferType Implements IFileTransferView.TransferType
        Get
            Return _transferType
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	FileInfo         [Public]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property FileInfo() As FileTransferManager.FileMetaData Implements IFileTransferView.FileInfo
        Get
            ' Returns the metadata that Initialize filled in for the current transfer type.
            Return _fileInfo
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	ProgressCtl         [Public]
    '-------------------------------------------------------------------------------
    Public ReadOnly Property ProgressCtl() As ProgressBar Implements IFileTransferView.ProgressCtl
        Get
            ' Hands out the bar itself, so callers can change it directly, outside the
            ' _usingProgressBar gate.
            Return uiProgress
        End Get
    End Property

    '-------------------------------------------------------------------------------
    '	StatusMessage1         [Public]
    '-------------------------------------------------------------------------------
    Public Property StatusMessage1() As String Implements IFileTransferView.StatusMessage1
        Get
            Return uiStatusMessage.Text
        End Get
        Set(ByVal Value As String)
            ' This label is shared with Message1, UpdateMessage1 and InitializeStatus, so a write
            ' from any of them replaces the others' text.
            uiStatusMessage.Text = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    '	StatusMessage2         [Public]
    '-------------------------------------------------------------------------------
    Public Property StatusMessage2() As String Implements IFileTransferView.StatusMessage2
        Get
            Return uiStatusMessage2.Text
        End Get
        Set(ByVal Value As String)
            ' Backs Message2 and UpdateMessage2 the same way.
            uiStatusMessage2.Text = Value
        End Set
    End Property

#End Region 'IFileTransferView

End Class 'FileTransferView
