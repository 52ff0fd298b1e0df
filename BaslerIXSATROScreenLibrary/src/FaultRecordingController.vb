' Runs a fault-record screen that lists the fault records stored in a connected device, shows the
' details, sequence-of-events or motor report for the selected record, and saves a record's
' oscillography and report files to disk. Each device request runs inside a modal WaitView. The
' dialog calls a worker method with an args object and closes when that worker invokes the close
' delegate. Worker code reaches the form through the view carried in its args and marshals updates
' with Invoke. An IFaultRecordProcessor chosen at Initialize supplies the device keys, report
' types and file names, and parses the downloaded list. The fault ID stored after each list
' download is checked again before a file save, and _updateInProcess blocks nested updates and
' delays closing the form.
Imports System.ComponentModel
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities

Public Class FaultRecordingController
  Inherits BaseMeterController

#Region " Class Variables "

  ''' <summary>
  ''' Typed reference to the base View, declared WithEvents so View_Closing receives the form's
  ''' closing event; every UI-thread handler works through it.
  ''' </summary>
  Private WithEvents _view As FaultRecordingView
  ''' <summary>
  ''' Latest fault ID read from the device right after each successful list download;
  ''' NewFaultOccurred compares a fresh read against it so files are not saved for a list that no
  ''' longer matches the device.
  ''' </summary>
  Private _latestFaultID As Integer
  ''' <summary>
  ''' Names of the five top-level buttons; GetControlState keeps them out of base handling, and the
  ''' name-based SetButtonState enables or disables them together.
  ''' </summary>
  Private _locallyHandledControls As List(Of String)

  ''' <summary>
  ''' True only while UpdateViewControls is running the list download; it prevents a nested refresh
  ''' and makes View_Closing cancel a close.
  ''' </summary>
  Private _updateInProcess As Boolean
  Private _downloadInProcess As Boolean

#Region " Protocol Constants "

  ''' <summary>
  ''' Passed with REPORT_DOWNLOAD_FAILED as the success and failure messages on every ReadReportFile
  ''' call in this class.
  ''' </summary>
  Public Const REPORT_DOWNLOAD_SUCCESSFUL As String = "Report Download Successful!"
  Public Const REPORT_DOWNLOAD_FAILED As String = "Report Download Failed!"

#End Region

#Region " CodeMaster Class Variables "

  ''' <summary>
  ''' Set once by InitializeFaultRecordProcessor and used by almost every request below, so it must
  ''' exist before any handler or download runs.
  ''' </summary>
  Private _faultProcessor As IFaultRecordProcessor

#End Region


#End Region

#Region " SubClasses "

  ''' <summary>
  ''' State object for the motor-record wait dialog; Keys and KeyTypes are parallel lists, and
  ''' GenerateDeviceData pairs the entries at the same index.
  ''' </summary>
  Private Class MotorReportArgs
    Private _faultView As FaultRecordingView
    Private _keys As List(Of String)
    Private _keyTypes As List(Of DeviceDataType)

    Public ReadOnly Property FaultView() As FaultRecordingView
      Get
        Return _faultView
      End Get
    End Property

    Public ReadOnly Property Keys() As List(Of String)
      Get
        Return _keys
      End Get
    End Property

    Public ReadOnly Property KeyTypes() As List(Of DeviceDataType)
      Get
        Return _keyTypes
      End Get
    End Property

    Public Sub New(ByVal keys As List(Of String), ByVal keyTypes As List(Of DeviceDataType), ByVal faultView As FaultRecordingView)
      _keys = keys
      _keyTypes = keyTypes
      _faultView = faultView
    End Sub

  End Class

  ''' <summary>
  ''' Download args that also carry the target view, so worker-side code can marshal onto it, and
  ''' the report type, which DisplaySelectedReportTask uses to choose between the text box and the
  ''' list view.
  ''' </summary>
  Friend Class FaultDownloadArgs
    Inherits ReportController.DownloadArgs

    Private _faultView As FaultRecordingView
    ''' <summary>
    ''' The constructor always overwrites this default with the caller's report type.
    ''' </summary>
    Private _reportType As IFaultRecordProcessor.FaultReportTypes = IFaultRecordProcessor.FaultReportTypes.Details

    Friend ReadOnly Property FaultView() As FaultRecordingView
      Get
        Return _faultView
      End Get
    End Property

    Friend ReadOnly Property ReportType() As IFaultRecordProcessor.FaultReportTypes
      Get
        Return _reportType
      End Get
    End Property

    ''' <summary>
    ''' The optional file path and read type are passed unchanged to the base DownloadArgs.
    ''' </summary>
    Friend Sub New(ByVal key As String, ByVal description As String, ByVal faultView As FaultRecordingView, ByVal reportType As IFaultRecordProcessor.FaultReportTypes, Optional ByVal filePath As String = "*EMPTY*", Optional ByVal type As ReportController.ReportReadType = ReportController.ReportReadType.AllEvents)
      MyBase.New(key, description, filePath, type)
      _faultView = faultView
      _reportType = reportType
    End Sub

  End Class

  ''' <summary>
  ''' Holds the file names entered in FaultFileNamesView plus the chosen folder; SaveFilesTask skips
  ''' an oscillography record when either its CFG or its DAT name is empty.
  ''' </summary>
  Protected Class OscDownloadArgs

    Private _cfgFile1 As String = String.Empty
    Private _datFile1 As String = String.Empty
    Private _cfgFile2 As String = String.Empty
    Private _datFile2 As String = String.Empty
    Private _headerFile As String = String.Empty
    Private _faultSummaryFile As String = String.Empty
    Private _faultSeqFile As String = String.Empty
    Private _folderPath As String = String.Empty

    Public ReadOnly Property CfgFile1() As String
      Get
        Return _cfgFile1
      End Get
    End Property

    Public ReadOnly Property DatFile1() As String
      Get
        Return _datFile1
      End Get
    End Property

    Public ReadOnly Property CfgFile2() As String
      Get
        Return _cfgFile2
      End Get
    End Property

    Public ReadOnly Property DatFile2() As String
      Get
        Return _datFile2
      End Get
    End Property

    Public ReadOnly Property HeaderFile() As String
      Get
        Return _headerFile
      End Get
    End Property

    Public ReadOnly Property FaultSummaryFile() As String
      Get
        Return _faultSummaryFile
      End Get
    End Property

    Public ReadOnly Property FaultSeqFile() As String
      Get
        Return _faultSeqFile
      End Get
    End Property

    Public ReadOnly Property FolderPath() As String
      Get
        Return _folderPath
      End Get
    End Property

    Public Sub New(ByVal cfgFile1 As String, ByVal datFile1 As String,
               ByVal cfgFile2 As String, ByVal datFile2 As String,
               ByVal headerFile As String,
               ByVal faultSummaryFile As String,
               ByVal faultSeqFile As String,
               ByVal folderPath As String)

      _cfgFile1 = cfgFile1
      _datFile1 = datFile1
      _cfgFile2 = cfgFile2
      _datFile2 = datFile2
      _headerFile = headerFile
      _faultSummaryFile = faultSummaryFile
      _faultSeqFile = faultSeqFile
      _folderPath = folderPath

    End Sub

  End Class

