' Keeps one DeviceSettings entry per device type in a dictionary keyed by device name, and moves
' those entries to and from an XmlDocument. Initialize seeds a default entry for each available
' plugin. DeSerialize then replaces or adds entries from the first AppOptions element it finds,
' and Serialize writes every entry back under the document's root element. CheckVersionStatus lets
' a caller test a document's version before reading it. Alongside the device entries, the
' last-used UI values are stored in a UserSettings element.
Option Explicit On

Imports System.Net
Imports System.Reflection
Imports System.Xml
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainShellLibrary
Imports IXSATROPlusLoaderTool.Domain
Imports Basler.TracerX

Friend Class AppOptions
#Region " Constants "

    ''' <summary>Current version number.</summary>
    Private Const CURRENT_VERSION As Integer = 1

    ''' <summary>Xml Root Node.</summary>
    Private Const ROOT_NODE As String = "AppOptions"

    ''' <summary>Version attribute.</summary>
    Private Const VERSION_ATTR As String = "version"

    ''' <summary>Device node.</summary>
    Private Const DEVICE_NODE As String = "Device"

    ''' <summary>Upload settings sub node.</summary>
    Private Const UPLOAD_SETTINGS_NODE As String = "UploadSettings"

    ''' <summary>Save settings sub node.</summary>
    Private Const SAVE_SETTINGS_NODE As String = "SaveSettings"

    ''' <summary>Save security sub node.</summary>
    Private Const SAVE_SECURITY_NODE As String = "SaveSecurity"

    ''' <summary>Connection settings sub node.</summary>
    Private Const CONNECTION_NODE As String = "ConnectionSettings"

    ''' <summary>Ethernet settings sub node.</summary>
    Private Const ETHERNET_NODE As String = "EthernetSettings"

    ''' <summary>Serial Port settings sub node.</summary>
    Private Const SERIALPORT_NODE As String = "SerialPortSettings"

    ''' <summary>
    ''' Element holding LastDeviceConfiguredTypeIndex and LastFileAddedType as attributes; it is
    ''' written before the Device elements.
    ''' </summary>
    Private Const USER_SETTINGS_NODE As String = "UserSettings"

    ''' <summary>User name attribute.</summary>
    Private Const USER_NAME_NODE As String = "UserName"

    ''' <summary>Password attribute.</summary>
    Private Const PASSWORD_NODE As String = "Password"

