Imports System.Data.SqlServerCe
Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' The device plug-ins found by ShellPlugins.FindPlugins, keyed by device name, with their activation
''' state. A plug-in is active only when the activation store holds this machine's mark for it
''' (GetDeviceStatus); the store is written by SetDeviceStatus after a valid key or a connection to a
''' device of that model.
''' </summary>
Public Class PluginCollection

    Private Shared ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("MainShellLibrary.PluginCollection")

    Private Const KEY_SECRET As String = "IXSATROPlus.DevicePluginActivation.v1"
    Private Const STATUS_SECRET As String = "IXSATROPlus.DevicePluginStatus.v1"
    Private Const CREATE_TABLE As String = "CREATE TABLE [DeviceData] ([Device] nvarchar(20) NOT NULL, [Data] nvarchar(50) NULL)"

    Public Enum ShellVersionCheckType
        None
        Newer
        Older
    End Enum

    Private ReadOnly _items As New List(Of PluginItem)

    ''' <summary>
    ''' The activation store: a database file with the table DeviceData(Device, Data). By default
    ''' Activation.dat under the user's application data folder.
    ''' </summary>
    Public Shared Property ActivationStoreFile As String = Path.Combine(
        Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Basler Electric", "IXSATROPlus", "Activation.dat")

    Public ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    Public ReadOnly Property PluginItems As List(Of PluginItem)
        Get
            Return _items
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal deviceName As String) As PluginItem
        Get
            Return _items.FirstOrDefault(Function(p) p.DeviceName = deviceName)
        End Get
    End Property

    Public Function Contains(ByVal deviceName As String) As Boolean
        Return Item(deviceName) IsNot Nothing
    End Function

    Friend Sub Add(ByVal plugin As PluginItem)
        _items.Add(plugin)
    End Sub

    ''' <summary>Sets each plug-in's PluginActive from the activation store.</summary>
    Public Sub GetDeviceStatus()
        Dim stored As New Dictionary(Of String, String)
        Try
            If File.Exists(ActivationStoreFile) Then
                Using cn As New SqlCeConnection(ConnectionString())
                    cn.Open()
                    Using cmd As New SqlCeCommand("SELECT Device, Data FROM DeviceData", cn)
                        Using reader As SqlCeDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                stored(reader("Device").ToString()) = reader("Data").ToString()
                            End While
                        End Using
                    End Using
                End Using
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try

        For Each plugin As PluginItem In _items
            Dim data As String = Nothing
            plugin.PluginActive = stored.TryGetValue(plugin.DeviceName, data) AndAlso data = StatusMark(plugin.DeviceName)
        Next
    End Sub

    ''' <summary>Writes the supported languages of every plug-in to the log.</summary>
    Public Sub GetSupportedLanguages()
        For Each plugin As PluginItem In _items
            Dim names As String = String.Join(", ", plugin.SupportedLangauges.Select(
                Function(l) l.Culture.Name & If(l.IsInstalled, "", " (not installed)")))
            log.Info(String.Format("{0} supported languages: {1}", plugin.DeviceName, names))
        Next
    End Sub

    ''' <summary>
    ''' Records the device as activated on this machine. Returns False when the store cannot be
    ''' written. The caller sets PluginActive on success.
    ''' </summary>
    Public Function SetDeviceStatus(ByVal deviceName As String) As Boolean
        If Not Contains(deviceName) Then Return False
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(ActivationStoreFile))
            If Not File.Exists(ActivationStoreFile) Then
                Using engine As New SqlCeEngine(ConnectionString())
                    engine.CreateDatabase()
                End Using
                Using cn As New SqlCeConnection(ConnectionString())
                    cn.Open()
                    Using cmd As New SqlCeCommand(CREATE_TABLE, cn)
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            End If
            Using cn As New SqlCeConnection(ConnectionString())
                cn.Open()
                Using cmd As New SqlCeCommand("DELETE FROM DeviceData WHERE Device = @device", cn)
                    cmd.Parameters.AddWithValue("@device", deviceName)
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New SqlCeCommand("INSERT INTO DeviceData (Device, Data) VALUES (@device, @data)", cn)
                    cmd.Parameters.AddWithValue("@device", deviceName)
                    cmd.Parameters.AddWithValue("@data", StatusMark(deviceName))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            log.Error(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The activation key for an e-mail address and device name, as typed: 20 upper-case hex
    ''' characters of a keyed hash of both.
    ''' </summary>
    Public Shared Function GenerateBaslerKey(ByVal emailAddress As String, ByVal deviceName As String) As String
        Return KeyedHash(KEY_SECRET, String.Concat(emailAddress, "|", deviceName), 10)
    End Function

    Private Shared Function StatusMark(ByVal deviceName As String) As String
        Return KeyedHash(STATUS_SECRET, String.Concat(deviceName, "|", Environment.MachineName), 16)
    End Function

    Private Shared Function KeyedHash(ByVal secret As String, ByVal text As String, ByVal length As Integer) As String
        Using hmac As New HMACSHA256(Encoding.UTF8.GetBytes(secret))
            Dim hash As Byte() = hmac.ComputeHash(Encoding.UTF8.GetBytes(If(text, String.Empty)))
            Return String.Concat(hash.Take(length).Select(Function(b) b.ToString("X2", CultureInfo.InvariantCulture)))
        End Using
    End Function

    Private Shared Function ConnectionString() As String
        Return String.Format("Data Source={0}; Persist Security Info=False", ActivationStoreFile)
    End Function

#Region " Nested types "

    ''' <summary>Whether a plug-in supports a UI culture and has its translation installed.</summary>
    Public Class LanguageDetails
        Public Property IsSupported As Boolean
        Public Property IsInstalled As Boolean
    End Class

    Public Class SupportedLanguageItem
        Public Property Culture As CultureInfo
        Public Property IsInstalled As Boolean
    End Class

    ''' <summary>One device plug-in found in the plug-in folder.</summary>
    Public Class PluginItem
        Private ReadOnly _deviceName As String
        Private ReadOnly _assemblyPath As String
        Private ReadOnly _connIPPort As String
        Private ReadOnly _languages As New List(Of SupportedLanguageItem)

        Public Sub New(ByVal deviceName As String, ByVal assemblyPath As String, ByVal connIPPort As String)
            _deviceName = deviceName
            _assemblyPath = assemblyPath
            _connIPPort = connIPPort
        End Sub

        Public ReadOnly Property DeviceName As String
            Get
                Return _deviceName
            End Get
        End Property

        Public ReadOnly Property AssemblyPath As String
            Get
                Return _assemblyPath
            End Get
        End Property

        Public ReadOnly Property Conn_IPPort As String
            Get
                Return _connIPPort
            End Get
        End Property

        ''' <summary>False until GetDeviceStatus finds the plug-in in the activation store.</summary>
        Public Property PluginActive As Boolean

        Public Property ShellVersionCheck As ShellVersionCheckType = ShellVersionCheckType.None

        ''' <summary>The languages besides English the plug-in is translated into.</summary>
        Public ReadOnly Property SupportedLangauges As List(Of SupportedLanguageItem)
            Get
                Return _languages
            End Get
        End Property

        ''' <summary>
        ''' A translation counts as installed when the satellite assembly
        ''' &lt;plug-in folder&gt;\&lt;culture&gt;\&lt;assembly&gt;.resources.dll exists.
        ''' </summary>
        Friend Sub SetSupportedLanguages(ByVal cultures As List(Of String))
            _languages.Clear()
            If cultures Is Nothing Then Return
            Dim folder As String = Path.GetDirectoryName(_assemblyPath)
            Dim satellite As String = Path.GetFileNameWithoutExtension(_assemblyPath) & ".resources.dll"
            For Each name As String In cultures
                Try
                    Dim culture As CultureInfo = CultureInfo.GetCultureInfo(name)
                    _languages.Add(New SupportedLanguageItem With {
                        .Culture = culture,
                        .IsInstalled = File.Exists(Path.Combine(folder, name, satellite))})
                Catch ex As CultureNotFoundException
                    log.Warn(String.Format("{0}: unknown culture {1}", _deviceName, name))
                End Try
            Next
        End Sub

        ''' <summary>
        ''' English (and the invariant culture) is always supported and installed. Another culture
        ''' is matched by its name or by its parent's (de-DE matches de).
        ''' </summary>
        Public Function GetLanguageDetails(ByVal cultureName As String) As LanguageDetails
            Dim details As New LanguageDetails
            Dim culture As CultureInfo = CultureInfo.InvariantCulture
            Try
                culture = CultureInfo.GetCultureInfo(If(cultureName, String.Empty))
            Catch ex As CultureNotFoundException
            End Try

            If culture.Name = String.Empty OrElse culture.TwoLetterISOLanguageName = "en" Then
                details.IsSupported = True
                details.IsInstalled = True
                Return details
            End If

            Dim match As SupportedLanguageItem = _languages.FirstOrDefault(
                Function(l) String.Equals(l.Culture.Name, culture.Name, StringComparison.OrdinalIgnoreCase) OrElse
                            String.Equals(l.Culture.Name, culture.Parent.Name, StringComparison.OrdinalIgnoreCase))
            If match IsNot Nothing Then
                details.IsSupported = True
                details.IsInstalled = match.IsInstalled
            End If
            Return details
        End Function
    End Class

#End Region

End Class
