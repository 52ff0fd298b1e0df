' Get creates the one shared instance: Load reads the file under _lock, or builds the defaults,
' and registers Save for process exit. Callers change the returned object in place, and Save
' writes that same object back, taking the same lock. The nested classes are plain objects.
' DataContractSerializer maps their public properties, and new objects take the defaults from the
' property initializers.
Imports System.IO
Imports System.Runtime.Serialization

Namespace Global.Basler.ConfigSettings

    ''' <summary>
    ''' The user's preferences across the suite (recent-file folders, logging, logic designer and
    ''' real-time monitor options). Get loads them once per process from UserSettings.xml in the
    ''' user's application data folder, and they are written back when the process exits.
    ''' </summary>
    Public Class UserSettings

        ''' <summary>
        ''' Nothing until the first Get, then the same object for the rest of the process.
        ''' </summary>
        Private Shared _current As UserSettings
        ''' <summary>
        ''' Serializes the first load against Save, so an exit-time save cannot run while the
        ''' settings are still being loaded.
        ''' </summary>
        Private Shared ReadOnly _lock As New Object

        Public Property Core As New CoreSettings
        Public Property MRUPaths As New MRUPathSettings
        Public Property LogicLibrary As New LogicLibrarySettings
        ''' <summary>
        ''' DECS150 and DECS250 share one settings shape, and DGC2020HD uses a derived one that adds
        ''' meter options.
        ''' </summary>
        Public Property DECS150 As New DeviceSettings
        Public Property DECS250 As New DeviceSettings
        Public Property DGC2020HD As New DGC2020HDSettings

        Public Shared ReadOnly Property FileName As String
            Get
                ' The folder comes from the running program's company and product names, so
                ' programs with different product names keep separate files.
                Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData),
                                    Application.CompanyName, Application.ProductName, "UserSettings.xml")
            End Get
        End Property

        Public Shared Function [Get]() As UserSettings
            SyncLock _lock
                ' The handler is added inside the null check, so it is registered once only,
                ' however often Get is called.
                If _current Is Nothing Then
                    _current = Load()
                    AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Save()
                End If
                Return _current
            End SyncLock
        End Function

        ''' <summary>
        ''' Defaults when there is no file or it cannot be read.
        ''' </summary>
        Private Shared Function Load() As UserSettings
            Try
                ' Any failure, such as an unreadable file or XML that no longer matches these
                ' classes, is swallowed, and the defaults below are used.
                If File.Exists(FileName) Then
                    Using stream As FileStream = File.OpenRead(FileName)
                        ' Returning inside Using still closes the stream.
                        Return DirectCast(New DataContractSerializer(GetType(UserSettings)).ReadObject(stream), UserSettings)
                    End Using
                End If
            Catch ex As Exception
            End Try
            ' Reached when the file is missing or the read threw.
            Return New UserSettings
        End Function

        Public Shared Sub Save()
            SyncLock _lock
                ' A Save before any Get writes nothing, so a file that was never loaded is not
                ' overwritten with defaults.
                If _current Is Nothing Then Return
                Try
                    ' Needed on first run, when the product folder does not exist yet, and does
                    ' nothing when it does.
                    Directory.CreateDirectory(Path.GetDirectoryName(FileName))
                    ' File.Create replaces the whole earlier file.
                    Using stream As FileStream = File.Create(FileName)
                        ' Writes the shared object, so every change made through the object from
                        ' Get is kept.
                        Call New DataContractSerializer(GetType(UserSettings)).WriteObject(stream, _current)
                    End Using
                Catch ex As Exception
                End Try
            End SyncLock
        End Sub

        Public Class CoreSettings
            ''' <summary>
            ''' Off unless the user turns it on.
            ''' </summary>
            Public Property VerboseLoggingEnabled As Boolean
            ''' <summary>Report export format (a Report.ExportFileTypes number) per view.</summary>
            Public Property DefaultReportExportFormats As New Dictionary(Of String, Integer)
        End Class

        ''' <summary>
        ''' Last folder used per device name, one dictionary per kind of file.
        ''' </summary>
        Public Class MRUPathSettings
            ''' <summary>
            ''' Keyed by device name, and the value is the last folder path.
            ''' </summary>
            Public Property SettingFiles As New Dictionary(Of String, String)
            Public Property LogicLibraryFiles As New Dictionary(Of String, String)
            Public Property OscillographicFiles As New Dictionary(Of String, String)
            Public Property PackageFiles As New Dictionary(Of String, String)
            Public Property WorkspaceFiles As New Dictionary(Of String, String)
            Public Property MiscellaneousFiles As New Dictionary(Of String, String)
        End Class

        Public Class LogicLibrarySettings
            Public Property LogicElements As New LogicElementsSettings
            Public Property LogicGates As New LogicGatesSettings
            Public Property LogicProtection As New LogicProtectionSettings
            Public Property LogicSimulation As New LogicSimulationSettings
            Public Property TestWindows As New TestWindowsSettings
        End Class

        Public Class LogicElementsSettings
            Public Property ShowPalette As Boolean = True
        End Class

        Public Class LogicGatesSettings
            ''' <summary>Index of the gate symbol set (ANSI, IEC).</summary>
            Public Property SymbolType As Integer
        End Class

        Public Class LogicProtectionSettings
            Public Property ShowLockSymbol As Boolean = True
        End Class

        Public Class LogicSimulationSettings
            ''' <summary>Milliseconds between simulation steps.</summary>
            Public Property SimulationDelay As Integer = 500
            ''' <summary>
            ''' 1 leaves the time and count scales as they are.
            ''' </summary>
            Public Property TimeScaleFactor As Integer = 1
            Public Property CountScaleFactor As Integer = 1
            ''' <summary>Colours as ARGB numbers (Color.FromArgb).</summary>
            Public Property Logic0Color As Integer = Color.LightGreen.ToArgb()
            Public Property Logic1Color As Integer = Color.Red.ToArgb()
            Public Property TextColor As Integer = Color.Black.ToArgb()
            Public Property ShowLegend As Boolean = True
            ''' <summary>
            ''' The legend position starts at zero until the user moves it.
            ''' </summary>
            Public Property LegendScreenNumber As Integer
            Public Property LegendPositionX As Integer
            Public Property LegendPositionY As Integer
        End Class

        Public Class TestWindowsSettings
            Public Property BeanCounter As New WindowSettings
            Public Property HardwareOutputs As New WindowSettings
            Public Property LogicConstraints As New WindowSettings
            Public Property MultiPortGates As New WindowSettings
            Public Property OffPageTracker As New WindowSettings
            Public Property PLCCodeDataView As New WindowSettings
            Public Property PLCCodeVerificationView As New WindowSettings
        End Class

        ''' <summary>Where a tool window was last shown and whether it was open.</summary>
        Public Class WindowSettings
            ''' <summary>
            ''' The same fields as the legend position, kept per tool window.
            ''' </summary>
            Public Property ScreenNumber As Integer
            Public Property PositionX As Integer
            Public Property PositionY As Integer
            Public Property ViewOpen As Boolean
        End Class

        Public Class DeviceSettings
            Public Property RealTimeMonitor As New RealTimeMonitorSettings
        End Class

        Public Class DGC2020HDSettings
            Inherits DeviceSettings
            ''' <summary>
            ''' Options of the meter and system status view, which only this device has.
            ''' </summary>
            Public Property MeterSystemSettings As New MeterSystemStatusSettings
        End Class

        Public Class RealTimeMonitorSettings
            Public Property HistoryDuration As Integer = 5
            Public Property PollRate As Integer = 1000
            Public Property GraphHeight As Integer = 200
            Public Property LayoutStyle As Integer
            ''' <summary>
            ''' One graph until the user chooses more.
            ''' </summary>
            Public Property NumGraphsDisplayed As Integer = 1
            Public Property AutoSizeEnabled As Boolean = True
            Public Property CursorsEnabled As Boolean
            Public Property SyncGraphsEnabled As Boolean
        End Class

        Public Class MeterSystemStatusSettings
            ''' <summary>
            ''' Off by default. When on, the view refreshes every RefreshRate seconds, 300 by
            ''' default, which is five minutes.
            ''' </summary>
            Public Property AutoRefreshEnabled As Boolean
            ''' <summary>Seconds.</summary>
            Public Property RefreshRate As Integer = 300
        End Class

    End Class

End Namespace
