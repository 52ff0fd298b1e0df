' Keeps a device's remote modules as RemoteModuleConfig entries keyed by serial number. The
' constructor builds them at once, either from saved settings or, when online, by reading the
' module address and serial number tables from the device. Loading decodes the two tables into
' entries through Add, which caps how many counted modules are kept.
' SaveRemoteModuleConfigToSettings encodes a collection back into the same two settings and ends
' the location list with "FE", the marker that loading scans for. Status and version queries go
' through the application's service manager protocol, and the status query first selects the
' module by writing its Index. CompareToNewSettings checks an offline collection against an online
' one and reports any mismatch by throwing.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.Communications.SendDataEventArgs
Imports Basler.DeviceLibrary
Imports Basler.DeviceLibrary.BaseBEProtocol
Imports Basler.Utilities
Imports Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData

''' <summary>
''' Keys are serial number strings and values are RemoteModuleConfig objects, both held in the
''' Dictionary that DictionaryBase supplies.
''' </summary>
Public Class RemoteModuleCollection
    Inherits DictionaryBase

#Region "Members"
    ''' <summary>
    ''' Gives access to settings, the device key table and the service manager that every device
    ''' request goes through.
    ''' </summary>
    Private _app As IApplication
    ''' <summary>
    ''' Decides at construction whether entries come from saved settings (False) or from device
    ''' reads (True).
    ''' </summary>
    Private _isOnline As Boolean
    ''' <summary>
    ''' Counts entries whose type is below 4. Add raises it and Remove lowers it, and Add refuses
    ''' new entries once it reaches NUM_MODULES.
    ''' </summary>
    Private _remoteModulesAdded As Integer = 0
    Public Const NUM_MODULES As Integer = 2
    Public Const NUM_MODULETYPES As Integer = 4
#End Region

#Region "Properties"
    ''' <summary>
    ''' The numeric value of each member is what the serial number table stores in the type field of
    ''' an entry.
    ''' </summary>
    Public Enum RemoteModuleType
        Digital_IO = 0
        Analog_IO = 1
        RTD = 2
        HMI = 3
        ' Types from here up (besides the listed modules) are shown only while online.
        BSL_TEMP_NO_LCD_NO_ANALOG = 4
        ''' <summary>
        ''' Types of 100 and above stay in the collection but are skipped by
        ''' SaveRemoteModuleConfigToSettings and CompareToNewSettings.
        ''' </summary>
        BE1__600DG = 100
    End Enum

    Public ReadOnly Property RemoteModulesAdded() As Integer
        Get
            Return _remoteModulesAdded
        End Get
    End Property

    ''' <summary>
    ''' Reading an unknown key gives Nothing instead of throwing. Writing only replaces an existing
    ''' entry and throws for an unknown key, so new entries must go through Add.
    ''' </summary>
    Default Public Property Item(ByVal key As String) As RemoteModuleConfig
        Get
            If Dictionary.Contains(key) Then
                Return Dictionary(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As RemoteModuleConfig)
            If Dictionary.Contains(key) Then
                Try
                    Dictionary.Item(key) = value
                Catch ex As Exception
                    Throw
                End Try
            Else
                Throw New Exception(String.Format(MLString.ml_string(537, "Key '{0}' does not exist in DeviceUserCollection."), key))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading this property removes the entry and returns whether the key was present. It lowers
    ''' the counter when the removed type is 4 or below.
    ''' </summary>
    Public ReadOnly Property Remove(ByVal key As String) As Boolean
        Get
            If Dictionary.Contains(key) Then
                If Me(key).Type <= 4 Then
                    _remoteModulesAdded -= 1
                End If
                Dictionary.Remove(key)
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the dictionary's live value collection, so it reflects later adds and removes.
    ''' </summary>
    Public ReadOnly Property RemoteModuleList() As ICollection
        Get
            Return (Dictionary.Values)
        End Get
    End Property
#End Region

#Region "Structure"
    ''' <summary>
    ''' Holds one module's entry. Location is a two-character address, SerialNumber is its key in
    ''' the collection, and Index is its position in the device tables, which SetRemoteModuleAddress
    ''' writes to select it. Checked and Difference are only stored here.
    ''' </summary>
    Public Class RemoteModuleConfig
        Private _location As String
        Private _locationKey As String = ""
        Private _serialNumber As String = ""
        Private _serialNumberKey As String = ""
        Private _type As RemoteModuleType
        Private _typeKey As String = ""
        Private _checked As Boolean
        Private _difference As Boolean
        Private _index As Integer

        Public Property Location() As String
            Get
                Return _location
            End Get
            Set(ByVal value As String)
                _location = value
            End Set
        End Property

        Public Property LocationKey() As String
            Get
                Return _locationKey
            End Get
            Set(ByVal value As String)
                _locationKey = value
            End Set
        End Property

        Public Property SerialNumber() As String
            Get
                Return _serialNumber
            End Get
            Set(ByVal value As String)
                _serialNumber = value
            End Set
        End Property

        Public Property SerialNumberKey() As String
            Get
                Return _serialNumberKey
            End Get
            Set(ByVal value As String)
                _serialNumberKey = value
            End Set
        End Property

        Public Property Type() As RemoteModuleType
            Get
                Return _type
            End Get
            Set(ByVal value As RemoteModuleType)
                _type = value
            End Set
        End Property

        Public Property TypeKey() As String
            Get
                Return _typeKey
            End Get
            Set(ByVal value As String)
                _typeKey = value
            End Set
        End Property

        Public Property Checked() As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                _checked = value
            End Set
        End Property

        Public Property Difference() As Boolean
            Get
                Return _difference
            End Get
            Set(ByVal value As Boolean)
                _difference = value
            End Set
        End Property

        Public Property Index() As Integer
            Get
                Return _index
            End Get
            Set(ByVal value As Integer)
                _index = value
            End Set
        End Property
    End Class
