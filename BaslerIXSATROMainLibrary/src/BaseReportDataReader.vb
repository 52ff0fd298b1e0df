Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary

Public Class BaseReportDataReader
    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseReportDataReader")

    Private _app As IApplication
    Protected ReadOnly Property App() As IApplication
        Get
            Return _app
        End Get
    End Property
    Protected Property ViewName() As String
    Protected Property ViewNameSuffix() As String

    'Use ONLY one of these two options (Option_UseAppSettingGroupId, or SettingsGroupId)
    Public Property SettingsGroupId() As Integer
    Public Property Option_UseAppSettingGroupId As Boolean = True

    Public Sub New(ByVal app As IApplication, ByVal viewName As String, ByVal viewNameSuffix As String)
        _app = app
        Me.ViewName = viewName
        Me.ViewNameSuffix = viewNameSuffix
    End Sub

    Public Enum SaveType
        [Default]
        ToMemory
        ToDevice
    End Enum

    Public Sub SaveData(ByVal bc As BaseController, ByVal ctlName As String, ByVal val As String, Optional ByVal saveType As SaveType = SaveType.Default)

        If (saveType = SaveType.Default) Then
            ' Without an explicit target, the value goes to the device only when the app is both
            ' connected and in live mode; otherwise it goes to saved settings.
            saveType = If(_app.IsConnected And _app.IsLiveMode, SaveType.ToDevice, SaveType.ToMemory)
        End If

        If (saveType = SaveType.ToMemory) Then

            Dim si = _app.GetScreenObject(_ViewName, ctlName, _ViewNameSuffix)
            ' A control with no screen object or no valid setting item is ignored. Nothing is
            ' saved and no error is raised.
            If Not (si Is Nothing) AndAlso si.HasValidSettingItem Then
                _app.SaveSetting(si.SettingName, val)
            End If

        Else
            bc.SaveSettingValueToDevice(ctlName, val, True, True)
        End If
    End Sub

    Protected Class KeyValue
        Public Key As String
        Public Value As String
    End Class

    ''' <summary>
    ''' Get value from setting equipment memory, if not found and device is online then pull from device (preferred method)
    ''' </summary>
    ''' <param name="name">Screen control name</param>
    ''' <returns>returns KeyValuePair with key value</returns>
    ''' <remarks></remarks>
    Protected Function GetSettingValue(ByVal name As String) As KeyValuePair(Of String, KeyValue)
        ' ReadType.Default is not resolved here. Every type other than FromMemory takes the device
        ' path in GetSettingValues, so this overload reads from the device.
        Return GetSettingValue(name, ReadType.Default)
    End Function

    ''' <summary>
    ''' Get value from setting equipment memory, if not found and device is online then pull from device
    ''' </summary>
    ''' <param name="name">Screen Control name</param>
    ''' <param name="readType">The [ReadType] to use</param>
    ''' <returns>returns KeyValuePair with key value</returns>
    ''' <remarks></remarks>
    Protected Function GetSettingValue(ByVal name As String, ByVal readType As ReadType) As KeyValuePair(Of String, KeyValue)

        Dim vals = GetSettingValues({name}, readType)

        If vals.ContainsKey(name) Then
            ' Only one name was requested, so the dictionary holds at most that one entry, and the
            ' first entry is the one for this name.
            For Each kvp In vals
                Return kvp
            Next
        End If

        ' An empty Key tells callers that no entry came back for the name.
        Return New KeyValuePair(Of String, KeyValue)(String.Empty, Nothing)
    End Function

    ''' <summary>
    ''' Get values from setting equipment memory, if not found and device is online then pull from device
    ''' </summary>
    ''' <param name="names">names are valid equipment memory settings</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetSettingValues(ByVal names As String(), ByVal readType As ReadType) As Dictionary(Of String, KeyValue)
        Dim keyNames As New ArrayList
        Dim notFound As New List(Of String)
        Dim nameKeys As New Dictionary(Of String, String)
        Dim dict As New Dictionary(Of String, KeyValue)

        ' first time - find key values
        Try
            For Each name In names
                ' A numeric name is taken as a setting key as it stands, with no screen-object
                ' lookup.
                If Not IsNumeric(name) Then
                    ' getsettingvalue needs a setting equipment memory name
                    Dim si = _app.GetScreenObject(_ViewName, name, _ViewNameSuffix)

                    If Not (si Is Nothing) Then
                        Try
                            Dim keyName As String = String.Empty
                            Dim temp As String = String.Empty

                            'try to look up .SettingName
                            si.InsertSettingGroupInfo(temp, keyName, GetSettingGroupId())

                            ' A name with no setting name or no read access is kept in notFound.
                            ' It still gets an entry, with an empty key and an empty value.
                            If String.IsNullOrEmpty(temp) Or (si.ReadAccess = ISecurity.AccessLevels.None) Then
                                notFound.Add(name)
                            Else
                                nameKeys(name) = temp
                                If Not keyNames.Contains(temp) Then keyNames.Add(temp)
                            End If

                        Catch ex As Exception
                        End Try
                    Else
                        notFound.Add(name)
                    End If
                Else
                    nameKeys(name) = name
                    If Not (keyNames.Contains(name)) Then keyNames.Add(name)
                End If
            Next

            ' second time - find values
            Dim vals As String() = New String() {}

            ' Only FromMemory reads saved settings. Default and FromDevice both read from the
            ' device.
            If (readType = ReadType.FromMemory) Then
                vals = _app.GetSettingValuesByKey(CType(keyNames.ToArray(GetType(String)), String()))
            Else
                Dim dd As SendDataEventArgs.DeviceData() = _app.ReadDataFromDevice(keyNames, "")

                ' If the device returns nothing, vals stays empty, so the method returns an empty
                ' dictionary.
                If dd IsNot Nothing Then
                    Dim data As New List(Of String)
                    For Each Item In dd
                        data.Add(Item.Value)
                    Next
                    vals = data.ToArray()
                End If
            End If

            ' Values are matched to keys by position. Each name that is not in notFound takes the
            ' index n of its own key in keyNames, and keyNames(n) and vals(n). For example, with
            ' names {A, B, C} and B not found, A takes index 0, B gets empty strings, and C takes index 1.
            If vals.Length > 0 Then
                For Each name In names
                    If notFound.Contains(name) OrElse Not nameKeys.ContainsKey(name) Then
                        dict.Add(name, New KeyValue() With {.Key = String.Empty, .Value = String.Empty})
                    Else
                        Dim n As Integer = keyNames.IndexOf(nameKeys(name))
                        dict.Add(name, New KeyValue() With {.Key = CStr(keyNames(n)), .Value = vals(n)})
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        Return dict
    End Function

    ''' <summary>
    ''' Get value from setting equipment memory
    ''' </summary>
    ''' <param name="ctrlName">Control Name from .RPT file</param>
    ''' <returns>The value, or an empty string if not found</returns>
    ''' <remarks></remarks>
    Protected Function GetSettingValueFromMemory(ByVal ctrlName As String) As String
        Dim si = _app.GetScreenObject(_ViewName, ctrlName, _ViewNameSuffix)
        If Not (si Is Nothing) AndAlso si.HasValidSettingItem Then
            Try
                Dim keyName As String = String.Empty
                ' This overload fills in only the key name. The setting-name output used by
                ' GetSettingValues is not requested here.
                si.InsertSettingGroupInfo(keyName, GetSettingGroupId())
                Return _app.GetSettingValue(keyName)
            Catch ex As Exception
                Return String.Empty
            End Try
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Get the ProgramData from SettingItem
    ''' </summary>
    ''' <param name="name">Name of Point (viewname from .RPT file)</param>
    ''' <param name="val">DeviceValue</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function GetSettingProgData(ByVal name As String, ByVal val As String) As String
        Try
            Dim si = _app.GetScreenObject(_ViewName, name, _ViewNameSuffix)
            If Not (si Is Nothing) AndAlso si.HasValidSettingItem Then
                ' ComboDeviceData and ComboProgramData are parallel arrays. The device value's
                ' index picks its program text, and a value not in the list gives an empty string.
                Dim idx As Integer = Array.IndexOf(si.ComboDeviceData, val)
                Return If(idx <> -1, si.ComboProgramData(idx), String.Empty)
            End If
        Catch ex As Exception
        End Try
        Return String.Empty
    End Function

    ''' <summary>
    ''' Get all public constant strings from classes
    ''' </summary>
    ''' <param name="type">Type of class to get settings from</param>
    ''' <returns>returns all constants as FieldInfo collection</returns>
    ''' <remarks></remarks>
    Protected Function GetConstants(ByVal type As Type) As Reflection.FieldInfo()
        Dim alst As New ArrayList
        ' FlattenHierarchy also includes public constants declared in base classes.
        Dim fieldArray() As Reflection.FieldInfo = type.GetFields(Reflection.BindingFlags.FlattenHierarchy Or Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
        For Each fi In fieldArray
            ' Only Const fields are kept. They are literal and not init-only, so Shared ReadOnly
            ' fields are left out.
            If fi.IsLiteral AndAlso (Not fi.IsInitOnly) Then alst.Add(fi)
        Next
        Return CType(alst.ToArray(GetType(Reflection.FieldInfo)), Reflection.FieldInfo())
    End Function

    Protected Function GetSettingGroupId() As Integer
        ' When this option is on, SettingsGroupId is ignored.
        If (Option_UseAppSettingGroupId) Then
            Return _app.SettingGroup(True)
        End If
        Return SettingsGroupId
    End Function

    Public Enum ReadType
        [Default]
        FromMemory
        FromDevice
        All = [Default]
    End Enum


End Class