#End Region

#Region " Control Handlers "

  ''' <summary>
  ''' Lets each SetButtonState overload re-invoke itself on the UI thread when called from another
  ''' thread.
  ''' </summary>
  Private Delegate Sub SetButtonStateDelegate(ByVal buttons As List(Of BaslerButton), ByVal state As Boolean)
  Private Delegate Sub SetButtonState2Delegate(ByVal buttons As List(Of String), ByVal state As Boolean)

#End Region

#Region " Responder Helpers "

  ''' <summary>
  ''' Delegates for the view helpers, which take the view as a parameter so they can be called from
  ''' worker code with the view held in the args.
  ''' </summary>
  Private Delegate Sub UpdateViewBooleanValueDelegate(ByVal view As FaultRecordingView, ByVal value As Boolean)
  Private Delegate Sub UpdateViewDelegate(ByVal view As FaultRecordingView)
  Private Delegate Sub UpdateViewStringValueDelegate(ByVal view As FaultRecordingView, ByVal value As String)
  Private Delegate Function ReadViewStringValueDelegate(ByVal view As FaultRecordingView) As String

#End Region

#Region " Constructors "

  ''' <summary>
  ''' The names must match the controls' Name properties exactly, because GetControlState and
  ''' SetEnabled look controls up by name.
  ''' </summary>
  Public Sub New()
    'The controls that this class handles locally
    _locallyHandledControls = New List(Of String)(New String() {"uiDownload", "uiRefresh", "uiReset", "uiTrigger", "uiExit"})
  End Sub

#End Region

#Region " Methods "

  ''' <summary>
  ''' Subclasses return MotorData to switch to the motor path: a custom key read for display, one
  ''' file set, no archive selection and no SER selection.
  ''' </summary>
  Protected Overridable ReadOnly Property FaultRecordType() As FaultRecordTypes
    Get
      Return FaultRecordTypes.StandardFault
    End Get
  End Property

  ''' <summary>
  ''' _view must be assigned before InitializeFaultRecordProcessor, which passes it to
  ''' SetupFaultView; the default view options (new records, fault details, text box shown) are set
  ''' before the base initialization runs.
  ''' </summary>
  Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    _view = DirectCast(Me.View, FaultRecordingView)
    ' Get fault record processor
    InitializeFaultRecordProcessor()
    _view.uiViewNew.Checked = True
    _view.uiViewFault.Checked = True
    _view.uiFaultReport.Visible = True
    _view.uiSerListView.Visible = False

    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

#Region "Format Control Font"
  ''' <summary>
  ''' Formats a control to a default font, normally just sets it to the default 'Segoe UI 9'
  ''' </summary>
  ''' <param name="ctl">Control to Set Font on.</param>
  ''' <remarks>All 'NormalFont' controls should be += this, and formatted via key SEG009</remarks>
  Protected Overrides Sub FormatControlFont(ctl As Windows.Forms.Control)
    'Special Case for BaslerButtons / BaslerRadioControls
    'Should be SEG009
    If TypeOf ctl Is BaslerButton OrElse TypeOf ctl Is BaslerRadioControl Then
      BaslerUserControlTypes.Utils.SetFont(ctl, FormUtils.GetNormalFont)
    Else
      MyBase.FormatControlFont(ctl) 'Force all other to Application.Font
    End If

  End Sub
#End Region

  ''' <summary>
  ''' Default processor; overriding this property supplies a device-specific one. It returns a new
  ''' instance on each read, so InitializeFaultRecordProcessor reads it once and caches the result.
  ''' </summary>
  Protected Overridable ReadOnly Property GetFaultRecordProcessor() As IFaultRecordProcessor
    Get
      Return New FaultRecordProcessor()
    End Get
  End Property

  Private Sub AppConnectionCreated_Handler() Handles MyBase.AppConnectionCreated
    ' The connection events may be raised off the UI thread; the handler re-runs itself through
    ' Invoke and returns, so its body runs exactly once, on the UI thread.
    If _view.InvokeRequired Then
      _view.Invoke(New MethodInvoker(AddressOf AppConnectionCreated_Handler))
      Exit Sub
    End If

    ' Update the records within the list
    UpdateViewControls()
  End Sub

  Private Sub AppConnectionDestroyed_Handler() Handles MyBase.AppConnectionDestroyed
    If _view.InvokeRequired Then
      _view.Invoke(New MethodInvoker(AddressOf AppConnectionDestroyed_Handler))
      Exit Sub
    End If

    ' On disconnect the record list and both report displays are emptied and the buttons disabled,
    ' so no request can start without a connection.
    With _view
      .uiFaultRecords.Items.Clear()
      .uiFaultReport.Clear()
      .uiSerListView.Clear()
    End With

    SetButtonState(_locallyHandledControls, False)
  End Sub

#End Region