#End Region

#Region "Constuctor"
    ''' <summary>
    ''' With isOnline True, building the collection sends device read requests through the service
    ''' manager before the constructor returns.
    ''' </summary>
    Public Sub New(ByVal app As IApplication, ByVal isOnline As Boolean)
        _app = app
        _isOnline = isOnline
        LoadRemoteModuleFromSettings(_isOnline, _app)
    End Sub
#End Region

#Region "Methods"

#Region "AddRemoteModulesFromSettings"
    ''' <summary>
    ''' Once the counter has reached NUM_MODULES (2), nothing is added and no error is raised. Only
    ''' the last two characters of location are kept, so "0A1B" becomes "1B", and location needs at
    ''' least two characters. A serial number that is already present makes Dictionary.Add throw.
    ''' Checked and Difference default to False.
    ''' </summary>
    Public Sub Add(ByVal serialNumber As String, ByVal moduleID As RemoteModuleType, ByVal location As String, ByVal index As Integer, Optional ByVal checked As Boolean = False, Optional ByVal difference As Boolean = False)
        Dim remoteModuleEntry As RemoteModuleConfig = Nothing
        If _remoteModulesAdded < NUM_MODULES Then
            remoteModuleEntry = New RemoteModuleConfig()
            remoteModuleEntry.Location = location.Substring(location.Length - 2)
            remoteModuleEntry.SerialNumber = serialNumber
            remoteModuleEntry.Type = moduleID
            remoteModuleEntry.Index = index
            remoteModuleEntry.Checked = checked
            remoteModuleEntry.Difference = difference
            Dictionary.Add(remoteModuleEntry.SerialNumber, remoteModuleEntry)
            ' Only types below 4 use up a slot. Entries of type 4 or 100 can still be added while
            ' the counter is below 2, and they leave it unchanged.
            If moduleID < 4 Then
                _remoteModulesAdded += 1
            End If
            remoteModuleEntry = Nothing
        End If
    End Sub

#End Region