#End Region

    ''' <summary>
    ''' Keys are device names exactly as given by plugins or by the DeviceType attribute, so lookups
    ''' are case-sensitive.
    ''' </summary>
    Private ReadOnly _options As Dictionary(Of String, DeviceSettings) = New Dictionary(Of String, DeviceSettings)
    Private ReadOnly log As Logger = Logger.GetLogger("IXSATROPlusLoaderTool.AppOptions")
    Private _LastFileAddedType As String
    Private _LastDeviceConfiguredTypeIndex As Integer

    Friend Property LastFileAddedType() As String
        Get
            Return _LastFileAddedType
        End Get
        Set

            _LastFileAddedType = Value
        End Set
    End Property

    Friend Property LastDeviceConfiguredTypeIndex() As Integer
        Get
            Return _LastDeviceConfiguredTypeIndex
        End Get
        Set

            _LastDeviceConfiguredTypeIndex = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns Nothing for a device type with no entry instead of throwing, so callers must check
    ''' the result; the setter adds a new key or replaces the existing entry.
    ''' </summary>
    Default Friend Property Item(ByVal deviceType As String) As DeviceSettings
        Get
            Dim deviceSetting As DeviceSettings = Nothing

            _options.TryGetValue(deviceType, deviceSetting)
            Return deviceSetting
        End Get
        Set(ByVal value As DeviceSettings)

            _options(deviceType) = value
        End Set
    End Property


    ''' <summary>
    ''' Initialize the app options from the list of available plugins.
    ''' </summary>
    ''' <param name="availablePlugins">Plugins used to initialize app options.</param>
    Public Sub Initialize(ByVal availablePlugins As PluginCollection)

        ' For each available plugin, create a DeviceSettings object.
        For Each availablePlugin As PluginCollection.PluginItem In availablePlugins.PluginItems
            ' Assigning by key replaces any entry already present for the same device name, so
            ' calling Initialize again resets those devices to defaults.
            _options(availablePlugin.DeviceName) = New DeviceSettings()

            ' Exact string match; these two device types get port 2103 instead of the
            ' DeviceSettings default of 2102.
            If availablePlugin.DeviceName = "Load Share Module" OrElse availablePlugin.DeviceName = "RTD Module" Then
                _options(availablePlugin.DeviceName).IPPort = CInt("2103")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the version of the data document to see if it can be read or not.
    ''' </summary>
    ''' <param name="doc">The Xml document to check the version of.</param>
    ''' <returns>DataFileStatus flags</returns>
    Friend Overloads Function CheckVersionStatus(ByVal doc As XmlDocument) As DataFileStatus
        ' Stays Unknown for a Nothing document, a missing root node, a version above
        ' CURRENT_VERSION, or any parse failure.
        Dim status As DataFileStatus = DataFileStatus.Unknown

        If doc IsNot Nothing Then
            Try
                ' The XPath "//AppOptions" matches at any depth, and SelectSingleNode takes the
                ' first match in document order.
                Dim mainNode As XmlElement = TryCast(doc.SelectSingleNode(String.Format("//{0}", ROOT_NODE)), XmlElement)

                ' A missing version attribute yields an empty string, which Convert.ToInt32
                ' rejects with an exception; the Catch then logs it and the status stays Unknown.
                If mainNode IsNot Nothing AndAlso Convert.ToInt32(mainNode.GetAttribute(VERSION_ATTR)) <= CURRENT_VERSION Then
                    status = DataFileStatus.OK
                End If
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

        Return status
    End Function

    ''' <summary>
    ''' Read entire document and set options accordingly.
    ''' </summary>
    ''' <param name="doc">XmlDocument</param>
    Friend Overloads Sub DeSerialize(ByVal doc As XmlDocument)
        If doc IsNot Nothing Then
            Try
                Dim mainNode As XmlElement = TryCast(doc.SelectSingleNode(String.Format("//{0}", ROOT_NODE)), XmlElement)

                ' Same version test as CheckVersionStatus, plus a requirement that the root has
                ' children; an empty AppOptions element leaves all current entries untouched.
                If mainNode IsNot Nothing AndAlso mainNode.HasChildNodes AndAlso Convert.ToInt32(mainNode.GetAttribute(VERSION_ATTR)) <= CURRENT_VERSION Then
                    Dim userSettingsNode As XmlElement = mainNode(USER_SETTINGS_NODE)
                    If userSettingsNode IsNot Nothing Then
                        ' An empty or non-numeric attribute makes CInt throw, which skips every
                        ' device element that follows, because the single Try wraps the whole
                        ' read.
                        LastDeviceConfiguredTypeIndex = CInt(userSettingsNode.GetAttribute("LastDeviceConfiguredTypeIndex"))
                        LastFileAddedType = userSettingsNode.GetAttribute("LastFileAddedType")
                    End If
                    ' GetElementsByTagName finds Device elements at any depth below the root, in
                    ' document order; a later element with the same DeviceType overwrites an
                    ' earlier one.
                    For Each deviceNode As XmlElement In mainNode.GetElementsByTagName(DEVICE_NODE)
                        If deviceNode.HasAttributes Then
                            ' Each device starts from the class defaults, so a missing sub-node
                            ' keeps those defaults. This includes port 2102, which replaces any
                            ' 2103 that Initialize set.
                            Dim deviceOptions As New DeviceSettings
                            ' A missing attribute gives an empty string, which then becomes a
                            ' dictionary key like any other.
                            Dim deviceType As String = deviceNode.GetAttribute("DeviceType")

                            ' [UPLOAD SETTINGS]
                            Dim applySettingsNode As XmlElement = deviceNode(UPLOAD_SETTINGS_NODE)

                            If applySettingsNode IsNot Nothing Then
                                ' The stored integer is cast to the enum without a range check, so
                                ' an out-of-range number is kept as an undefined enum value.
                                deviceOptions.SettingsFileFolderOption = CType(CInt(applySettingsNode.GetAttribute("SettingsFileFolderOption")), SettingsFileFolderOptions)
                                deviceOptions.DefaultSettingsFilePath = applySettingsNode.GetAttribute("DefaultSettingsFilePath")
                                deviceOptions.UploadCredentials = New Credentials() With {
                                        .UserName = applySettingsNode.GetAttribute(USER_NAME_NODE),
                                        .Password = applySettingsNode.GetAttribute(PASSWORD_NODE)
                                    }
                                deviceOptions.ShowWarnings = CBool(applySettingsNode.GetAttribute("ShowWarnings"))
                            End If

                            'Save settings
                            applySettingsNode = deviceNode(SAVE_SETTINGS_NODE)
                            If (applySettingsNode IsNot Nothing) Then

                                deviceOptions.SaveAfterUploadEnabled = CBool(applySettingsNode.GetAttribute("SaveAfterUploadEnabled"))
                                deviceOptions.SaveSettingsFileFolderOption = CType(CInt(applySettingsNode.GetAttribute("SaveSettingsFileFolderOption")), SettingsFileFolderOptions)
                                deviceOptions.DefaultSettingsFileSavePath = applySettingsNode.GetAttribute("DefaultSettingsFileSavePath")

                            End If

                            'Save Security
                            applySettingsNode = deviceNode(SAVE_SECURITY_NODE)
                            If (applySettingsNode IsNot Nothing) Then

                                deviceOptions.UploadSecurityEnabled = CBool(applySettingsNode.GetAttribute("UploadSecurityEnabled"))
                                deviceOptions.SecurityCredentials = New Credentials() With {
                                        .UserName = applySettingsNode.GetAttribute(USER_NAME_NODE),
                                        .Password = applySettingsNode.GetAttribute(PASSWORD_NODE)
                                    }

                            End If

                            applySettingsNode = deviceNode(CONNECTION_NODE)

                            If applySettingsNode IsNot Nothing Then
                                deviceOptions.DefaultConnectionMethod = CType(CInt(applySettingsNode.GetAttribute("DefaultConnectionMethod")), ConnectionMethod)
                            End If

                            applySettingsNode = deviceNode(ETHERNET_NODE)
                            If applySettingsNode IsNot Nothing Then
                                ' IPAddress.Parse throws on an empty or malformed address, which
                                ' aborts the rest of the read through the outer Catch.
                                deviceOptions.IPAddress = IPAddress.Parse(applySettingsNode.GetAttribute("IPAddress"))
                                deviceOptions.IPPort = CInt(applySettingsNode.GetAttribute("IPPort"))
                            End If

                            applySettingsNode = deviceNode(SERIALPORT_NODE)
                            If applySettingsNode IsNot Nothing Then
                                deviceOptions.ComPort = applySettingsNode.GetAttribute("ComPort")
                                deviceOptions.PhoneNumber = applySettingsNode.GetAttribute("PhoneNumber")
                                deviceOptions.BaudRate = CType(CInt(applySettingsNode.GetAttribute("BaudRate")), SerialPortSettings.BaudRates)
                                deviceOptions.DataBits = CType(CInt(applySettingsNode.GetAttribute("DataBits")), SerialPortSettings.DataBitSettings)
                                deviceOptions.Parity = CType(CInt(applySettingsNode.GetAttribute("Parity")), System.IO.Ports.Parity)
                                deviceOptions.StopBits = CType(CInt(applySettingsNode.GetAttribute("StopBits")), System.IO.Ports.StopBits)
                                deviceOptions.FlowControlEnabled = CBool(applySettingsNode.GetAttribute("FlowControlEnabled"))
                            End If

                            ' Stored as a clone, so entries already added by earlier devices keep
                            ' their own Credentials and IPAddress objects. Devices not listed by
                            ' any plugin are still added.
                            _options(deviceType) = deviceOptions.Clone()
                        End If
                    Next
                End If
            Catch ex As Exception
                ' Errors are logged and swallowed, so entries read before the failure stay in the
                ' dictionary and the caller is not told.
                log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Save all options to the xml document.
    ''' </summary>
    ''' <param name="doc">XmlDocument</param>
    Friend Overloads Sub Serialize(ByVal doc As XmlDocument)
        If doc IsNot Nothing Then
            ' Nothing is written unless the document already has a root element; a blank
            ' XmlDocument is silently left unchanged.
            If doc.DocumentElement IsNot Nothing Then
                Dim mainNode As XmlElement = doc.CreateElement(ROOT_NODE)

                mainNode.SetAttribute(VERSION_ATTR, CURRENT_VERSION)
                ' A new AppOptions element is appended each time, without removing an existing
                ' one. After two calls, DeSerialize reads only the first element because it uses
                ' SelectSingleNode.
                doc.DocumentElement.AppendChild(mainNode)

                Dim userSettingsNode As XmlElement = doc.CreateElement(USER_SETTINGS_NODE)
                ' With Option Strict off, the integer and Boolean values passed to SetAttribute
                ' are converted to strings such as "3" or "True", which CInt and CBool parse back
                ' on reading.
                userSettingsNode.SetAttribute("LastDeviceConfiguredTypeIndex", LastDeviceConfiguredTypeIndex)
                userSettingsNode.SetAttribute("LastFileAddedType", LastFileAddedType)
                mainNode.AppendChild(userSettingsNode)

                ' Dictionary iteration order decides the order of Device elements; every entry is
                ' written, including those seeded by Initialize.
                For Each nextOption As KeyValuePair(Of String, DeviceSettings) In _options
                    Dim deviceNode As XmlElement = doc.CreateElement(DEVICE_NODE)

                    deviceNode.SetAttribute("DeviceType", nextOption.Key)
                    mainNode.AppendChild(deviceNode)

                    ' [UPLOAD SETTINGS]
                    Dim uploadSettingsNode As XmlElement = doc.CreateElement(UPLOAD_SETTINGS_NODE)
                    uploadSettingsNode.SetAttribute("SettingsFileFolderOption", CInt(nextOption.Value.SettingsFileFolderOption))
                    uploadSettingsNode.SetAttribute("DefaultSettingsFilePath", nextOption.Value.DefaultSettingsFilePath)
                    ' Each entry's UploadCredentials, SecurityCredentials and IPAddress must not
                    ' be Nothing here, because their members are read without a check.
                    uploadSettingsNode.SetAttribute(USER_NAME_NODE, nextOption.Value.UploadCredentials.UserName)
                    uploadSettingsNode.SetAttribute(PASSWORD_NODE, nextOption.Value.UploadCredentials.Password)
                    uploadSettingsNode.SetAttribute("ShowWarnings", nextOption.Value.ShowWarnings)
                    deviceNode.AppendChild(uploadSettingsNode)

                    ' [SAVE SETTINGS]
                    uploadSettingsNode = doc.CreateElement(SAVE_SETTINGS_NODE)
                    uploadSettingsNode.SetAttribute("SaveAfterUploadEnabled", nextOption.Value.SaveAfterUploadEnabled)
                    uploadSettingsNode.SetAttribute("SaveSettingsFileFolderOption", CInt(nextOption.Value.SaveSettingsFileFolderOption))
                    uploadSettingsNode.SetAttribute("DefaultSettingsFileSavePath", nextOption.Value.DefaultSettingsFileSavePath)
                    deviceNode.AppendChild(uploadSettingsNode)

                    ' [SAVE SECURITY]
                    uploadSettingsNode = doc.CreateElement(SAVE_SECURITY_NODE)
                    uploadSettingsNode.SetAttribute("UploadSecurityEnabled", nextOption.Value.UploadSecurityEnabled)
                    uploadSettingsNode.SetAttribute(USER_NAME_NODE, nextOption.Value.SecurityCredentials.UserName)
                    uploadSettingsNode.SetAttribute(PASSWORD_NODE, nextOption.Value.SecurityCredentials.Password)
                    deviceNode.AppendChild(uploadSettingsNode)
                    ' [CONNECTION SETTINGS]
                    Dim connectionSettingsNode As XmlElement = doc.CreateElement(CONNECTION_NODE)
                    connectionSettingsNode.SetAttribute("DefaultConnectionMethod", CInt(nextOption.Value.DefaultConnectionMethod))
                    deviceNode.AppendChild(connectionSettingsNode)

                    Dim ethernetSettingsNode As XmlElement = doc.CreateElement(ETHERNET_NODE)
                    ethernetSettingsNode.SetAttribute("IPAddress", nextOption.Value.IPAddress.ToString())
                    ethernetSettingsNode.SetAttribute("IPPort", nextOption.Value.IPPort)
                    deviceNode.AppendChild(ethernetSettingsNode)

                    ' [SERIAL PORT SETTINGS]
                    Dim serialPortSettingsNode As XmlElement = doc.CreateElement(SERIALPORT_NODE)
                    serialPortSettingsNode.SetAttribute("ComPort", nextOption.Value.ComPort)
                    serialPortSettingsNode.SetAttribute("PhoneNumber", nextOption.Value.PhoneNumber)
                    serialPortSettingsNode.SetAttribute("BaudRate", CInt(nextOption.Value.BaudRate))
                    serialPortSettingsNode.SetAttribute("DataBits", CInt(nextOption.Value.DataBits))
                    serialPortSettingsNode.SetAttribute("Parity", CInt(nextOption.Value.Parity))
                    serialPortSettingsNode.SetAttribute("StopBits", CInt(nextOption.Value.StopBits))
                    serialPortSettingsNode.SetAttribute("FlowControlEnabled", nextOption.Value.FlowControlEnabled)

                    deviceNode.AppendChild(serialPortSettingsNode)
                Next
            End If
        End If
    End Sub

    Public Overloads Function UpdateSettingsFile(ByVal doc As XmlDocument) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Represents the settings that are common to a device type.
    ''' </summary>
    <Serializable>
    Class DeviceSettings

        ''' <summary>
        ''' These defaults are what a device gets when Initialize creates it or when a sub-node is
        ''' absent from the file.
        ''' </summary>
        Public Property SettingsFileFolderOption As SettingsFileFolderOptions = SettingsFileFolderOptions.UseSavedFolder
        Public Property DefaultSettingsFilePath As String
        ''' <summary>
        ''' Credentials start as empty strings rather than Nothing, so Serialize can always read
        ''' UserName and Password.
        ''' </summary>
        Public Property UploadCredentials As New Credentials() With {.Password = String.Empty, .UserName = String.Empty}
        Public Property ShowWarnings As Boolean = True

        Public Property SaveAfterUploadEnabled As Boolean = False
        Public Property SaveSettingsFileFolderOption As SettingsFileFolderOptions = SettingsFileFolderOptions.UseSavedFolder
        Public Property DefaultSettingsFileSavePath As String

        Public Property UploadSecurityEnabled As Boolean = False
        Public Property SecurityCredentials As New Credentials() With {.Password = String.Empty, .UserName = String.Empty}


        ''' <summary>
        ''' DefaultConnectionMethod, IPAddress and IPPort are public fields, not properties, so
        ''' MemberwiseClone copies them directly.
        ''' </summary>
        Public DefaultConnectionMethod As ConnectionMethod = ConnectionMethod.AlwaysPrompt
        Public IPAddress As IPAddress = New IPAddress(0)
        Public IPPort As Integer = 2102

        Public Property ComPort As String
        Public Property PhoneNumber As String
        ''' <summary>
        ''' The enum values match the numbers themselves: 9600 baud and 8 data bits, which are also
        ''' the numbers written to the file.
        ''' </summary>
        Public Property BaudRate As SerialPortSettings.BaudRates = CType(9600, SerialPortSettings.BaudRates)
        Public Property DataBits As SerialPortSettings.DataBitSettings = CType(8, SerialPortSettings.DataBitSettings)
        Public Property Parity As System.IO.Ports.Parity = System.IO.Ports.Parity.None
        Public Property StopBits As System.IO.Ports.StopBits = System.IO.Ports.StopBits.One
        Public Property FlowControlEnabled As Boolean = True

        Public Function Clone() As DeviceSettings
            ' MemberwiseClone shares reference-type members with the original, so the
            ' reference-type members that are not strings are replaced below with new objects.
            Dim newClone As DeviceSettings = DirectCast(MemberwiseClone(), DeviceSettings)

            If UploadCredentials IsNot Nothing Then
                newClone.UploadCredentials = New Credentials() With {.UserName = UploadCredentials.UserName, .Password = UploadCredentials.Password}
            End If
            If SecurityCredentials IsNot Nothing Then
                newClone.SecurityCredentials = New Credentials() With {.UserName = SecurityCredentials.UserName, .Password = SecurityCredentials.Password}
            End If
            If IPAddress IsNot Nothing Then
                ' Parsing the text form gives a separate IPAddress object with the same value, so
                ' changing the clone's address cannot affect the original.
                newClone.IPAddress = System.Net.IPAddress.Parse(IPAddress.ToString())
            End If
            Return newClone
        End Function

    End Class

    <Serializable>
    Public Class Credentials
        Public Property UserName As String
        Public Property Password As String
    End Class

    Public Enum ConnectionMethod As Integer
        AlwaysPrompt = 0
        Ethernet = 1
        USB = 2
        Serial = 3
        Modem = 4
    End Enum

    Public Enum SettingsFileFolderOptions As Integer
        UseSavedFolder = 0
        ''' <summary>
        ''' Shares the value 0 with UseSavedFolder, so the two names compare equal and a stored 0
        ''' reads back as the same value for either.
        ''' </summary>
        UseUploadFolder = 0
        SingleFolder = 1
        AppendBarCode = 2
    End Enum
End Class