#Region " Control Updater "

  ''' <summary>
  ''' Button enablement follows the comms state on every call. The list is re-downloaded only when
  ''' no update is already running, the function is not disabled and comms are valid.
  ''' StartFaultSummaryDownloadProcess blocks on its modal dialog, so the flag is cleared only after
  ''' the download has finished.
  ''' </summary>
  Public Overrides Sub UpdateViewControls()
    SetButtonState(_locallyHandledControls, Me.App.ServiceManager.IsValidComms())
    If (Not _updateInProcess) AndAlso (Not FunctionDisabled) AndAlso Me.App.ServiceManager.IsValidComms Then
      _updateInProcess = True
      StartFaultSummaryDownloadProcess()
      _updateInProcess = False
      MyBase.UpdateViewControls()
    End If
  End Sub

#End Region

#Region " Task control process "

  Protected Sub InitializeFaultRecordProcessor()
    ' Get fault record processor
    _faultProcessor = GetFaultRecordProcessor
    _faultProcessor.SetupFaultView(_view)
  End Sub

  ''' <summary>
  ''' Downloads the record list under a modal WaitView. The processor picks the report type from the
  ''' fault/SER option and the list key from the all/new option. Download is disabled and the other
  ''' four buttons are disabled while the dialog is open. Afterward only those four are re-enabled;
  ''' Download waits until a record is selected successfully.
  ''' </summary>
  Protected Sub StartFaultSummaryDownloadProcess()
    If Me.App.ServiceManager.IsValidComms() Then
      Try
        Using waitView As New WaitView()
          Dim reportType = _faultProcessor.GetReportType(App, _view.uiViewFault)
          Dim listKey = _faultProcessor.GetReportListKey(Me.App, _view.uiViewAll)
          Dim args As New FaultDownloadArgs(listKey, ml_string(627, "Downloading Fault Report..."), _view, reportType)

          SetEnabled(_view.uiDownload, False)

          Dim buttonsList As New List(Of BaslerButton)
          buttonsList.Add(_view.uiRefresh)
          buttonsList.Add(_view.uiReset)
          buttonsList.Add(_view.uiTrigger)
          buttonsList.Add(_view.uiExit)
          SetButtonState(buttonsList, False)

          ' The dialog calls FaultSummaryDownloadProcess with args as its state object; ShowDialog
          ' returns once that method invokes the close delegate.
          waitView.Initialize("*EMPTY*", args.Description, "*EMPTY*", False, 100, 1, False, AddressOf FaultSummaryDownloadProcess, args, False)
          waitView.ShowDialog(_view)

          SetButtonState(buttonsList, True)
        End Using
      Catch ex As Exception
        Log.Error(ex)
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Overload for button objects; it marshals to the UI thread the same way as the name-based
  ''' overload.
  ''' </summary>
  Private Sub SetButtonState(ByVal buttons As List(Of BaslerButton), ByVal state As Boolean)
    If _view.InvokeRequired Then
      Me.View.Invoke(New SetButtonStateDelegate(AddressOf SetButtonState), buttons, state)
      Exit Sub
    End If

    For Each button In buttons
      button.Enabled = state
    Next

  End Sub

  ''' <summary>
  ''' Name-based overload; each name goes through the base SetEnabled so the five locally handled
  ''' buttons can be toggled from the name list.
  ''' </summary>
  Private Sub SetButtonState(ByVal buttons As List(Of String), ByVal state As Boolean)
    If _view.InvokeRequired Then
      Me.View.Invoke(New SetButtonState2Delegate(AddressOf SetButtonState), buttons, state)
      Exit Sub
    End If

    For Each button In buttons
      MyBase.SetEnabled(button, state)
    Next

  End Sub

#End Region