#Region "generic remoteModuleInfo Methods"
    ''' <summary>
    ''' Gives the same result as Dictionary.Contains. CompareToNewSettings uses it to look up serial
    ''' numbers.
    ''' </summary>
    Public Function ContainsKey(ByVal key As String) As Boolean
        If Dictionary.Contains(key) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The module must already be in the collection, because SetRemoteModuleAddress looks it up by
    ''' snNumber and reads its Index. The result stays "Error Occured" if selecting the address
    ''' fails, if the read fails, or if no returned pair carries the status key.
    ''' </summary>
    Public Function GetRemoteModuleStatus(ByVal snNumber As String) As String
        Dim Status As String = MLString.ml_string(538, "Error Occured") 'Error Occured"
        If SetRemoteModuleAddress(snNumber) Then
            Dim key As New DeviceData("", _app.Dac.CommonKeys.RemoteModuleStatus, DeviceDataType.UnsignedInteger)
            Dim retrieveStatus As New RequestParameters("Get Remote Module Status", key, 10000, True)
            Dim requestArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(retrieveStatus, True)
            If _app.ServiceManager.Protocol.RequestReadKey(requestArgs, False, True) Then
                With requestArgs.Request
                    For j As Integer = 0 To .KVPairs.Length - 1
                        If .KVPairs(j).Key = _app.Dac.CommonKeys.RemoteModuleStatus Then
                            ' A status value of exactly 255 is reported as inactive. Any other
                            ' value, including 0, is reported as active.
                            If CInt(.KVPairs(j).Value) = 255 Then
                                Status = MLString.ml_string(539, "InActive") 'InActive
                            Else
                                Status = MLString.ml_string(540, "Active") 'Active
                            End If
                            Exit For
                        End If
                    Next
                End With
            End If
            key = Nothing : retrieveStatus = Nothing : requestArgs = Nothing
        End If
        Return Status
    End Function

    ''' <summary>
    ''' Writes "1" to the software version key and then reads that key back. If either request
    ''' fails, or the key isn't among the returned pairs, the error text is returned.
    ''' </summary>
    Public Function GetRemoteModuleSoftwareVersion(ByVal snNumber As String) As String
        Dim Version As String = MLString.ml_string(538, "Error Occured") 'Error Occured"
        Dim key As New DeviceData("1", _app.Dac.CommonKeys.RemoteModuleSoftwareVersion, DeviceDataType.String)
        Dim retrieveVersion As New RequestParameters("Get Remote Module Software Version", key, 10000, True)
        Dim requestArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(retrieveVersion, True)
        Dim saveArgs As New RequestSaveArgs(False, False, False, False)
        Dim dateArr() As String
        If _app.ServiceManager.Protocol.RequestEditKey(requestArgs, saveArgs, False, True, Nothing) Then
            If _app.ServiceManager.Protocol.RequestReadKey(requestArgs, False, True) Then
                With requestArgs.Request
                    For j As Integer = 0 To .KVPairs.Length - 1
                        If .KVPairs(j).Key = _app.Dac.CommonKeys.RemoteModuleSoftwareVersion Then
                            Version = .KVPairs(j).Value
                            Exit For
                        End If
                    Next
                End With
            End If
        End If
        ' Keeps only the first three space-separated words, so "v1 a b c" becomes "v1 a b".
        ' Results with three or fewer words, including the error text, are returned unchanged.
        dateArr = Version.Split(New Char() {" "c})
        If dateArr.Length > 2 Then
            Version = dateArr(0) & " " & dateArr(1) & " " & dateArr(2)
        End If
        key = Nothing : retrieveVersion = Nothing : requestArgs = Nothing
        Return Version
    End Function
#End Region

#Region "Save Remote Module Collection to the Settings List"
    ''' <summary>
    ''' Writes the entries of RMcoll, not of this instance, into the two settings. Both strings are
    ''' appended in the same loop, so position k in one matches position k in the other, following
    ''' the dictionary's enumeration order.
    ''' </summary>
    Public Sub SaveRemoteModuleConfigToSettings(ByVal RMcoll As RemoteModuleCollection)
        Dim remoteModuleObj As RemoteModuleConfig
        Dim remoteModuleSerialNumbers As String = ""
        Dim remoteModuleLocations As String = String.Empty
        'hmiSerialNumberKey: 15 byte setting key set aside for remoteModuleSerial numbers
        Dim hmiSerialNumberKey As String = _app.GetSettingName(_app.Dac.CommonKeys.RemoteModuleSerialNumberTable)
        'disturbanceSecondaryAddKey: 1 byte key read from the device
        Dim disturbanceSecondaryAddKey As String = _app.GetSettingName(_app.Dac.CommonKeys.RemoteModuleAddressTable)
        For Each item As DictionaryEntry In RMcoll
            remoteModuleObj = DirectCast(item.Value, RemoteModuleConfig)
            ' Types of 100 and above are left out of both settings together, so the location list
            ' and the serial number list stay aligned entry for entry.
            If remoteModuleObj.Type < 100 Then
                Dim serialNumber() As Char = remoteModuleObj.SerialNumber.ToCharArray()
                ' Each serial number entry has three parts. First comes the type, passed through
                ' BinaryUtils.ConvertAsciiToHex and cut to its last two characters. Then the first
                ' serial character in hex, then serial characters 1 to 8. Loading reads this back
                ' as 12 hex characters per entry. The serial needs at least nine characters for
                ' Substring(1, 8).
                Dim rmIdStr As String = CType(GetRemoteModuleType(remoteModuleObj.Type), String)
                rmIdStr = BinaryUtils.ConvertAsciiToHex(rmIdStr, DeviceDataType.UnsignedChar, True)
                remoteModuleSerialNumbers += rmIdStr.Substring(rmIdStr.Length - 2) & BinaryUtils.ConvertAsciiToHex(serialNumber(0).ToString(), DeviceDataType.String, True) + remoteModuleObj.SerialNumber.Substring(1, 8) 'rm id + serial number
                remoteModuleLocations += remoteModuleObj.Location
            End If
        Next
        _app.SaveSetting(hmiSerialNumberKey, remoteModuleSerialNumbers)
        ' "FE" marks the end of the location list. LoadRemoteModuleFromSettings counts the
        ' two-character locations that come before it.
        _app.SaveSetting(disturbanceSecondaryAddKey, remoteModuleLocations & "FE")
    End Sub
