' Holds the devices to load, each keyed by a GUID string, and reads and writes them as XML. Add
' skips entries whose GUID already exists and creates a GUID when one is missing. Update changes
' matching entries or falls back to Add, and Remove deletes one match. GUIDs are never written to
' XML: DeSerialize assigns fresh ones, so they identify entries only within one session.
Imports System.Runtime.CompilerServices
Imports System.Xml
Imports Basler.TracerX

Namespace DeviceLoader
''' <summary>
''' Encapsulates a collection of device Info objects that can be serialized to and from XML.
''' </summary>
Friend Class DeviceInfoCollection
    Implements IEnumerable(Of DeviceInfoCollection.DeviceInfo)

#Region "Constants"
    ''' <summary>
    ''' Serialize writes this version; DeSerialize loads only documents whose stored version is at
    ''' most this value, so a newer file loads no devices.
    ''' </summary>
    Private Const CURRENT_VERSION As Integer = 1

    Private Const ROOT_NODE As String = "DeviceInfo"
    Private Const VERSION_ATTR As String = "version"
    Private Const DEVICE_NODE As String = "Device"
    Private Const NAME_ATTR As String = "Name"
    Private Const ADDRESS_ATTR As String = "Address"
    Private Const SELECTED_ATTR As String = "Selected"
    Private Const SETTINGS_FILENAME_ATTR As String = "SettingsFile"

#End Region

#Region "Private Fields"
    Private ReadOnly _collection As New List(Of DeviceInfo)
    Private ReadOnly log As Logger = Logger.GetLogger("FirmwareUploader.DeviceInfoCollection")
#End Region

#Region "Public and Friend Methods"

    ''' <summary>
    ''' Adds a new DeviceInfo object to the collection.  If the GUID of the provided deviceInfo object is null or empty
    ''' a new GUID is created and added to the new DeviceInfo object.
    ''' </summary>
    ''' <param name="device">The deviceInfo to be added to the collection.</param>
    Public Sub Add(device As DeviceInfo)
        ' Stores a copy of the argument, so later changes to it do not reach the collection. A
        ' generated GUID is set only on the copy, and the caller's device.Guid stays blank.
        Dim deviceGuid As String = device.Guid
        If String.IsNullOrWhiteSpace(deviceGuid) Then
            deviceGuid = System.Guid.NewGuid().ToString()
        End If

        Dim deviceInfos = From info In _collection Where info.Guid = deviceGuid
        ' A duplicate GUID is ignored silently, leaving the existing entry unchanged.
        If Not deviceInfos.Select(Function(info) info).Any() Then
            _collection.Add(New DeviceInfo() With {.Name = device.Name, .IPAddress = device.IPAddress, .Selected = device.Selected,
                              .Guid = deviceGuid, .SettingsFileName = device.SettingsFileName})
        End If
    End Sub

    ''' <summary>
    ''' A blank or unknown GUID falls through to Add; a blank one then gets a newly generated GUID.
    ''' </summary>
    Public Sub Update(device As DeviceInfo)
        Dim deviceGUID = device.Guid
        If Not String.IsNullOrWhiteSpace(deviceGUID) Then
            Dim deviceInfos = From info In _collection Where info.Guid = deviceGUID
            If deviceInfos.Select(Function(info) info).Any() Then
                For Each item In _collection
                    If item.Guid = deviceGUID Then
                        item.Name = device.Name
                        item.IPAddress = device.IPAddress
                        item.Selected = device.Selected
                        item.SettingsFileName = device.SettingsFileName
                    End If
                Next
                Exit Sub
            End If
        End If
        Add(device)
    End Sub

    Public Sub Remove(deviceGuid As String)
        If Not String.IsNullOrWhiteSpace(deviceGuid) Then
            ' Scans from the end and stops at the first match; because Add keeps GUIDs unique,
            ' there is at most one match.
            For i As Integer = _collection.Count - 1 To 0 Step -1
                If _collection(i).Guid = deviceGuid Then
                    _collection.RemoveAt(i)
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the device collection from the provided XmlDocument.
    ''' </summary>
    ''' <param name="doc">The XmlDocument to be read, using the XML device list format.</param>
    Friend Sub DeSerialize(doc As XmlDocument)
        If doc IsNot Nothing Then
            Try
                ' The XPath "//DeviceInfo" finds the first such element anywhere in the document,
                ' not only under the root.
                Dim docElement As XmlElement = TryCast(doc.SelectSingleNode($"//{ROOT_NODE}"), XmlElement)

                If docElement IsNot Nothing Then
                    If docElement.HasChildNodes Then
                        ' A missing version attribute reads as an empty string, and
                        ' Convert.ToInt32 then throws FormatException, which is logged and loads
                        ' nothing.
                        Dim storedVersion = Convert.ToInt32(docElement.GetAttribute(VERSION_ATTR))
                        If storedVersion <= CURRENT_VERSION Then
                            ' GetElementsByTagName searches all descendants, so nested Device
                            ' elements are read as well.
                            For Each node As XmlElement In docElement.GetElementsByTagName(DEVICE_NODE)
                                If node.HasAttributes Then
                                    Dim newDevice As New DeviceInfo() With {.Name = node.GetAttribute(NAME_ATTR),
                                                                             .IPAddress = node.GetAttribute(ADDRESS_ATTR),
                                                                             .Selected = CBool(node.GetAttribute(SELECTED_ATTR)),
                                                                             .SettingsFileName =
                                                                                If(node.HasAttribute(SETTINGS_FILENAME_ATTR),
                                                                                   node.GetAttribute(SETTINGS_FILENAME_ATTR),
                                                                                   String.Empty),
                                                                             .Guid = System.Guid.NewGuid().ToString()}
                                    ' Devices are appended rather than replacing the list, so
                                    ' deserializing twice yields duplicate entries with different
                                    ' GUIDs.
                                    _collection.Add(newDevice)
                                End If
                            Next
                        End If
                    End If
                End If
            Catch ex As Exception
                log.Error(ex)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the devices in the collection to an XmlDocument in a format that can be read back into the collection later.
    ''' </summary>
    ''' <param name="doc">The XmlDocument to write into.</param>
    Friend Sub Serialize(doc As XmlDocument)
        ' Writes nothing unless the document already has a root element; each call appends another
        ' DeviceInfo element.
        If doc IsNot Nothing AndAlso doc.DocumentElement IsNot Nothing Then
            Dim docElement As XmlElement = doc.CreateElement(ROOT_NODE)
            docElement.SetAttribute(VERSION_ATTR, CStr(CURRENT_VERSION))
            doc.DocumentElement.AppendChild(docElement)
            For Each device In _collection
                Dim currentNode As XmlElement = doc.CreateElement(DEVICE_NODE)
                currentNode.SetAttribute(NAME_ATTR, device.Name)
                currentNode.SetAttribute(ADDRESS_ATTR, device.IPAddress)
                ' Boolean.ToString gives "True" or "False", which CBool in DeSerialize reads back.
                currentNode.SetAttribute(SELECTED_ATTR, device.Selected.ToString())
                currentNode.SetAttribute(SETTINGS_FILENAME_ATTR, device.SettingsFileName)
                docElement.AppendChild(currentNode)
            Next
        End If
    End Sub

#End Region

#Region "IEnumerator interface"

    ''' <summary>
    ''' Hands out the live list's enumerator; adding or removing devices while enumerating throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Function GetEnumerator() As IEnumerator(Of DeviceInfo) _
                    Implements IEnumerable(Of DeviceInfo).GetEnumerator
        Return _collection.GetEnumerator
    End Function

    Public Function GetEnumerator1() As IEnumerator _
                    Implements IEnumerable.GetEnumerator
        Return _collection.GetEnumerator
    End Function

#End Region

#Region "Nested Classes"
    ''' <summary>
    ''' A mutable record whose Guid is the key used by Add, Update and Remove. Device splits
    ''' IPAddress at the colon, so it must hold "host:port".
    ''' </summary>
    Public Class DeviceInfo
        Public Property Name As String
        Public Property IPAddress As String
        Public Property Selected As Boolean
        Public Property Guid As String
        Public Property SettingsFileName As String
    End Class

#End Region


End Class
End Namespace
