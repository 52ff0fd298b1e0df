Imports Basler.TracerX
Imports Basler.Utilities

Module MainStartup
    Private Const BASEREGISTRYKEY As String = "Software\Basler Electric\IXSATROPlus Loader Tool"

    Private _app As Domain
    Private WithEvents _mainForm As MainForm
    Private ReadOnly log As Logger = Logger.GetLogger("IXSATROPlusLoaderTool.MainStartup")
    Private _handler As New SingleInstanceHandler

    ''' <summary>
    ''' The entry point into the Windows Application.
    ''' </summary>
    ''' 
    ''' <param name="args"> 
    ''' Command line arguments passed into the Windows Application
    ''' </param>
    ''' 
    ''' <remarks>
    ''' When a single instance of the application is detected on Windows Startup, 
    ''' the <see cref="StartUp"/> subroutine is called backed asynchronously.
    ''' </remarks>
    <STAThread()> Public Sub Main(args() As String)
        ' Wraps the arguments read-only and logs any exception that escapes startup instead of
        ' letting it end the process unreported.
        Try
            Main(New ObjectModel.ReadOnlyCollection(Of String)(args))
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Public Sub Main(args As ObjectModel.ReadOnlyCollection(Of String))
        ' The registry key and fixed identifier tell the single-instance handler which earlier
        ' launch counts as this application.
        _handler.RegistryKey = BASEREGISTRYKEY
        _handler.UniqueIdentifier = "15222A46-E668-4576-B089-62E8E469D706"
        AddHandler _handler.StartUpEvent, AddressOf StartUp
        _handler.Run(args)
    End Sub

    ''' <summary>
    ''' Contains the startup code for the Windows Application.
    ''' </summary>
    ''' 
    ''' <param name="sender">
    ''' The single instance handler.
    ''' </param>
    ''' 
    ''' <param name="event_args">
    ''' A <see cref="StartUpEventArgs"/> that contains the event data.
    ''' </param>
    Public Sub StartUp(sender As Object, event_args As StartUpEventArgs)
        Try
            ' This must run before any window is created on the thread, so it comes first.
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException, True)

            If event_args.NewInstance Then
                Application.EnableVisualStyles()
                ' A thread name can be set only once, so this stays inside the first-launch
                ' branch.
                Threading.Thread.CurrentThread.Name = "Main Thread"
                _app = New Domain
                log.Info("=================== start ======================")
                ' The main form is built only after the language dialog closes, so its text is
                ' looked up under the UI culture in effect then.
                Using language_selection As New SelectLanguage(_app)
                    language_selection.LoadSettingsAndShow(False)
                End Using
                log.InfoFormat("Selected UI Culture: {0}", Threading.Thread.CurrentThread.CurrentUICulture.EnglishName)
                _mainForm = New MainForm(_app)
                ' _mainForm is assigned before this, because the later-launch branch calls Invoke
                ' on it.
                _handler.Initialized = True

                Application.Run(_mainForm)
            Else
                ' Invoke runs Activate on the thread that owns the form, not on the thread raising
                ' this event.
                _mainForm.Invoke(New MethodInvoker(AddressOf _mainForm.Activate))
            End If
        Catch ex As Exception
            log.Error(ex)
            CustomMessageBoxController.ShowMessage(
                ex.Message,
                ex.StackTrace,
                String.Format(MLString.ml_string(198, "Application Exception Occurred in {0}"), _app.DisplayName),
                MessageBoxButtons.OK,
                MessageBoxIcon.Error,
                False,
                True)
            If _handler IsNot Nothing Then
                _handler = Nothing
                End
            End If

        Finally
            If _handler IsNot Nothing Then
                _handler = Nothing
            End If
            ' Logged once Application.Run returns, and also after each later-launch activation.
            log.Info("=================== finish ======================")
        End Try
    End Sub

End Module
