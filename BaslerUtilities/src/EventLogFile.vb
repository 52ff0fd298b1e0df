Imports Basler.ConfigSettings

''' <summary>
''' An EventLogFile has a name and path where events will be stored, via serialization.  It's an IEventExecutor.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class EventLogFile
    Implements IEventExecutor

    Enum EventLogFileNameState
        TempFileUsed
        UserFileUsed
    End Enum

    Private _fileNameAndPath As String = String.Empty
    ''' <summary>
    ''' Left out of XML serialization. The state is rebuilt by Restore from whether the saved
    ''' file exists.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Private WithEvents _userConfig As UserConfigurationData(Of EventLogFile)
    <System.Xml.Serialization.XmlIgnore()> _
    Private _eventLogFileNameState As EventLogFileNameState = EventLogFileNameState.TempFileUsed

    ''' <summary>
    ''' Default constructor required for serialization.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Implement the IEventExecutor interface
    ''' </summary>
    ''' <param name="ex"></param>
    ''' <param name="addStackTrace"></param>
    ''' <remarks></remarks>
    Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean) Implements IEventExecutor.AddExceptionToLog
    Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog(ByVal message As String) Implements IEventExecutor.AddEventToLog

    ''' <summary>
    ''' Forwards configuration messages to this object's subscribers. These handlers fire only
    ''' after Initialize assigns _userConfig.
    ''' </summary>
    Private Sub AddEventToEventsList_Handler(ByVal message As String) Handles _userConfig.AddEventToEventsList
        RaiseEvent AddEventToEventsList(message)
    End Sub

    Private Sub AddEventToLog_Handler(ByVal message As String) Handles _userConfig.AddEventToLog
        RaiseEvent AddEventToLog(message)
    End Sub

    Private Sub AddExceptionToLog_Handler(ex As Exception, ByVal addStackTrace As Boolean) Handles _userConfig.AddExceptionToLog
        RaiseEvent AddExceptionToLog(ex, addStackTrace)
    End Sub

    ''' <summary>
    ''' Indicates whether the _fileNameAndPath is a real user-specified name or just hte default temp file name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property FileNameState() As EventLogFileNameState
        Get
            Return _eventLogFileNameState
        End Get
    End Property

    ''' <summary>
    ''' Gets and sets the value of _fileNameAndPath
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property FileNameAndPath() As String
        Get
            Return _fileNameAndPath
        End Get
        Set(ByVal value As String)
            _fileNameAndPath = value
        End Set
    End Property

    ''' <summary>
    ''' Sets up the userConfig object and Restores the event log file information
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()
        ' Must run before Restore, Save or Destroy, which all use _userConfig.
        _userConfig = New UserConfigurationData(Of EventLogFile)(Me, Application.ProductName, Application.CompanyName, UserConfigurationData(Of EventLogFile).UserStorageOption.XmlFile, False)
        Restore()
    End Sub

    ''' <summary>
    ''' Cleans up the _userConfig.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Destroy()
        ' Only a temp file is deleted. A user-chosen file stays on disk.
        DeleteTempFile()
        _userConfig.Destroy()
        _userConfig = Nothing
    End Sub

    ''' <summary>
    ''' Restores the EventLogFile from its user-specific config file.  If successful, it returns True.  _eventLogFileNameState will indicate whether the 
    '''  user's event log file exists.  If yes, then that file will be used.  If no, then a temp file will be used instead.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Restore() As Boolean
        Dim successful As Boolean = False
        Dim elf As EventLogFile = Nothing
        ' Restore fills elf. Only a saved path whose file still exists counts as success;
        ' every other outcome switches to a new temp file and returns False.
        If _userConfig.Restore(elf) Then
            If IO.File.Exists(elf.FileNameAndPath) Then
                successful = True
                _eventLogFileNameState = EventLogFileNameState.UserFileUsed
                _fileNameAndPath = elf.FileNameAndPath
            Else
                RaiseEvent AddEventToLog(String.Format("EventLog File '{0}' does not exist. Temp file will be used.", elf.FileNameAndPath))
                _eventLogFileNameState = EventLogFileNameState.TempFileUsed
                ' GetTempFileName creates an empty file on disk, so the temp path exists at
                ' once. Destroy deletes it later.
                _fileNameAndPath = IO.Path.GetTempFileName()
            End If
        Else
            RaiseEvent AddEventToLog("Failed to restore EventLog object. Temp file will be used.")
            _eventLogFileNameState = EventLogFileNameState.TempFileUsed
            _fileNameAndPath = IO.Path.GetTempFileName()
        End If
        Return successful
    End Function

    ''' <summary>
    ''' Saves the EventLogFile to a config file
    ''' </summary>
    ''' <param name="newFileName">The FileName of the user-selected event log file.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Save(ByVal newFileName As String) As Boolean
        Dim successful As Boolean = False
        ' Path and state are set before saving so the saved copy holds the new name. If the
        ' save fails, both are replaced by a temp file and the chosen name is dropped.
        If newFileName <> _fileNameAndPath Then DeleteTempFile()
        _fileNameAndPath = newFileName
        _eventLogFileNameState = EventLogFileNameState.UserFileUsed
        If _userConfig.Save(Me) Then
            If Not IO.File.Exists(_fileNameAndPath) Then
                ' create a place holder file
                FileUtils.CreateTextFile("", _fileNameAndPath, "*EMPTY*", 1, "*EMPTY*", "", False)
            End If
            successful = True
        Else
            RaiseEvent AddEventToLog("Failed to save EventLog object. Temp file will be used.")
            _eventLogFileNameState = EventLogFileNameState.TempFileUsed
            _fileNameAndPath = IO.Path.GetTempFileName()
        End If
        Return successful
    End Function

    ''' <summary>
    ''' Adds a log entry to the file located at _fileNameAndPath
    ''' </summary>
    ''' <param name="entry"></param>
    ''' <remarks></remarks>
    Public Sub WriteLogEntryToLogFile(ByVal entry As String)
        Try
            FileUtils.AppendLineToFile(entry, _fileNameAndPath)
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            ' Because the EventLogFile might log extraneous info into the EventLog, you must throw away the exception here.
        End Try
    End Sub


    ''' <summary>
    ''' Opens the EventLog file in a new view, regardless of whether it's a temp file or a user-specified file.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OpenEventLogInNewView()
        If IO.File.Exists(_fileNameAndPath) Then
            FileUtils.OpenTextFileAndDisplay(_fileNameAndPath, False, Nothing, False, "")
        End If
    End Sub

    ''' <summary>
    ''' Shows the EventLogFileView, which allows the user to select their own event log file.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetUserEventLogFileName()
        Dim view As New UserEventLogFileNameView()
        view.Initialize(Me)
        ' Modal. A form shown with ShowDialog is not disposed when it closes, hence the
        ' explicit Dispose.
        view.ShowDialog()
        view.Dispose()
        view = Nothing
    End Sub

    ''' <summary>
    ''' The user wants to delete all the events in the log view.  This only works with event log files that are *NOT* temp files.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ClearEventLogCommand()
        Dim fn As String = _fileNameAndPath
        ' Only existence is checked, so a temp log file is cleared the same way.
        If IO.File.Exists(fn) Then
            Dim msg As String = MLString.ml_string(83, "Are you sure you want to clear all the records in the event log?")
            Dim caption As String = MLString.ml_string(84, "Clear All Events in Event Log?")
            Dim result = MessageBox.Show(msg, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = System.Windows.Forms.DialogResult.Yes Then
                Dim timeStamp As String = EventQueue.GetTimeStampNow()
                Dim appInfo As String = String.Empty
                Dim eventMessage As String = "====================== Cleared Event Log ======================"
                ' Turn the EventLog into a place holder file
                FileUtils.CreateTextFile("", fn, "*EMPTY*", 1, "*EMPTY*", "", False)
                FileUtils.AppendLineToFile(EventQueue.GetQueueItemString(timeStamp, appInfo, eventMessage), fn)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called by the Destroy() sub and by Save() before the path is replaced
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeleteTempFile()
        If _eventLogFileNameState = EventLogFileNameState.TempFileUsed Then
            Try
                ' Delete failures are ignored so that Destroy still releases the
                ' configuration.
                IO.File.Delete(_fileNameAndPath)
            Catch ex As Exception

            End Try
        End If
    End Sub
End Class