#End Region

#Region "Compare Remote Module Collections"
    ''' <summary>
    ''' Returns True at once when the new collection is empty, without comparing anything. Otherwise
    ''' it walks only the original's entries with a type below 100. A serial present in the new
    ''' collection with a different Type or Location goes into one list, and a serial absent from it
    ''' goes into the other. Any gathered serial makes the function throw, so it never returns
    ''' False. Entries found only in the new collection are not checked.
    ''' </summary>
    Public Shared Function CompareToNewSettings(ByRef orginalRemoteModuleColl As RemoteModuleCollection, ByRef newRemoteModuleColl As RemoteModuleCollection) As Boolean

        Dim remoteModuleObj As RemoteModuleConfig
        Dim remoteModuleItem As DictionaryEntry
        Dim collection1 As RemoteModuleCollection = newRemoteModuleColl
        Dim MissingInNewRemoteModuleSN As String = ""
        Dim MissingInOldRemoteModuleSN As String = ""


        If collection1.Count = 0 Then
            Return True
        Else
            For Each remoteModuleItem In orginalRemoteModuleColl
                remoteModuleObj = DirectCast(remoteModuleItem.Value, RemoteModuleConfig)
                If collection1.ContainsKey(remoteModuleObj.SerialNumber) And remoteModuleObj.Type < 100 Then
                    Dim remoteModuleObjOnLine As RemoteModuleConfig = collection1(remoteModuleObj.SerialNumber)
                    If (remoteModuleObj.Type <> collection1(remoteModuleObj.SerialNumber).Type) Or (remoteModuleObj.Location <> collection1(remoteModuleObj.SerialNumber).Location) Then
                        MissingInNewRemoteModuleSN = MissingInNewRemoteModuleSN & ", " & remoteModuleObj.SerialNumber
                    End If

                ElseIf remoteModuleObj.Type < 100 Then
                    MissingInOldRemoteModuleSN = MissingInOldRemoteModuleSN & ", " & remoteModuleObj.SerialNumber
                End If
            Next
            If (MissingInNewRemoteModuleSN <> "") Or (MissingInOldRemoteModuleSN <> "") Then
                Throw (New Exception(MLString.ml_string(541, "One or more of the Remote Modules in the OffLine and Online collection does not match. Displaying the Remote Modules Matching.")))
            End If
            Return True

        End If
    End Function
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Enum.Parse accepts a member name such as "RTD" or a numeric string such as "2", and throws
    ''' for anything else.
    ''' </summary>
    Public Function GetRemoteModuleType(ByVal enumRmName As String) As RemoteModuleType
        Return CType([Enum].Parse(GetType(RemoteModuleType), enumRmName), RemoteModuleType)
    End Function

    ''' <summary>
    ''' There is no range check: any integer converts, including values that have no enum member.
    ''' </summary>
    Public Function GetRemoteModuleType(ByVal remoteModuleIndex As Integer) As RemoteModuleType
        Return remoteModuleIndex
    End Function
