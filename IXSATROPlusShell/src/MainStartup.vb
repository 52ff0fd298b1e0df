Imports System.Threading
Imports System.IO
Imports System.Collections.ObjectModel
Imports Basler
Imports Basler.IXSATRO
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.ConfigSettings
Imports Basler.TracerX
Imports Basler.Utilities
Imports System.Globalization
Imports System.Runtime.InteropServices

''' <summary>
''' Contains the program <see cref="Main">Main</see> entry point.
''' </summary>
''' <remarks></remarks>
Module MainStartup
    ''' <summary>
    ''' Logger for this module. InitLogging configures the TracerX output, so entries written before
    ''' StartUp calls it follow the library's default configuration.
    ''' </summary>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("IXSATROMainShell.MainStartup")

    ''' <summary>
    ''' WithEvents lets StartUp receive StartUpEvent through its Handles clause. It is raised both
    ''' for this first copy and for arguments forwarded from later launches.
    ''' </summary>
    Private WithEvents _handler As New SingleInstanceHandler

    Private langSelect As SelectLanguage
    Private splash As SplashScreen
    Private plugins As PluginCollection

    Private _mainForm As MainShell
    Private _ixsatroPlusVersion As String = ""

    ' 
    ' Temporarily disable verbose logging at startup because we don't want to log messages from the
    ' Advanced Configuration screen. 
    ' 
    Private _disableVerboseLogging As Boolean

    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    ''' <param name="args">Arguments passed to the application from the command line.</param>
    ''' <remarks>This method allows only one instance of this app to run at a time.</remarks>
    <STAThread()>
    Public Sub Main(ByVal args As String())
        ' Wraps the runtime array read-only so the same list reaches the handler and, later,
        ' ProcessCommandLine. Launching with no arguments gives an empty collection.
        Main(New ReadOnlyCollection(Of String)(args))
    End Sub

    ''' <summary>
    ''' The main entry point for the application.
    ''' </summary>
    ''' <param name="args">Arguments passed to the application from the command line.</param>
    ''' <remarks>This method allows only one instance of this app to run at a time.</remarks>
    Public Sub Main(ByVal args As ReadOnlyCollection(Of String))
        'Define the registry key
        _handler.RegistryKey = "Software\Basler Electric\IXSATRO Shell"

        'Define the unique identifier
        _handler.UniqueIdentifier = "3A11DF11-F674-480F-B7B6-848F9F4F7905"

        'Run the application
        _handler.Run(args)

    End Sub

    ''' <summary>
    ''' Occurs when the startup is to be run.  Use this sub with the SingleInstanceHandler
    ''' </summary>
    ''' <param name="sender">The object where the event handler is attached.</param>
    ''' <param name="event_args">The event data.</param>
    ''' <remarks>This is the main application startup sub.</remarks>
    Public Sub StartUp(ByVal sender As Object, ByVal event_args As StartUpEventArgs) Handles _handler.StartUpEvent
        Try
            ' True only in the copy that becomes the running instance. False means this call
            ' carries another launch's arguments, which are handed to the existing main window.
            If event_args.NewInstance Then
                'Enable Visual Styles
                Application.EnableVisualStyles()

                'Set the thread name
                Thread.CurrentThread.Name = "Main Thread"

                'Initialize logging
                InitLogging()

                'Program standard data
                ProgramStandardData()

                'Log information
                log.Info("[IXSATROPlus] starting application.")

                'Initialize the language
                langSelect = New SelectLanguage
                ' False shows the dialog only if no saved settings exist or the saved mode asks
                ' for it. This runs before the splash and the main window are built, so both pick
                ' up the chosen UI culture.
                langSelect.LoadSettingsAndShow(False)
                langSelect.Dispose()
                langSelect = Nothing

                ' Circular logging starts only after the language step, so the entries logged up
                ' to here come before it.
                log.BinaryFile.StartCircularLogging()

                'Get the IXSATROPlus version
                _ixsatroPlusVersion = GetShellVersion()

                ' 
                ' Show the splash screen. Use Show/Refresh rather than ShowDialog because we want the splash 
                ' screen to disappear automatically.  Show/Refresh is non-modal, so the code will continue in 
                ' this sub even though the splash screen remains visible. The splash screen will close itself 
                ' at 5 seconds. 
                ' 
                splash = New SplashScreen
                ' Version, company, product and years come from GetSplashScreenInfo, which needs
                ' _ixsatroPlusVersion, so that value is read first.
                splash.Initialize(GetSplashScreenInfo())
                splash.Show()
                ' No message loop runs yet, so Refresh forces the splash to paint now. Without it
                ' the window could stay blank while plugins load.
                splash.Refresh()

                'Get a copy of all the plugins
                plugins = ShellPlugins.FindPlugins(Path.GetDirectoryName(Application.ExecutablePath), 1)

                '
                ' The shell can't do much if no device plugins were found, so explain what happened. 
                ' 
                If plugins.Count = 0 Then
                    ' Startup still continues, and the main window is built with the empty
                    ' collection.
                    MessageBox.Show(ml_string(96, "No device plugins found!"), Application.ProductName,
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    'Get the device status for all plugins
                    plugins.GetDeviceStatus()

                    'List the plugins supported languages in our log
                    plugins.GetSupportedLanguages()
                End If

                'Create a new instance of the main form
                _mainForm = New MainShell(plugins)

                'Process the command line
                _mainForm.ProcessCommandLine(event_args.Args)

                'Set the IXSATROPlus version
                _mainForm.IXSATROPlusVersion = _ixsatroPlusVersion

                'Close the splash screen 
                splash.Close()
                ' The splash must be closed before Application.Run, which blocks until the main
                ' window closes.
                splash.Dispose()
                splash = Nothing

                'Listen to startup messages
                _handler.Initialized = True

                '
                ' Why do we call Application.Run on _mainForm *after* we called _handler.Initialized = True? 
                ' It has to do with startup message processing. When _handler.Initialized = True, the 
                ' SingleInstanceHandler will immediately send startup messages it has cached (if our first 
                ' instance received any startup messages from other threads). Meanwhile, our main thread 
                ' continues on executing in this sub. SingleInstanceHandler will invoke ProcessCommandLine
                ' on the StartupMainForm, but this will throw an exception if the StartupMainForm thread 
                ' hasn’t entered its modal loop yet. So Application.Run ought to come before _handler.Initialized 
                ' = True. But .NET specifies that Application.Run enters a modal loop and does not continue on 
                ' executing this sub until after Application.Exit is called. The first time a second instance sends 
                ' a startup message to SingleInstanceHandler, that component will yearn to do its thing, but it 
                ' can't because our main thread is stuck inside Application.Run. So the second instance can't 
                ' open other windows, and the solution is to simply not call Application.Run until after calling 
                ' _handler.Initialized = True, which allows SingleInstanceHandler to immediately process cached 
                ' startup messages and subsequent startup messages.  
                ' 
                Application.Run(_mainForm)

                ' Application.Run returns after the main window is closed. 

                '
                ' The user may have disabled verbose logging in the Advanced Configuration dialog. A bug 
                ' results in verbose logging being disabled during the next app session regardless of 
                ' whether the user enables it. Therefore, we must restore verbose logging state to whatever 
                ' the user chose in the Advanced Configuration dialog.  Also log information to avoid customer 
                ' confusion when a technical issue has a symptom of logged information missing.
                ' 
                If _disableVerboseLogging = True Then
                    UserSettings.Get.Core.VerboseLoggingEnabled = _mainForm.uiToolsEnableVerboseLogging.Checked
                    log.Info("Verbose logging restored.")
                End If

                'Log information
                log.Info("[IXSATROPlus] exiting application.")

            Else
                'Activate the other instance
                'Log that an instance was found.
                If event_args.Args.Count = 0 Then
                    ' With no arguments the other instance is only activated. ProcessCommandLine
                    ' still receives the empty collection.
                    log.Info("Activating current running instance.  No command line arguments.")
                Else
                    log.Info("Activating current running instance.")

                    log.Info("Command line arguments:")
                    For i As Integer = 0 To event_args.Args.Count - 1
                        ' One line per argument, for example "  0 - first.arg" then "  1 -
                        ' second.arg".
                        log.InfoFormat("  {0} - {1}", i, event_args.Args(i))
                    Next
                    log.Info("End command line arguments")
                End If

                'Pass in the args
                Dim args(0) As Object
                ' Invoke marshals the call onto the main window's UI thread. The one-element
                ' Object array passes the whole collection as ProcessCommandLine's single
                ' parameter.
                args(0) = event_args.Args
                _mainForm.Invoke(New MainShell.ProcessCommandLineDelegate(AddressOf _mainForm.ProcessCommandLine), args)
            End If

        Catch ex As Exception
            ' The log uses the plain product name. The dialog title below uses the localized
            ' format with the ® form.
            log.Error(String.Format("Application Exception Occurred in {0} Shell", "IXSATROPlus"))
            log.Error(ex) 'Log the message
            CustomMessageBoxController.ShowMessage(ex.Message, ex.StackTrace, String.Format(ml_string(97, "Application Exception Occurred in {0} Shell"), "IXSATROPlus®"), MessageBoxButtons.OK, MessageBoxIcon.Error, False, True)
        End Try
    End Sub

#Region "Program Functions"

    ''' <summary>
    ''' Splash data. Only the version varies; the other fields are fixed text.
    ''' </summary>
    Private Function GetSplashScreenInfo() As SplashScreen.SplashScreenInfo
        Dim splash_info As New SplashScreen.SplashScreenInfo()

        ' Shell version, distinct from device plugin version
        splash_info.Version = VersionUtils.FormatVerForBasler(_ixsatroPlusVersion, False)

        splash_info.CompanyName = "Basler Electric"
        splash_info.ProductName = "IXSATROPlus®"
        splash_info.CopyrightYears = "2006-2018"

        Return splash_info
    End Function

    ''' <summary>
    ''' Gets the IXSATROPlus Version.
    ''' </summary>
    ''' <returns>String containing the product version.</returns>
    Private Function GetShellVersion() As String
        ' Returned when the setting is missing or cannot be decrypted. Every exception is
        ' swallowed, so a bad value never stops startup.
        Dim sversion As String = "00.00.00.00"

        Try
            Dim cryptographyUtils As New CryptographyUtils(CryptographyUtils.EncryptionType.Rijndael, "YOUR_ENCRYPTION_KEY", "YOUR_SALT")

            'Decrypt
            Dim encryptedString = System.Configuration.ConfigurationManager.AppSettings("IXSATROPlusVersion")
            sversion = cryptographyUtils.Decrypt(encryptedString)
        Catch ex As Exception
        End Try

        Return sversion
    End Function

    ''' <summary>
    ''' Initialize logging.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitLogging()
        'Open the config file and start logging.
        TracerX.Logger.Xml.Configure("LoggerConfig.xml")
        ' These properties are set before Open at the end of this sub, so they apply to the file
        ' being opened.
        TracerX.Logger.DefaultBinaryFile.Name = "IXSATROPlus_Log" 'Give our log a new name
        TracerX.Logger.DefaultBinaryFile.MaxSizeMb = 10   'The tool has no message on "log roll", so we do not want to roll logs here
        TracerX.Logger.DefaultBinaryFile.CircularStartSizeKb = 2
        TracerX.Logger.DefaultBinaryFile.CircularStartDelaySeconds = 0
        If UserSettings.Get.Core.VerboseLoggingEnabled Then
            TracerX.Logger.Root.BinaryFileTraceLevel = TracerX.TraceLevel.Verbose
            ' Set only when verbose logging is on at startup. After the main window closes,
            ' StartUp then writes back the Tools menu's verbose logging choice.
            _disableVerboseLogging = True
        End If
        TracerX.Logger.DefaultBinaryFile.Open()
    End Sub

    ''' <summary>
    ''' Log the standard data.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProgramStandardData()

        ' Records the startup thread cultures and the decimal separator, the settings that change
        ' how numbers are formatted and parsed.
        With TracerX.Logger.StandardData
            Using log_call = .InfoCall
                .Info("Thread.CurrentThread.CurrentCulture = ", Thread.CurrentThread.CurrentCulture)
                .Info("Thread.CurrentThread.CurrentUICulture = ", Thread.CurrentThread.CurrentUICulture)
                Dim decSep = NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
                ' Period and comma are spelled out by name so they cannot be misread in the log.
                ' Any other separator is logged as is.
                Select Case decSep
                    Case "." : .Info("NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = Period (", decSep, ")")
                    Case "," : .Info("NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = Comma (", decSep, ")")
                    Case Else : .Info("NumberFormatInfo.CurrentInfo.NumberDecimalSeparator = ", decSep)
                End Select

            End Using
        End With
    End Sub

#End Region


End Module
