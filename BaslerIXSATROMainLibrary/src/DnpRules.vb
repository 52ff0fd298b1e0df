' Reads, edits and stores point mapping and scale factor settings for the Dnp object held here,
' moving values between the device, the application's settings and the Dac settings in memory.
' Initialize must run first so that _dnp is loaded from the database. The Access methods either
' read values from the device into a settings collection or push the stored settings to the
' device, advancing a status view's progress as each step finishes. The SendAndSave methods take
' edited item lists, send them when live with valid comms, then store them in memory. The Adjust
' methods cut stored mapping and scaling strings down to entries whose CC is included in the
' active CC data.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.TracerX
Public Class DnpRules
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.DnpRules")
    ''' <summary>
    ''' Supplies setting lookup and saving, device reads and writes, live-mode state, CC rules and
    ''' the Dac settings used throughout this class.
    ''' </summary>
    Private _app As IApplication
    ''' <summary>
    ''' Created empty with the instance; its item tables are filled only by Initialize, and the
    ''' Adjust methods, GetDNPPointCountPerCC and AccessScaleFactors read them.
    ''' </summary>
    Private _dnp As New Dnp()

#Region "Constructors"
    Public ReadOnly Property DnpObject() As Dnp
        Get
            Return _dnp
        End Get
    End Property

    ''' <summary>
    ''' Only stores the application; the Dnp data stays empty until Initialize is called.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)

        _app = app
    End Sub

    ''' <summary>
    ''' Must be called before the Dnp tables are used. Any load failure is logged and swallowed, so
    ''' the caller gets no signal that the tables were not filled.
    ''' </summary>
    Public Sub Initialize(ByVal databaseNameAndPath As String, ByVal databaseStrings As DataLibrary.IDatabaseStrings)
        Try

            InitDnpItems(databaseNameAndPath, databaseStrings)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

#End Region