#Region " Setup local control states "

  ''' <summary>
  ''' The five top-level buttons are always reported Enabled, so this controller alone decides their
  ''' state. The text report and SER list are HandledOnController because only one of the two is
  ''' visible at a time.
  ''' </summary>
  Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
    If _locallyHandledControls.Contains(ctl.Name) Then
      Return ControlStateEnum.Enabled
    End If

    ' Handle additional controls for fault recording: the report display shows one of them at a time
    If ctl.Name = _view.uiSerListView.Name OrElse
       ctl.Name = _view.uiFaultReport.Name Then
      Return ControlStateEnum.HandledOnController
    End If

    Return MyBase.GetControlState(ctl)
  End Function

  ''' <summary>
  ''' Uses the same rules as GetControlState, so the buttons and report displays stay under this
  ''' controller's control while offline as well.
  ''' </summary>
  Protected Overrides Function GetOfflineControlState(ByVal ctl As System.Windows.Forms.Control) As ControlStateEnum
    If _locallyHandledControls.Contains(ctl.Name) Then
      Return ControlStateEnum.Enabled
    End If

    ' Handle additional controls for fault recording: the report display shows one of them at a time
    If ctl.Name = _view.uiSerListView.Name OrElse
       ctl.Name = _view.uiFaultReport.Name Then
      Return ControlStateEnum.HandledOnController
    End If

    Return MyBase.GetOfflineControlState(ctl)
  End Function

#End Region

#Region " ControlHandlers "

#Region " Top level buttons "

  ''' <summary>
  ''' Refresh is simply a full UpdateViewControls, which re-downloads the list when comms are valid.
  ''' </summary>
  Public Sub uiRefresh_Click()
    ' Update the records within the list
    UpdateViewControls()
  End Sub

  ''' <summary>
  ''' The list is refreshed even when the reset write fails or the processor gives no reset key.
  ''' </summary>
  Public Sub uiReset_Click()
    ResetRecords()
    UpdateViewControls()
  End Sub

  ''' <summary>
  ''' TriggerRecord pauses for 500 ms after its write, so the refresh starts only after that pause.
  ''' </summary>
  Public Sub uiTrigger_Click()
    TriggerRecord()
    UpdateViewControls()
  End Sub

  ''' <summary>
  ''' Download flow: pick a folder, check that the device has no new fault since the list was read,
  ''' ask for file names, then save the files under a wait dialog.
  ''' </summary>
  Public Sub uiDownLoad_Click()
    SetButtonState(_locallyHandledControls, False)
    ' Real-time polling is paused for the dialogs and transfers, and the earlier setting is
    ' restored in Finally, so a caller that had already paused it stays paused.
    Dim wasPaused = Me.App.ServiceManager.PauseRealTimeService
    Me.App.ServiceManager.PauseRealTimeService = True
    Try
      Using folderDlg As New System.Windows.Forms.FolderBrowserDialog()
        Dim dlgResult = folderDlg.ShowDialog
        ' The device's latest fault ID is read after the folder dialog, whatever button closed it;
        ' if the ID changed, the user is offered a list refresh instead of a save.
        If Not NewFaultOccurred() Then
          If (dlgResult = DialogResult.OK) Then
            Dim mode = _faultProcessor.GetFileNameFormMode()
            Using fileForm As New FaultFileNamesView(mode)
              ' The first column of the selected row holds the record number; Download is enabled
              ' only after a record has been selected and displayed, so index 0 exists here.
              Dim faultRecord = _view.uiFaultRecords.SelectedItems(0).SubItems(0).Text
              Dim count As Integer
              ' Motor data always offers one file set; otherwise the processor derives the number
              ' of oscillography records from the list.
              If (FaultRecordType = FaultRecordTypes.MotorData) Then
                count = 1
              Else
                count = _faultProcessor.GetNumberOfOSCRecords(_view.uiFaultRecords)
              End If

              Dim baseName = _faultProcessor.GetBaseFileName(faultRecord)
              Dim path = folderDlg.SelectedPath
              ' Gives the name form a trailing separator, so "C:\Data" becomes "C:\Data\"; the
              ' save itself uses SelectedPath unchanged and joins names with Path.Combine.
              If Right(path, 1) <> "\" Then
                path = String.Format("{0}\", path)
              End If
              fileForm.Initialize(baseName, count, path)

              If (fileForm.ShowDialog = DialogResult.OK) Then
                With fileForm
                  StartSaveFilesProcess(.uiCFGFileName1.Text,
                                        .uiDATFileName1.Text,
                                        .uiCFGFileName2.Text,
                                        .uiDATFileName2.Text,
                                        .uiHeaderFileName.Text,
                                        .uiFaultSummaryFileName.Text,
                                        .uiFaultSeqFileName.Text,
                                        folderDlg.SelectedPath)
                End With
              End If
            End Using
          End If
        Else

          ' Only Yes triggers a list refresh; No and Cancel just end the download attempt.
          Dim response = CustomMessageBoxController.ShowMessage(Me.View,
                                                                ml_string(4228, "A new event has occurred since the last the time the list was read."),
                                                                ml_string(4227, "Records cannot be downloaded because the record list does not match the information in the device.  Would you like to refresh the the record list?"),
                                                                ml_string(4229, "A New Event Has Occurred"),
                                                                MessageBoxButtons.YesNoCancel,
                                                                MessageBoxIcon.Question, True, True)
          If (response = Windows.Forms.DialogResult.Yes) Then
            StartFaultSummaryDownloadProcess()
          End If
        End If
      End Using

    Catch ex As Exception
      Log.Error(ex)
    Finally
      Me.App.ServiceManager.PauseRealTimeService = wasPaused
      SetButtonState(_locallyHandledControls, True)
      ' Re-enabling all five buttons would also enable Download, so it is disabled again when no
      ' record is selected.
      If _view.uiFaultRecords.SelectedItems.Count = 0 Then
        SetEnabled(_view.uiDownload, False)
      End If
    End Try
  End Sub

  Public Sub uiExit_Click()
    _view.Close()
  End Sub

#End Region

#Region " Fault record list view "

  ''' <summary>
  ''' The Initialized check keeps option changes made before the controller is initialized from
  ''' starting a list download.
  ''' </summary>
  Public Sub RecordsView_CheckedChanged()
    If Initialized Then
      StartFaultSummaryDownloadProcess()
    End If
  End Sub

  ''' <summary>
  ''' Download is enabled only when the device accepts the record selection and the display step
  ''' succeeds. An empty selection, for example after the list is cleared, disables Download and
  ''' blanks both report displays.
  ''' </summary>
  Public Sub uiFaultRecords_SelectedIndexChanged()
    If _view.uiFaultRecords.SelectedItems.Count > 0 Then
      Dim index = _view.uiFaultRecords.SelectedItems(0).Index
      If SelectRecord(index) AndAlso DisplayInfo() Then
        SetEnabled(_view.uiDownload, True)
      End If
    Else
      SetEnabled(_view.uiDownload, False)
      ClearRecordReports(_view)
    End If
  End Sub

#End Region

#Region " Fault Report view controls "

  ''' <summary>
  ''' Switching between the fault and SER views only redisplays the current record; it sends no new
  ''' selection to the device.
  ''' </summary>
  Public Sub ReportView_CheckedChanged()
    If Initialized Then
      Log.Verbose("Report View Check Changed")
      If _view.uiFaultRecords.SelectedItems.Count > 0 Then
        'MRxx has archive 4 records, the list isn't visible
        DisplayInfo()
      End If
    End If
  End Sub

#End Region

#End Region

#Region " Download Fault List "

  ''' <summary>
  ''' Worker entry for the list dialog; the close delegate is invoked in Finally so the modal dialog
  ''' closes even if the download throws.
  ''' </summary>
  Private Sub FaultSummaryDownloadProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
    Try
      DownloadFaultListTask(waitview, state)
    Catch ex As Exception
      Log.Error(ex)
    Finally
      closeFormDelegate.Invoke()
    End Try
  End Sub

  ''' <summary>
  ''' Reads the list report with a 10000 ms packet wait. A failed read leaves the existing list and
  ''' reports untouched. On success the latest fault ID is stored first, then the list and reports
  ''' are cleared through Invoke and the processor fills the view from the transfer buffer.
  ''' </summary>
  Private Sub DownloadFaultListTask(ByVal statusView As IStatusView, ByVal state As Object)
    Dim fileArgs As FaultDownloadArgs = DirectCast(state, FaultDownloadArgs)
    Dim downloadResult As Boolean
    Try
      downloadResult = Me.App.ServiceManager.FileTransferManager.ReadReportFile(fileArgs.Key,
                                                                            "",
                                                                            REPORT_DOWNLOAD_SUCCESSFUL,
                                                                            REPORT_DOWNLOAD_FAILED,
                                                                            statusView,
                                                                            10000,
                                                                            True)
      If (downloadResult) Then
        _latestFaultID = LatestFaultID()
        ClearRecordList(fileArgs.FaultView)
        ClearRecordReports(fileArgs.FaultView)

        _faultProcessor.HandleFaultListData(fileArgs.FaultView, Me.App.ServiceManager.FileTransferManager.Buffer)
      End If
    Catch ex As Exception
      Log.Error(ex)
    End Try

  End Sub

  ''' <summary>
  ''' Shared and view-parameterized so worker code can call it with args.FaultView; it re-invokes
  ''' itself on the UI thread when needed.
  ''' </summary>
  Private Shared Sub ClearRecordList(ByVal view As FaultRecordingView)
    If view.InvokeRequired Then
      view.Invoke(New UpdateViewDelegate(AddressOf ClearRecordList), view)
      Exit Sub
    End If
    view.uiFaultRecords.Items.Clear()
  End Sub

  ''' <summary>
  ''' Clears both report displays, whichever one is visible.
  ''' </summary>
  Private Shared Sub ClearRecordReports(ByVal view As FaultRecordingView)
    If view.InvokeRequired Then
      view.Invoke(New UpdateViewDelegate(AddressOf ClearRecordReports), view)
      Exit Sub
    End If
    view.uiFaultReport.Clear()
    view.uiSerListView.Items.Clear()
  End Sub

  ''' <summary>
  ''' Selects a record on the device by writing its number to the processor's selection key. For
  ''' standard faults the same number is also written to the SOE event number key, so a later SER
  ''' read matches the record. The second step runs only if the first succeeds and reuses the same
  ''' request args with a new Request. A non-numeric first column makes CType throw, which gives
  ''' False.
  ''' </summary>
  Private Function SelectRecord(ByVal index As Integer) As Boolean
    SelectRecord = True
    Try
      Dim recordNumber = CType(_view.uiFaultRecords.Items(index).SubItems(0).Text, Integer)
      Dim keyDetails As IFaultRecordProcessor.KeyDetails = _faultProcessor.GetRecordSelectionKey(Me.App)
      Dim deviceData As New SendDataEventArgs.DeviceData(recordNumber.ToString, keyDetails.KeyValue, keyDetails.KeyType)

      Dim reqParams As New RequestParameters("Select Fault Record", deviceData, 10000)
      Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
      Dim reqEventArgs = Me.App.ServiceManager.GetNewRequestArgs(reqParams)
      SelectRecord = DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(reqEventArgs, saveArgs, False, True)
      If FaultRecordType = FaultRecordTypes.StandardFault Then
        If SelectRecord Then
          Dim dataType As DeviceDataType = Me.App.GetSettingDataType(Me.App.CommonKeys.SoeEventNumber)
          reqParams = New RequestParameters("Select SER", New SendDataEventArgs.DeviceData(recordNumber.ToString, Me.App.CommonKeys.SoeEventNumber, dataType))
          reqEventArgs.Request = reqParams
          SelectRecord = DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(reqEventArgs, saveArgs, False, True)
        End If
      End If
    Catch ex As Exception
      Log.Error(ex)
      SelectRecord = False
    End Try

  End Function

  ''' <summary>
  ''' Returns True unless an exception escapes. With neither the fault nor the SER option checked,
  ''' nothing is displayed and the result is still True.
  ''' </summary>
  Private Function DisplayInfo() As Boolean
    'Get fault record
    DisplayInfo = True
    Try
      If (FaultRecordType = FaultRecordTypes.MotorData) Then
        StartDisplaySelectedMRProcess()
      Else
        If _view.uiViewFault.Checked Then
          StartDisplaySelectedFRProcess()
          'Get SerRecord
        ElseIf _view.uiViewSER.Checked Then
          StartDisplaySelectedSerProcess()
        End If
      End If
    Catch ex As Exception
      Log.Error(ex)
      Return False
    End Try
  End Function

  ''' <summary>
  ''' A close requested while the list download is running is cancelled, so the form is not disposed
  ''' under the open wait dialog.
  ''' </summary>
  Private Sub View_Closing(e As CancelEventArgs) Handles _view.View_Closing
    If _updateInProcess Then
      'Delay Close until update nicely yields
      e.Cancel = True
      Exit Sub
    End If
  End Sub

  ''' <summary>
  ''' Reads the details report of the record chosen by SelectRecord, using the Details report type
  ''' so it lands in the text box.
  ''' </summary>
  Private Sub StartDisplaySelectedFRProcess()
    Try
      Using waitView As New WaitView()
        Dim key = Me.App.CommonKeys.FaultReportReadSelected
        Dim args As New FaultDownloadArgs(key, ml_string(458, "Reading Selected Fault Record..."), _view, IFaultRecordProcessor.FaultReportTypes.Details)
        waitView.Initialize("*EMPTY*", args.Description, "*EMPTY*", False, 100, 1, False, AddressOf StartDisplaySelectedReportProcess, args, False)
        waitView.ShowDialog(_view)
      End Using
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Gets the motor report keys and types from the processor into two parallel lists; they are read
  ''' together in one request by DisplaySelectedMotorReportTask.
  ''' </summary>
  Private Sub StartDisplaySelectedMRProcess()
    Try
      Using waitView As New WaitView()
        Dim keys As New List(Of String)
        Dim keyTypes As New List(Of DeviceDataType)
        _faultProcessor.GetCustomReportKeys(Me.App, keys, keyTypes)

        Dim custArgs As New MotorReportArgs(keys, keyTypes, _view)
        waitView.Initialize("*EMPTY*", ml_string(4230, "Reading Selected Motor Record..."), "*EMPTY*", False, 100, 1, False, AddressOf StartDisplaySelectedMotorReportProcess, custArgs, False)
        waitView.ShowDialog(_view)
      End Using
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Uses the SequenceOfEvents type so DisplaySelectedReportTask sends the result to the SER list
  ''' view.
  ''' </summary>
  Private Sub StartDisplaySelectedSerProcess()
    Try
      Using waitView As New WaitView()
        Dim key = Me.App.CommonKeys.SoeReadFault
        Dim args As New FaultDownloadArgs(key, ml_string(459, "Reading Selected SER..."), _view, IFaultRecordProcessor.FaultReportTypes.SequenceOfEvents)
        waitView.Initialize("*EMPTY*", args.Description, "*EMPTY*", False, 100, 1, False, AddressOf StartDisplaySelectedReportProcess, args, False)
        waitView.ShowDialog(_view)
      End Using
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Worker entry for the details and SER dialogs; closing in Finally keeps ShowDialog from
  ''' blocking after a failure.
  ''' </summary>
  Private Sub StartDisplaySelectedReportProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
    Try
      DisplaySelectedReportTask(waitview, state)
    Catch ex As Exception
      Log.Error(ex)
    Finally
      closeFormDelegate.Invoke()
    End Try
  End Sub

  ''' <summary>
  ''' Worker entry for the motor-record dialog, with the same close-in-Finally rule.
  ''' </summary>
  Private Sub StartDisplaySelectedMotorReportProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
    Try
      DisplaySelectedMotorReportTask(waitview, state)
    Catch ex As Exception
      Log.Error(ex)
    Finally
      closeFormDelegate.Invoke()
    End Try
  End Sub

  ''' <summary>
  ''' The target display is blanked before the result is checked, so a failed read shows an empty
  ''' report rather than the previous record's. The buffer bytes are converted to ASCII text before
  ''' display.
  ''' </summary>
  Private Sub DisplaySelectedReportTask(ByVal statusView As IStatusView, ByVal state As Object)
    Dim fileArgs As FaultDownloadArgs = DirectCast(state, FaultDownloadArgs)
    With fileArgs
      Try
        Dim downloadResult As Boolean = False
        downloadResult = Me.App.ServiceManager.FileTransferManager.ReadReportFile(.Key,
                                                                            "",
                                                                            REPORT_DOWNLOAD_SUCCESSFUL,
                                                                            REPORT_DOWNLOAD_FAILED,
                                                                            statusView,
                                                                            10000,
                                                                            True)
        Select Case (fileArgs.ReportType)
          Case IFaultRecordProcessor.FaultReportTypes.Details
            UpdateViewFaultReportTextBox(.FaultView, "")
            If (downloadResult) Then
              Dim rpt = BinaryUtils.ByteArrayToAscii(Me.App.ServiceManager.FileTransferManager.Buffer)
              UpdateViewFaultReportTextBox(.FaultView, rpt)
            End If

          Case IFaultRecordProcessor.FaultReportTypes.SequenceOfEvents
            UpdateViewFaultReportListView(.FaultView, "")
            If (downloadResult) Then
              Dim rpt = BinaryUtils.ByteArrayToAscii(Me.App.ServiceManager.FileTransferManager.Buffer)
              UpdateViewFaultReportListView(.FaultView, rpt)
            End If
        End Select

      Catch ex As Exception
        Log.Error(ex)
      End Try

    End With
  End Sub

  ''' <summary>
  ''' Reads all motor keys in one request with a 10000 ms timeout; on success the processor formats
  ''' the returned key/value pairs into the report text, otherwise the text box stays blank.
  ''' </summary>
  Private Sub DisplaySelectedMotorReportTask(ByVal statusView As IStatusView, ByVal state As Object)
    Dim custArgs As MotorReportArgs = DirectCast(state, MotorReportArgs)
    With custArgs
      Try
        Dim deviceData() = GenerateDeviceData(.Keys, .KeyTypes)

        Dim reqParams As New RequestParameters(ml_string(4282, "Display Selected Motor Record"), deviceData, 10000)
        Dim reqEventArgs = Me.App.ServiceManager.GetNewRequestArgs(reqParams)
        Dim downloadResult = DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestReadKey(reqEventArgs)
        UpdateViewFaultReportTextBox(.FaultView, "")
        If (downloadResult) Then
          Dim txt = _faultProcessor.GenerateCustomReport(reqEventArgs.Request.KVPairs)
          UpdateViewFaultReportTextBox(.FaultView, txt.ToString)
        End If
      Catch ex As Exception
        Log.Error(ex)
      End Try

    End With
  End Sub

  ''' <summary>
  ''' Returns the report text for saving. Text with bare line feeds, such as "A" &amp; vbLf &amp;
  ''' "B", becomes "A" &amp; vbCrLf &amp; "B"; text that already contains any CRLF is returned
  ''' unchanged.
  ''' </summary>
  Private Function ReadViewFaultReportTextBox(ByVal view As FaultRecordingView) As String
    If view.InvokeRequired Then
      Return CStr(view.Invoke(New ReadViewStringValueDelegate(AddressOf ReadViewFaultReportTextBox), view))
    End If

    Dim value = view.uiFaultReport.Text
    'This is a hack because something is broken in the TelnetProtocol
    'Other software relying on the Console Telnet Connection don't need \r\n
    'But winform textbox interprets \n as a new line, but doesn't render
    If Not value.Contains(vbCrLf) Then
      value = value.Replace(vbLf, vbCrLf)
    End If
    Return value
  End Function

  ''' <summary>
  ''' Shows the text box and hides the SER list, keeping exactly one report display visible.
  ''' </summary>
  Private Sub UpdateViewFaultReportTextBox(ByVal view As FaultRecordingView, ByVal value As String)
    If view.InvokeRequired Then
      view.Invoke(New UpdateViewStringValueDelegate(AddressOf UpdateViewFaultReportTextBox), view, value)
      Exit Sub
    End If
    view.uiFaultReport.Text = value
    view.uiFaultReport.Visible = True
    view.uiSerListView.Visible = False
  End Sub

  ''' <summary>
  ''' Columns are cleared first because UpdateListViewDisplay rebuilds the grid from the text, one
  ''' row per CRLF-separated line with comma-separated fields.
  ''' </summary>
  Private Sub UpdateViewFaultReportListView(ByVal view As FaultRecordingView, ByVal value As String)
    If view.InvokeRequired Then
      view.Invoke(New UpdateViewStringValueDelegate(AddressOf UpdateViewFaultReportListView), view, value)
      Exit Sub
    End If
    view.uiSerListView.Columns.Clear()
    ReportController.UpdateListViewDisplay(view.uiSerListView, value, vbCrLf, ",")
    view.uiFaultReport.Visible = False
    view.uiSerListView.Visible = True
  End Sub

#End Region

#Region " Save fault files "

  ''' <summary>
  ''' UI-side overload: packs the file names into OscDownloadArgs and runs the same-named worker
  ''' overload, which AddressOf picks by the dialog's delegate signature.
  ''' </summary>
  Private Sub StartSaveFilesProcess(ByVal cfgFile1 As String,
                                    ByVal datFile1 As String,
                                    ByVal cfgFile2 As String,
                                    ByVal datFile2 As String,
                                    ByVal headerFile As String,
                                    ByVal faultSummaryFile As String,
                                    ByVal faultSeqFile As String,
                                    ByVal folderPath As String)
    Try
      Using waitView As New WaitView()
        Dim args As New OscDownloadArgs(cfgFile1, datFile1, cfgFile2, datFile2, headerFile, faultSummaryFile, faultSeqFile, folderPath)
        waitView.Initialize("*EMPTY*", ml_string(1228, "Initializing Download..."), "*EMPTY*", False, 100, 1, False, AddressOf StartSaveFilesProcess, args, False)
        waitView.ShowDialog(_view)
      End Using
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  ''' <summary>
  ''' Worker entry for the save dialog; the close delegate runs in Finally, after any exception has
  ''' been logged.
  ''' </summary>
  Private Sub StartSaveFilesProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
    Try
      SaveFilesTask(waitview, state)
    Catch ex As Exception
      Log.Error(ex)
    Finally
      closeFormDelegate.Invoke()
    End Try
  End Sub

  ''' <summary>
  ''' Saves in a fixed order and stops at the first failure: oscillography record 1, record 2,
  ''' device summary, text-box summary, then sequence of events. Motor data saves one record without
  ''' archive selection or header; standard faults select record 1 and save its header. The text-box
  ''' summary writes the displayed report and leaves result unchanged. The device summary and the
  ''' text-box summary both use FaultSummaryFile.
  ''' </summary>
  Private Sub SaveFilesTask(ByVal statusView As IStatusView, ByVal state As Object)
    Dim args As OscDownloadArgs = DirectCast(state, OscDownloadArgs)
    Dim result As Boolean = True
    If (args.CfgFile1 <> "" AndAlso args.DatFile1 <> "") Then
      If (FaultRecordType = FaultRecordTypes.MotorData) Then
        result = SaveOscFiles(statusView, args.CfgFile1, args.DatFile1, args.FolderPath, -1, False)
      Else
        result = SaveOscFiles(statusView, args.CfgFile1, args.DatFile1, args.FolderPath, 1, True, args.HeaderFile)
      End If
    End If

    If (result AndAlso args.CfgFile2 <> "" AndAlso args.DatFile2 <> "") Then
      result = SaveOscFiles(statusView, args.CfgFile2, args.DatFile2, args.FolderPath, 2, False)
    End If

    If (result AndAlso _faultProcessor.HasSummaryFile) Then
      Dim description = ml_string(460, "Reading Summary File ")
      Dim path = IO.Path.Combine(args.FolderPath, args.FaultSummaryFile)
      result = SaveRequestToFiles(Me.App.CommonKeys.FaultReportReadSelected, description, path, statusView)
    End If

    If (result AndAlso _faultProcessor.HasCustomSummaryFile) Then
      Dim path = IO.Path.Combine(args.FolderPath, args.FaultSummaryFile)
      FileUtils.CreateTextFile(ReadViewFaultReportTextBox(_view), path)
    End If

    If (result AndAlso _faultProcessor.HasSOEFile) Then
      Dim description = ml_string(461, "Reading Sequence of Events File ")
      Dim path = IO.Path.Combine(args.FolderPath, args.FaultSeqFile)
      result = SaveRequestToFiles(Me.App.CommonKeys.SoeReadFault, description, path, statusView)
    End If

  End Sub

  ''' <summary>
  ''' Selects the oscillography record, then reads CFG, DAT (with a longer 30000 ms packet wait)
  ''' and, if asked, the header, each step only after the previous one succeeded. oscNumber -1 skips
  ''' the selection; the descriptions still show the number, for example "Reading CFG Record -1".
  ''' </summary>
  Private Function SaveOscFiles(ByVal statusView As IStatusView,
                                ByVal cfgFile As String,
                                ByVal datFile As String,
                                ByVal folderPath As String,
                                ByVal oscNumber As Integer,
                                ByVal saveHeader As Boolean,
                                Optional ByVal headerFile As String = "") As Boolean
    SaveOscFiles = True
    Try
      Dim keys As IFaultRecordProcessor.OSCDownloadKeys = _faultProcessor.GetOSCDownloadKeys(Me.App)

      If (oscNumber <> -1) Then
        'Some Meters (MRxx) don't have an archiveindex to select
        Dim dataType As DeviceDataType = keys.OscReportSelectionType
        Dim reqParams As New RequestParameters("Select Osc Report", New SendDataEventArgs.DeviceData(oscNumber.ToString, keys.OscReportSelectionKey, dataType), 10000)
        Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
        Dim reqEventArgs = Me.App.ServiceManager.GetNewRequestArgs(reqParams)
        SaveOscFiles = DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(reqEventArgs, saveArgs, False, True)
      Else
        SaveOscFiles = True
      End If

      If (SaveOscFiles) Then
        Dim description = String.Format(ml_string(629, "Reading CFG Record {0}"), oscNumber.ToString)
        Dim path = IO.Path.Combine(folderPath, cfgFile)
        SaveOscFiles = SaveRequestToFiles(keys.OscReportReadConfigKey, description, path, statusView)
      End If
      If (SaveOscFiles) Then
        Dim description = String.Format(ml_string(630, "Reading DAT Record {0}"), oscNumber.ToString)
        Dim path = IO.Path.Combine(folderPath, datFile)
        SaveOscFiles = SaveRequestToFiles(keys.OscReportReadDataKey, description, path, statusView, 30000)
      End If
      If (SaveOscFiles) Then
        If (saveHeader) Then
          Dim description = ml_string(628, "Reading Header File")
          Dim path = IO.Path.Combine(folderPath, headerFile)
          SaveOscFiles = SaveRequestToFiles(keys.OscReportReadHeaderKey, description, path, statusView)
        End If
      End If
    Catch ex As Exception
      Log.Error(ex)
      SaveOscFiles = False
    End Try

  End Function

  ''' <summary>
  ''' Reads a report into the transfer buffer and writes it to filepath. A successful read that
  ''' returns zero bytes counts as failure and writes no file.
  ''' </summary>
  Private Function SaveRequestToFiles(ByVal key As String,
                                      ByVal description As String,
                                      ByVal filepath As String,
                                      ByVal statusView As IStatusView,
                                      Optional ByVal packetWaitTimeMs As Integer = 10000) As Boolean
    SaveRequestToFiles = True
    Try
      SaveRequestToFiles = Me.App.ServiceManager.FileTransferManager.ReadReportFile(key, description, REPORT_DOWNLOAD_SUCCESSFUL,
                                                                                    REPORT_DOWNLOAD_FAILED, statusView,
                                                                                    packetWaitTimeMs, True)
      If (SaveRequestToFiles) Then
        Dim buffer As Byte() = Me.App.ServiceManager.FileTransferManager.Buffer
        If (buffer.Length > 0) Then
          FileUtils.CreateFile(buffer, filepath)
        Else
          SaveRequestToFiles = False
        End If
      End If
    Catch ex As Exception
      Log.Error(ex)
      SaveRequestToFiles = False
    End Try

  End Function

#End Region

#Region " Common commands "

#Region " Misc "

  ''' <summary>
  ''' Returns True only when the device's current latest fault ID differs from the one stored at the
  ''' last list download.
  ''' </summary>
  Private Function NewFaultOccurred() As Boolean
    Try
      If Not _latestFaultID = LatestFaultID() Then
        Return True
      End If
      Return False
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Function

  ''' <summary>
  ''' Returns 0 when the read fails. When the processor gives no key, the function ends without a
  ''' Return and also yields the Integer default 0, so two such reads compare equal. The ID is
  ''' parsed from the first returned key/value pair with CInt.
  ''' </summary>
  Private Function LatestFaultID() As Integer
    Dim faultIDVal As Integer = 0
    Dim keyDetails As IFaultRecordProcessor.KeyDetails = _faultProcessor.GetLatestFaultIDKey(Me.App)
    If (keyDetails.KeyValue <> "") Then
      Try
        Dim deviceData As New SendDataEventArgs.DeviceData("", keyDetails.KeyValue, keyDetails.KeyType)

        Dim reqParams As New RequestParameters("Display Selected Record", deviceData, 10000)
        Dim reqEventArgs = Me.App.ServiceManager.GetNewRequestArgs(reqParams)

        If (DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestReadKey(reqEventArgs)) Then
          faultIDVal = CInt(reqParams.GetKVP(0).Value)
        End If
      Catch ex As Exception
        Log.Error(ex)
      End Try
      Return faultIDVal
    End If
  End Function

#End Region

#Region " Action Commands "

  ''' <summary>
  ''' Writes "1" to the processor's reset key. It returns False when the processor has no reset key,
  ''' the write fails or an exception occurs.
  ''' </summary>
  Private Function ResetRecords() As Boolean
    ResetRecords = True
    Dim keyDetails As IFaultRecordProcessor.KeyDetails = _faultProcessor.GetResetRecordsKey(Me.App)
    If (keyDetails.KeyValue <> "") Then
      Try

        Dim deviceData As New SendDataEventArgs.DeviceData("1", keyDetails.KeyValue, keyDetails.KeyType)

        Dim reqParams As New RequestParameters("Reset Fault Records", deviceData, 10000)
        Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
        Dim reqEventArgs = Me.App.ServiceManager.GetNewRequestArgs(reqParams)
        ResetRecords = DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(reqEventArgs, saveArgs, False, True)
      Catch ex As Exception
        Log.Error(ex)
        ResetRecords = False
      End Try
    Else
      ResetRecords = False
    End If
  End Function

  ''' <summary>
  ''' Writes "1" to the trigger key and then sleeps 500 ms on the calling thread before returning. A
  ''' missing key or a failed write gives False.
  ''' </summary>
  Private Function TriggerRecord() As Boolean
    TriggerRecord = True
    Dim keyDetails As IFaultRecordProcessor.KeyDetails = _faultProcessor.GetTriggerRecordKey(Me.App)
    If (keyDetails.KeyValue <> "") Then
      Try

        Dim deviceData As New SendDataEventArgs.DeviceData("1", keyDetails.KeyValue, keyDetails.KeyType)

        Dim reqParams As New RequestParameters("Trigger Fault", deviceData, 10000)
        Dim saveArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
        Dim reqEventArgs = Me.App.ServiceManager.GetNewRequestArgs(reqParams)
        TriggerRecord = DirectCast(Me.App.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(reqEventArgs, saveArgs, False, True)
        System.Threading.Thread.Sleep(500)
      Catch ex As Exception
        Log.Error(ex)
        TriggerRecord = False
      End Try
    Else
      TriggerRecord = False
    End If
  End Function

#End Region

#End Region

#Region " Constants "
  ''' <summary>
  ''' Chosen through the overridable FaultRecordType; MotorData changes record counting, display,
  ''' selection and file saving throughout the controller.
  ''' </summary>
  Public Enum FaultRecordTypes
    StandardFault
    MotorData
  End Enum

#End Region

#Region " Helpers "

  ''' <summary>
  ''' Builds one DeviceData per key with an empty value and the type at the same index. keyTypes
  ''' must be at least as long as keys, and an empty keys list gives a zero-length array because the
  ''' upper bound is -1.
  ''' </summary>
  Private Function GenerateDeviceData(ByVal keys As List(Of String), ByVal keyTypes As List(Of DeviceDataType)) As SendDataEventArgs.DeviceData()
    Dim deviceData(keys.Count - 1) As SendDataEventArgs.DeviceData
    For i As Integer = 0 To keys.Count - 1
      Dim dd As New SendDataEventArgs.DeviceData("", keys(i), keyTypes(i))
      deviceData(i) = dd
    Next
    Return deviceData
  End Function

#End Region

End Class