#End Region

#Region "Private methods"

    ''' <summary>
    ''' Selects the module for the reads that follow by writing its Index to the address select key,
    ''' and returns whether that request succeeded. snNumber must be a key in the collection, since
    ''' a missing key gives Nothing here.
    ''' </summary>
    Private Function SetRemoteModuleAddress(ByVal snNumber As String) As Boolean
        Dim tempremoteModuleObj As RemoteModuleConfig = Me(snNumber)
        Dim key As New DeviceData(tempremoteModuleObj.Index, _app.Dac.CommonKeys.RemoteModuleAddressSelect, DeviceDataType.UnsignedInteger)
        Dim setAddress As New RequestParameters(MLString.ml_string(542, "Select Remote Module Memory Address"), key, 10000, True)
        Dim requestArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(setAddress, True)
        Dim saveargs As New RequestSaveArgs(False, False, False, False)
        Return _app.ServiceManager.Protocol.RequestEditKey(requestArgs, saveargs, False, True, Nothing)
    End Function

    ''' <summary>
    ''' Returns the number of locations found, or -1 when the list begins with "FE" or has no "FE"
    ''' within 32 entries. Entries are added through Add, so at most NUM_MODULES counted ones are
    ''' kept.
    ''' </summary>
    Private Function LoadRemoteModuleFromSettings(ByVal isOnline As Boolean, ByVal app As IApplication) As Integer
        Dim remoteModuleObj As RemoteModuleConfig
        Dim remoteModuleCount As Integer = 0
        Dim defaultRemoteModuleID As New Integer
        'hmiSerialNumberKey: 15 byte setting key set aside for remoteModuleSerial numbers
        Dim hmiSerialNumberKey As String = app.GetSettingName(app.Dac.CommonKeys.RemoteModuleSerialNumberTable)
        'disturbanceSecondaryAddKey: 1 byte key read from the device
        Dim disturbanceSecondaryAddKey As String = app.GetSettingName(app.Dac.CommonKeys.RemoteModuleAddressTable)

        'strings to hold the bytes read from the device
        Dim remoteModuleSerialNumbers As String = ""
        Dim remoteModuleLocations As String = ""

        ' Offline, both strings come straight from the saved settings that
        ' SaveRemoteModuleConfigToSettings writes.
        If Not isOnline Then
            remoteModuleSerialNumbers = app.GetSettingValue(hmiSerialNumberKey)
            remoteModuleLocations = app.GetSettingValue(disturbanceSecondaryAddKey)
        Else
            Dim temp2 As New DeviceData("", app.Dac.CommonKeys.RemoteModuleAddressTable, DeviceDataType.UnsignedChar)
            Dim getAddress As New RequestParameters("Get Remote Module Address Table", temp2, 10000, True)
            Dim requestArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(getAddress, True)
            If app.ServiceManager.Protocol.RequestReadKey(requestArgs, False, True) Then
                With requestArgs.Request
                    For j As Integer = 0 To .KVPairs.Length - 1
                        If .KVPairs(j).Key = app.Dac.CommonKeys.RemoteModuleAddressTable Then
                            ' The address table value is turned into a hex string with Hex before
                            ' the locations are cut from it.
                            remoteModuleLocations = Hex(.KVPairs(j).Value)
                            Exit For
                        End If
                    Next
                End With
            End If
            temp2 = Nothing : getAddress = Nothing
            temp2 = New DeviceData("", app.Dac.CommonKeys.RemoteModuleSerialNumberTable, DeviceDataType.String)
            Dim getSerialNumber As New RequestParameters("Get Remote Module Serial Number Table", temp2, 10000, True)
            ' The second read reuses the same request arguments, with the new request parameters
            ' swapped in.
            requestArgs.Request = getSerialNumber
            If app.ServiceManager.Protocol.RequestReadKey(requestArgs, False, True) Then
                With requestArgs.Request
                    For j As Integer = 0 To .KVPairs.Length - 1
                        If .KVPairs(j).Key = app.Dac.CommonKeys.RemoteModuleSerialNumberTable Then
                            Dim asciiArray() As Char = .KVPairs(j).Value.ToCharArray()
                            ' Each character is copied as its byte value into a 33-byte array.
                            ' Unused trailing bytes stay zero and are still included in the hex
                            ' string.
                            Dim tempHex(32) As Byte
                            For k As Integer = 0 To asciiArray.Length - 1
                                tempHex(k) = Convert.ToByte(asciiArray(k))
                            Next
                            remoteModuleSerialNumbers = BinaryUtils.ByteArrayToHex(tempHex, False)
                            Exit For
                        End If
                    Next
                End With
            End If
            temp2 = Nothing : getSerialNumber = Nothing : requestArgs = Nothing
        End If
        'check for the number of remote modules in the remoteModuleAddressTable
        Dim locCount As Integer = 0
        ' Counts two-character locations until the "FE" marker, stopping at 32. For "0A0BFE" the
        ' count is 2.
        While remoteModuleLocations.Substring(locCount * 2, 2) <> "FE" And locCount < 32
            locCount += 1
        End While

        ' A count of 0 (the list starts with "FE") or 32 (no marker found) adds nothing and
        ' returns -1.
        If locCount < 32 And locCount <> 0 Then
            For i As Integer = 0 To locCount - 1
                remoteModuleObj = New RemoteModuleConfig()
                remoteModuleObj.Location = remoteModuleLocations.Substring(i * 2, 2)
                ' Entry i occupies hex characters i*12 to i*12+11: two for the type, two for the
                ' first serial character and eight for the rest. For i = 1 the type is read at
                ' offset 12.
                remoteModuleObj.Type = BinaryUtils.HexToInt32(remoteModuleSerialNumbers.Substring(i * 12, 2))
                ' Val reads the two characters as a decimal number, and 24 is added before Chr.
                ' For example "41" gives 41 + 24 = 65, and Chr(65) is "A".
                defaultRemoteModuleID = Val(remoteModuleSerialNumbers.Substring(i * 12 + 2, 2))
                defaultRemoteModuleID += 65 - 41

                remoteModuleObj.SerialNumber = CStr(Chr(defaultRemoteModuleID)) & remoteModuleSerialNumbers.Substring(i * 12 + 4, 8)

                ' Index is the entry's position in the device tables. SetRemoteModuleAddress later
                ' writes it to select this module.
                remoteModuleObj.Index = i
                Me.Add(remoteModuleObj.SerialNumber, remoteModuleObj.Type, remoteModuleObj.Location, remoteModuleObj.Index)

                remoteModuleObj = Nothing
            Next
            remoteModuleCount = locCount
        Else
            remoteModuleCount = -1
        End If
        Return remoteModuleCount
    End Function

#End Region

#End Region

End Class