#Region "Program Settings"
    ''' <summary>
    ''' In read mode reads the Binary then Analog mappings from the device into settings; otherwise
    ''' sends the stored mappings to the device. AndAlso skips the Analog pass once the Binary pass
    ''' fails. Progress max is 4 for reading because each ReadMappingSettings takes two steps (after
    ''' the read and in SaveDeviceValues), so 2 types x 2 steps = 4; each edit steps once, giving 2.
    ''' </summary>
    Public Overridable Function AccessMappings(ByVal status As IStatusView, ByVal accessType As ISecurity.AccessType, ByVal accessMessage As String, ByVal settings As SettingsCollection) As Boolean
        Dim success As Boolean = True


        status.UpdateMessage1(String.Format(MLString.ml_string(4836, "Accessing {0} ({1})"), accessMessage, accessType.ToString))
        status.ResetProgressIndication()
        status.UpdateProgressStep(1)

        If (accessType = ISecurity.AccessType.read) Then
            status.UpdateProgressMax(4)

            ' A Nothing settings argument falls back to the Dac settings file data, and only in
            ' read mode, because the edit path reads values through _app instead.
            If settings Is Nothing Then
                settings = _app.Dac.SettingsFileData.Settings
            End If

            success = ReadMappingSettings(Dnp.DnpMappingTypes.Binary, status, settings)
            success = success AndAlso ReadMappingSettings(Dnp.DnpMappingTypes.Analog, status, settings)
        Else
            status.UpdateProgressMax(2)

            success = EditMappingSettings(Dnp.DnpMappingTypes.Binary, status)
            success = success AndAlso EditMappingSettings(Dnp.DnpMappingTypes.Analog, status)
        End If

        Return success
    End Function

    ''' <summary>
    ''' Same shape as AccessMappings for AnalogInput and AnalogOutput scale factors, with the same
    ''' progress counts of 4 for read and 2 for edit.
    ''' </summary>
    Public Overridable Function AccessScaleFactors(ByVal status As IStatusView, ByVal accessType As ISecurity.AccessType, ByVal accessMessage As String, ByVal settings As SettingsCollection) As Boolean
        Dim success As Boolean = True


        status.UpdateMessage1(String.Format(MLString.ml_string(4836, "Accessing {0} ({1})"), accessMessage, accessType.ToString))
        status.ResetProgressIndication()
        status.UpdateProgressStep(1)

        If (accessType = ISecurity.AccessType.read) Then
            status.UpdateProgressMax(4)

            If settings Is Nothing Then
                settings = _app.Dac.SettingsFileData.Settings
            End If

            success = ReadScaleFactorSettings(Dnp.DnpTypes.AnalogInput, status, settings)
            success = success AndAlso ReadScaleFactorSettings(Dnp.DnpTypes.AnalogOutput, status, settings)
        Else
            status.UpdateProgressMax(2)

            ' The counts passed to the edit calls are the number of analog items whose CC is
            ' included in the active CC data, not a stored point count; three inputs with two
            ' matching gives 2.
            Dim defaultNumOfInputPointsPerCC As Integer = GetDNPPointCountPerCC(Me._dnp.AnalogInputs, _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings))
            Dim defaultNumOfOutputPointsPerCC As Integer = GetDNPPointCountPerCC(Me._dnp.AnalogOutputs, _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings))

            success = EditScaleFactorSettings(Dnp.DnpTypes.AnalogInput, defaultNumOfInputPointsPerCC, status)
            success = success AndAlso EditScaleFactorSettings(Dnp.DnpTypes.AnalogOutput, defaultNumOfOutputPointsPerCC, status)
        End If

        Return success
    End Function
    ''' <summary>
    ''' Returns the user index stored for a point, taken from the mapping setting as comma-separated
    ''' internal:user pairs; with "3:0,5:1,7:2" and activePointIndex 1 the entry "5:1" yields 1.
    ''' Returns -1 when the index is not below activeNumOfPoints, when the mapping name is empty, or
    ''' when the split or CInt throws, as for a negative index or an entry with no colon.
    ''' </summary>
    Public Function GetMappedValue(ByVal mappingtype As DataLibrary.Dnp.DnpMappingTypes, ByVal activePointIndex As Integer, ByVal activeNumOfPoints As Integer) As Integer
        Dim mappingName As String = Dnp.GetMappingName(mappingtype)
        Dim mapValue As Integer = -1

        Try
            ' Only the upper bound is checked here; with activeNumOfPoints 3, indices 0 to 2 pass
            ' and 3 is logged and gives -1.
            If activePointIndex <= (activeNumOfPoints - 1) Then
                If mappingName <> String.Empty Then
                    mapValue = CInt(_app.GetSettingValue(mappingName).Split(","c)(activePointIndex).Split(":"c)(1))
                End If
            Else
                log.VerboseFormat("DnpMappingRules ERROR: {0} Point Index '{1}' is greater than ActiveNumOfPoints '{2}'", mappingtype.ToString, activePointIndex, activeNumOfPoints)
            End If
        Catch ex As Exception
            log.Error(ex)
            mapValue = -1
        End Try

        Return mapValue
    End Function
    ''' <summary>
    ''' Sends an edited mapping to the device when live with valid comms, then writes the mapping
    ''' string and point count to the Dac settings in memory so they are kept for a later apply. The
    ''' stored count is mappedItems.Count. The result is True only if the send (or the offline skip)
    ''' and the memory save both succeed; any exception gives False.
    ''' </summary>
    Public Function SendAndSaveMappingData(ByVal mappingtype As DataLibrary.Dnp.DnpMappingTypes, ByVal mappedItems As List(Of Dnp.DnpItem), ByVal owner As BaseView) As Boolean
        Dim success As Boolean = False

        Try
            Dim keysToSend As New ArrayList
            Dim valuesToSend As New ArrayList
            Dim mappingName As String = Dnp.GetMappingName(mappingtype)
            Dim mappingSettingKey As String = _app.GetSettingKey(mappingName)
            Dim mappingSettingValue As String = Dnp.CreateMappedValues(mappedItems)
            Dim activeNumOfPointsName As String = Dnp.GetActiveNumOfPointsName(mappingtype)
            Dim activeNumOfPoints As Integer = mappedItems.Count

            If mappingSettingValue = "" Then
                mappingSettingValue = " " '//this is so we can save a blank setting as dac settings doesnt like empty value fields
            End If

            If (_app.IsLiveMode) AndAlso _app.ServiceManager.IsValidComms() Then
                Dnp.CreateMappingDataToSend(keysToSend, valuesToSend, mappingSettingKey, mappingSettingValue, activeNumOfPoints)

                log.VerboseFormat("{0} DNP Mapped Values: '{1}'", mappingtype.ToString, mappingSettingValue)

                '//now, if live, send these values, and numofpoints, to device
                keysToSend.Add(_app.GetSettingKey(activeNumOfPointsName))
                valuesToSend.Add(CStr(activeNumOfPoints))

                log.VerboseFormat("DNP Active Number Of Points: '{0}'", activeNumOfPoints)

                Dim msg As String = String.Empty
                Dim displayProgress As Boolean = True
                Dim DoTimeSync As Boolean = False

                msg = String.Format("Editing {0} DNP Mappings (Live Mode)", mappingtype.ToString)

                ' The memory save below still runs when this send returns False.
                success = _app.SaveAndSendDataToDevice(valuesToSend, keysToSend, owner, msg, True, False, DoTimeSync, False, displayProgress, True)

                ' The lists are cleared so they can be reused for the memory save, which holds
                ' only the two plain key/value pairs rather than the send list built above.
                keysToSend.Clear()
                valuesToSend.Clear()
            Else
                ' Offline or without valid comms, nothing is sent and only the memory copy is
                ' updated.
                success = True
            End If

            '//just save this off to our settings collectionso it will be there for an applyfileset
            keysToSend.Add(mappingSettingKey)
            valuesToSend.Add(mappingSettingValue)

            keysToSend.Add(_app.GetSettingKey(activeNumOfPointsName))
            valuesToSend.Add(CStr(activeNumOfPoints))

            ' And rather than AndAlso, so the memory save runs even after a failed send.
            success = success And SaveDataToMemory(keysToSend, valuesToSend, _app.Dac.SettingsFileData.Settings)
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'SendAndSaveMappingData

    ''' <summary>
    ''' Same flow as SendAndSaveMappingData for scale factors, except that only the scaling string
    ''' is stored and no point count key is sent or saved; analogItems.Count is passed only to build
    ''' the send data.
    ''' </summary>
    Public Function SendAndSaveScaleFactorData(ByVal type As DataLibrary.Dnp.DnpTypes, ByVal analogItems As List(Of Dnp.AnalogItem), ByVal owner As BaseView) As Boolean
        Dim success As Boolean = False

        Try
            Dim keysToSend As New ArrayList
            Dim valuesToSend As New ArrayList

            Dim scalingName As String = Dnp.GetScalingName(type)
            Dim scalingSettingKey As String = _app.GetSettingKey(scalingName)
            Dim scalingSettingValue As String

            scalingSettingValue = Dnp.CreateScaleFactorValues(analogItems)

            If (_app.IsLiveMode) AndAlso _app.ServiceManager.IsValidComms() Then
                Dnp.CreateScaleFactorDataToSend(keysToSend, valuesToSend, scalingSettingKey, scalingSettingValue, analogItems.Count)

                log.VerboseFormat("{0} DNP ScaleFactor Values: '{1}'", type.ToString, scalingSettingValue)

                Dim msg As String = String.Empty
                Dim displayProgress As Boolean = True
                Dim DoTimeSync As Boolean = False

                msg = String.Format("Editing {0} DNP ScaleFactors (Live Mode)", type.ToString)

                success = _app.SaveAndSendDataToDevice(valuesToSend, keysToSend, owner, msg, True, False, DoTimeSync, False, displayProgress, True)

                keysToSend.Clear()
                valuesToSend.Clear()
            Else
                success = True
            End If

            '//just save this off to our settings collectionso it will be there for an applyfileset
            keysToSend.Add(scalingSettingKey)
            valuesToSend.Add(scalingSettingValue)

            success = success And SaveDataToMemory(keysToSend, valuesToSend, _app.Dac.SettingsFileData.Settings)
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'SendAndSaveScaleFactorData

#End Region

#Region "Protected Methods"
    ''' <summary>
    ''' Reads the mapping string and active point count for one type from the device and stores both
    ''' into settings. Returns False without touching settings when the device returns nothing.
    ''' </summary>
    Protected Function ReadMappingSettings(ByVal mappingtype As DataLibrary.Dnp.DnpMappingTypes, ByVal status As IStatusView, ByVal settings As SettingsCollection) As Boolean
        Dim success As Boolean = False

        Try
            Dim keysToReadArrayList As New ArrayList
            Dim msg As String = String.Empty
            Dim deviceData() As SendDataEventArgs.DeviceData = Nothing

            keysToReadArrayList.Add(_app.GetSettingKey(Dnp.GetMappingName(mappingtype)))
            keysToReadArrayList.Add(_app.GetSettingKey(Dnp.GetActiveNumOfPointsName(mappingtype)))

            msg = String.Format("Reading DNP {0} Mappings", mappingtype.ToString)
            deviceData = _app.ReadDataFromDevice(keysToReadArrayList, msg)

            '//Some XML getting mangled, so we account for it here
            Dim trimPeriods() As Char = {"."c}
            If deviceData IsNot Nothing AndAlso deviceData.Length > 0 Then
                ' Only deviceData(0) is trimmed, so "1:0,2:1.." becomes "1:0,2:1"; any later items
                ' are stored as read.
                deviceData(0).Value = deviceData(0).Value.TrimEnd(trimPeriods)
                ' First of the two progress steps per read; SaveDeviceValues takes the second.
                status.PerformProgressStep(-1)
                success = SaveDeviceValues(deviceData, status, settings)
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'ReadMappingSettings

    ''' <summary>
    ''' Same as ReadMappingSettings but requests only the scaling key for the type, so no point
    ''' count is read.
    ''' </summary>
    Protected Function ReadScaleFactorSettings(ByVal type As DataLibrary.Dnp.DnpTypes, ByVal status As IStatusView, ByVal settings As SettingsCollection) As Boolean
        Dim success As Boolean = False

        Try
            Dim keysToReadArrayList As New ArrayList
            Dim msg As String = String.Empty
            Dim deviceData() As SendDataEventArgs.DeviceData = Nothing

            keysToReadArrayList.Add(_app.GetSettingKey(Dnp.GetScalingName(type)))

            msg = String.Format("Reading DNP {0} Scale Factors", type.ToString)
            deviceData = _app.ReadDataFromDevice(keysToReadArrayList, msg)

            '//Some XML getting mangled, so we account for it here
            Dim trimPeriods() As Char = {"."c}
            If deviceData IsNot Nothing AndAlso deviceData.Length > 0 Then
                deviceData(0).Value = deviceData(0).Value.TrimEnd(trimPeriods)
                status.PerformProgressStep(-1)
                success = SaveDeviceValues(deviceData, status, settings)
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'ReadScaleFactorSettings

    ''' <summary>
    ''' Pushes the mapping held in the app settings for one type to the device, with the stored
    ''' point count appended as a separate key. CInt throws on a blank or non-numeric count, which
    ''' is logged and returns False.
    ''' </summary>
    Protected Function EditMappingSettings(ByVal mappingtype As DataLibrary.Dnp.DnpMappingTypes, ByVal status As IStatusView) As Boolean
        Dim success As Boolean = False

        Try
            Dim keys As New ArrayList
            Dim values As New ArrayList
            Dim mappingName As String = Dnp.GetMappingName(mappingtype)
            Dim mappingSettingKey As String = _app.GetSettingKey(mappingName)
            Dim mappingSettingValue As String = _app.GetSettingValue(mappingName)
            Dim numOfPointsName As String = Dnp.GetActiveNumOfPointsName(mappingtype)
            Dim numOfPoints As Integer = CInt(_app.GetSettingValue(numOfPointsName))
            Dim msg As String = String.Empty

            Dnp.CreateMappingDataToSend(keys, values, mappingSettingKey, mappingSettingValue, numOfPoints)

            keys.Add(_app.GetSettingKey(numOfPointsName))
            values.Add(_app.GetSettingValue(numOfPointsName))

            msg = String.Format("Editing DNP {0} Mappings", mappingtype.ToString)
            ' Progress steps only when the send reports success; a failed send leaves success
            ' False without raising an exception.
            If _app.SaveAndSendDataToDevice(values, keys, status.ThisForm, msg, False, False, False, True, False, True) Then
                status.PerformProgressStep(-1)
                success = True
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'EditMappingSettings

    ''' <summary>
    ''' Pushes the stored scaling string for one type; defaultNumOfPoints, not a stored setting, is
    ''' the count CreateScaleFactorDataToSend receives.
    ''' </summary>
    Protected Function EditScaleFactorSettings(ByVal type As DataLibrary.Dnp.DnpTypes, ByVal defaultNumOfPoints As Integer, ByVal status As IStatusView) As Boolean
        Dim success As Boolean = False

        Try
            Dim keys As New ArrayList
            Dim values As New ArrayList
            Dim scalingName As String = Dnp.GetScalingName(type)
            Dim scalingSettingKey As String = _app.GetSettingKey(scalingName)
            Dim scalingSettingValue As String = _app.GetSettingValue(scalingName)
            Dim msg As String = String.Empty

            Dnp.CreateScaleFactorDataToSend(keys, values, scalingSettingKey, scalingSettingValue, defaultNumOfPoints)

            msg = String.Format("Editing DNP {0} Scale Factors", type.ToString)
            If _app.SaveAndSendDataToDevice(values, keys, status.ThisForm, msg, False, False, False, True, False, True) Then
                status.PerformProgressStep(-1)
                success = True
            End If
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'EditScaleFactorSettings
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Called only from Initialize, which catches and logs its exceptions.
    ''' </summary>
    Private Sub InitDnpItems(ByVal databaseNameAndPath As String, ByVal databaseStrings As DataLibrary.IDatabaseStrings)
        Me._dnp.LoadFromDatabase(databaseNameAndPath, databaseStrings, _app.Dac.BinaryPoints)
    End Sub

    ''' <summary>
    ''' Writes parallel key and value lists into settings, turning each device key back into a
    ''' setting name; existing names are updated and new ones added. keys and values must match in
    ''' length and order. An exception stops the loop and returns False, but pairs already written
    ''' stay in settings.
    ''' </summary>
    Private Function SaveDataToMemory(ByVal keys As ArrayList, ByVal values As ArrayList, ByVal settings As SettingsCollection) As Boolean
        Dim success As Boolean = True

        Try
            For i As Integer = 0 To keys.Count - 1
                Dim key As String = _app.GetSettingName(keys.Item(i).ToString)

                If settings.ContainsKey(key) Then
                    '//add value to memory
                    settings.SaveSetting(key, values.Item(i).ToString)
                Else
                    settings.Add(key, values.Item(i).ToString)
                End If
            Next
        Catch ex As Exception
            log.Error(ex)
            success = False
        End Try

        Return success
    End Function 'SaveDataToMemory

    ''' <summary>
    ''' Splits the device results into parallel key and value lists for SaveDataToMemory, then takes
    ''' the second progress step of a read whatever the save result.
    ''' </summary>
    Private Function SaveDeviceValues(ByVal deviceData() As SendDataEventArgs.DeviceData, ByVal status As IStatusView, ByVal settings As SettingsCollection) As Boolean
        Dim valuesReadArrayList As New ArrayList
        Dim keysReadArrayList As New ArrayList

        For i As Integer = 0 To deviceData.Length - 1
            keysReadArrayList.Add(deviceData(i).Key)
            valuesReadArrayList.Add(deviceData(i).Value)
        Next

        Dim success As Boolean = SaveDataToMemory(keysReadArrayList, valuesReadArrayList, settings)
        status.PerformProgressStep(-1)

        Return success
    End Function 'SaveDeviceValues
#End Region

    ''' <summary>
    ''' Keeps only entries whose internal index exists in the Dnp map for this type and whose CC is
    ''' included in the active CC data, then saves the kept entries and their count. For
    ''' "3:0,5:1,7:2" where only 7 fails the CC check, "3:0,5:1" and a count of 2 are saved. A blank
    ''' or single-space mapping is left alone; a malformed entry throws, is logged, and nothing is
    ''' saved.
    ''' </summary>
    Public Sub AdjustDNPSettingsForCC(ByRef mappingType As Dnp.DnpMappingTypes)
        Dim tempMapValuesString As String
        Dim newMapValuesStringList As String = String.Empty

        Try
            tempMapValuesString = _app.GetSettingValue(Dnp.GetMappingName(mappingType))

            If tempMapValuesString <> "" And tempMapValuesString <> " " Then
                Dim tempMapValuesList() As String = tempMapValuesString.Split(CChar(","))

                Dim internalDNPIndex As Integer
                Dim userDNPIndex As Integer
                Dim filterEnsureCounter As Integer

                For filterEnsureCounter = 0 To (tempMapValuesList.Length - 1)
                    ' Each entry is internal:user; CInt on either part throws for an entry without
                    ' a colon or with non-numeric text.
                    internalDNPIndex = CInt((tempMapValuesList(filterEnsureCounter)).Split(CChar(":"))(0))
                    userDNPIndex = CInt((tempMapValuesList(filterEnsureCounter)).Split(CChar(":"))(1))

                    If Me._dnp.MapContainsKey(mappingType, internalDNPIndex) Then
                        If _app.CustomAppRules.CCIsIncludedInCCField(Me._dnp.GetMapItemCC(mappingType, internalDNPIndex), _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings), "") Then
                            ' Kept entries are copied unchanged with their user index, so the
                            ' order and numbering of the survivors are not rewritten.
                            newMapValuesStringList &= tempMapValuesList(filterEnsureCounter) & ","
                        End If
                    End If
                Next

                '//verify if filtered binary mappings should be blank
                newMapValuesStringList = newMapValuesStringList.TrimEnd(CChar(","))

                ' When nothing survives, the count becomes 0 and the mapping a single space, the
                ' same blank placeholder SendAndSaveMappingData stores.
                If newMapValuesStringList <> String.Empty Then
                    tempMapValuesList = newMapValuesStringList.Split(CChar(","))

                    _app.SaveSetting(Dnp.GetActiveNumOfPointsName(mappingType), tempMapValuesList.Length.ToString)
                    _app.SaveSetting(Dnp.GetMappingName(mappingType), newMapValuesStringList)
                Else
                    _app.SaveSetting(Dnp.GetActiveNumOfPointsName(mappingType), "0")
                    _app.SaveSetting(Dnp.GetMappingName(mappingType), " ")
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Like AdjustDNPSettingsForCC for scaling strings, but the string first passes through
    ''' UpdateListWithDefaults, no count is saved, and when no entry survives the stored scaling is
    ''' left unchanged rather than blanked.
    ''' </summary>
    Public Sub AdjustDNPScalingForCC(ByRef scalingType As Dnp.DnpScalingTypes)
        Dim tempScalingValuesString As String
        Dim newScalingValuesStringList As String = String.Empty

        Try
            tempScalingValuesString = _app.GetSettingValue(Dnp.GetScalingName(scalingType))

            If tempScalingValuesString <> "" And tempScalingValuesString <> " " Then

                tempScalingValuesString = Me._dnp.UpdateListWithDefaults(scalingType, tempScalingValuesString)

                Dim tempScalingValuesList() As String = tempScalingValuesString.Split(CChar(","))

                Dim internalDNPIndex As Integer
                Dim userDNPIndex As Integer
                Dim filterEnsureCounter As Integer

                For filterEnsureCounter = 0 To (tempScalingValuesList.GetLength(0) - 1)
                    internalDNPIndex = CInt((tempScalingValuesList(filterEnsureCounter)).Split(CChar(":"))(0))
                    userDNPIndex = CInt((tempScalingValuesList(filterEnsureCounter)).Split(CChar(":"))(1))

                    If Me._dnp.ScalingContainsKey(scalingType, internalDNPIndex) Then

                        If _app.CustomAppRules.CCIsIncludedInCCField(Me._dnp.GetScalingItemCC(scalingType, internalDNPIndex), _app.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Settings), "") Then
                            newScalingValuesStringList &= tempScalingValuesList(filterEnsureCounter) & ","
                        End If
                    End If
                Next

                newScalingValuesStringList = newScalingValuesStringList.TrimEnd(CChar(","))

                If newScalingValuesStringList <> String.Empty Then

                    tempScalingValuesList = newScalingValuesStringList.Split(CChar(","))
                    _app.SaveSetting(Dnp.GetScalingName(scalingType), newScalingValuesStringList)
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the analog items whose CC is included in the given CC data; an empty dictionary
    ''' returns 0 because the counter starts at 0.
    ''' </summary>
    Private Function GetDNPPointCountPerCC(ByVal inputs As Dictionary(Of Integer, Dnp.AnalogItem), ByVal activeCCData As DeviceCCData) As Integer
        Dim numOfPointsPerCC As Integer

        For Each output As Dnp.AnalogItem In inputs.Values
            If _app.CustomAppRules.CCIsIncludedInCCField(output.CC, activeCCData, "") Then
                numOfPointsPerCC = numOfPointsPerCC + 1
            End If
        Next

        Return numOfPointsPerCC
    End Function
End Class
