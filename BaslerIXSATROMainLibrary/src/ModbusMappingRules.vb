Imports Basler.Utilities
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary


''' <summary>
''' A class that controls ModbusMapping input and access of data.
''' </summary>
Public Class ModbusMappingRules
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ModbusMappingRules")

    ''' <summary>
    ''' The settings prefix used to store the modbus settings in the dac file
    ''' </summary>
    Public Const MAPPING_NAME_PREFIX As String = "ModbusMappingsTable1"
    ''' <summary>
    ''' The base register ID
    ''' </summary>
    Public Const BASE_REG_ID As Integer = 0
    ''' <summary>
    ''' The minimum Modbus Mapping item register ID
    ''' </summary>
    Public Const MIN_MAPPING_REG_ID As Integer = 9875
    ''' <summary>
    ''' The maximum Modbus Mapping item register ID
    ''' </summary>
    Public Const MAX_MAPPING_REG_ID As Integer = 9999
    ''' <summary>
    ''' The reserved register ID, which is basically not used.
    ''' </summary>
    Public Const RESERVED_REG_ID As Integer = 9874
    ''' <summary>
    ''' The name of the reserved register
    ''' </summary>
    Public Const RESERVED_REG_NAME As String = "[ReservedRegister]"
    ''' <summary>
    ''' Unknown field label for database
    ''' </summary>
    Public Const UNKNOWN_FIELD As String = "[Unknown]"


    Private _app As IApplication

    ''' <summary>
    ''' Index i holds the setting name for mapping slot i. After Initialize there are 125
    ''' entries, the same count as registers 9875 through 9999. Every value list in this class
    ''' is paired with these names by position.
    ''' </summary>
    Private _mappingNames As New List(Of String)

    ''' <summary>
    ''' The ModbusMapping collection that contains all of the original ModbusMap items
    ''' </summary>
    Private _defaultMappingItems As New ModbusCollection


    ''' <summary>
    ''' The ModbusMapping collection that contains all of the original ModbusMap items
    ''' </summary>
    Public ReadOnly Property DefaultMappingItems() As ModbusCollection
        Get
            Return Me._defaultMappingItems
        End Get
    End Property

    ''' <summary>
    ''' A binary point collection object used in the modbus select form
    ''' </summary>
    Private _binaryPoints As BinaryPointCollection

    ''' <summary>
    ''' A binary point collection object used in the modbus select form
    ''' </summary>
    Public ReadOnly Property BinaryPoints() As BinaryPointCollection
        Get
            Return Me._binaryPoints
        End Get
    End Property


    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        Me._app = app
        ' The collection is taken once here, so this property keeps returning the one held at
        ' construction.
        Me._binaryPoints = Me._app.Dac.BinaryPoints
    End Sub

    ''' <summary>
    ''' Initialize the mapping names and initialize the mapping items
    ''' </summary>
    Public Sub Initialize(ByVal databaseNameAndPath As String, ByVal databaseStrings As IDatabaseStrings)
        ' Names are built before items. An exception in either is only logged, so after a
        ' failed Initialize the names may exist while DefaultMappingItems is not loaded.
        Try
            Me.InitMappingNames()
            Me.InitMappingItems(databaseNameAndPath, databaseStrings)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Access mappings for editing or reading.
    ''' </summary>
    Public Function AccessMappings(ByVal status As IStatusView, ByVal accessType As ISecurity.AccessType, ByVal accessMessage As String, ByVal settings As SettingsCollection) As Boolean
        ' The read path uses two progress steps, one after the device read and one after
        ' saving to memory; the edit path uses one. When settings is Nothing, the read stores
        ' into the Dac's settings file data.
        Dim result As Boolean = True
        status.UpdateMessage1(String.Format(MLString.ml_string(4836, "Accessing {0} ({1})"), accessMessage, accessType.ToString()))
        status.ResetProgressIndication()
        status.UpdateProgressStep(1)
        If accessType = ISecurity.AccessType.Read Then
            status.UpdateProgressMax(2)

            If settings Is Nothing Then
                settings = Me._app.Dac.SettingsFileData.Settings
            End If

            result = Me.ReadSettings(status, settings)
        Else
            'Edit custom mapping
            status.UpdateProgressMax(1)
            result = Me.EditSettings(status)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Sends and or saves data to the device or to memory.
    ''' </summary>
    Public Function SendAndSaveData(ByVal mappedItems As List(Of ModbusCollection.ModbusItem), ByVal owner As BaseView) As Boolean
        Dim result As Boolean = False

        Try
            Dim settingNames As New ArrayList
            Dim registerIDs As New ArrayList

            ' Item i is paired with mapping name i. More than 125 items throws, which is
            ' caught below and returns False.
            For i As Integer = 0 To mappedItems.Count - 1
                Dim regID As Integer = mappedItems(i).Register
                Dim name As String = Me._mappingNames(i)
                Dim settingKey As String = Me._app.GetSettingKey(name)

                settingNames.Add(settingKey)
                registerIDs.Add(regID)
            Next

            If Me._app.IsLiveMode And Me._app.ServiceManager.IsValidComms() Then
                'Check to see if we can write to the device.
                Dim info As String = String.Empty
                Dim useRetries As Boolean = True
                Dim disableSecureMode As Boolean = True

                info = "Editing Modbus Mappings (Live Mode)"

                ' In live mode the register IDs themselves are the values written under each
                ' setting key. Offline they are saved as text into the Dac settings.
                result = Me._app.SaveAndSendDataToDevice(registerIDs, settingNames, owner, info, True, False, disableSecureMode, False, False, useRetries)

            Else
                result = Me.SaveDataToMemory(registerIDs, Me._app.Dac.SettingsFileData.Settings)
            End If

        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Get Device RegisterID from regID
    ''' </summary>
    Public Function GetDeviceRegisterID(ByVal regID As Integer) As Integer
        ' Only non-negative IDs are shifted. With BASE_REG_ID at 0 the result equals the
        ' input, e.g. 9874 gives 9874.
        If regID >= 0 Then
            Return regID - ModbusMappingRules.BASE_REG_ID
        Else
            Return regID
        End If
    End Function
    ''' <summary>
    ''' Get RegisterID from Device regID value
    ''' </summary>
    Public Function GetRegisterID(ByVal deviceRegIDValue As Integer) As Integer
        ' Only negative values are shifted, the opposite test from GetDeviceRegisterID. With
        ' BASE_REG_ID at 0 the result equals the input.
        If deviceRegIDValue < 0 Then
            Return deviceRegIDValue + ModbusMappingRules.BASE_REG_ID
        Else
            Return deviceRegIDValue
        End If
    End Function
    ''' <summary>
    ''' Gets the base register item starting at the given register ID and then iterating down to 0.
    ''' </summary>
    Public Function GetBaseRegisterItem(ByVal regID As Integer, ByRef map As ModbusCollection) As ModbusCollection.ModbusItem
        ' Try to find the base register for the current register (part of a multi-register item).
        If map.ContainsKey(regID) Then
            Return map(regID)
        Else
            ' A register inside a multi-register item has no key of its own, so the nearest
            ' lower key is taken. With an item at 100 and none at 101, regID 101 returns the
            ' item at 100. RegisterSize is not checked. Nothing is returned only when no key
            ' exists from regID down to 0, which is always the case for a negative regID not
            ' in map.
            For i As Integer = regID - 1 To 0 Step -1
                If map.ContainsKey(i) Then
                    Return map(i)
                End If
            Next
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Creates a new destination reserved item.
    ''' </summary>
    Public Function CreateNewDestinationReservedItem(ByVal newID As Integer) As ModbusCollection.ModbusItem
        ' The description is the localized "Empty" text in brackets. The register is
        ' RESERVED_REG_ID 9874, one below the mapping range.
        Dim value As String = MLString.ml_string(4837, "Empty")
        Dim name As String = String.Format("[{0}]", value)

        ' This is not deprecated. Don't change these numbers without adding new numbers. 
        Return New ModbusCollection.ModbusItem(newID, ModbusMappingRules.RESERVED_REG_NAME, name, _
                                               ModbusMappingRules.RESERVED_REG_ID, 2, UNKNOWN_FIELD, _
                                               ModbusCollection.ModbusKeyType.Object, UNKNOWN_FIELD, UNKNOWN_FIELD, UNKNOWN_FIELD, 1, ModbusCollection.ModbusAccess.ReadOnly, Nothing, -1)
    End Function

    ''' <summary>
    ''' Creates a new destination item.
    ''' </summary>
    Public Function CreateNewDestinationItem(ByVal oldItem As ModbusCollection.ModbusItem, ByVal newID As Integer, ByVal newRegisterID As Integer) As ModbusCollection.ModbusItem
        With oldItem
          ' Every field except the item ID and register comes from oldItem, including
          ' BaseRegister.
          Return New ModbusCollection.ModbusItem(newID, .Name, .Description, newRegisterID, .SizeInBytes, _
                                                 .Type, .KeyType, .Category, .CategoryDesc, .CC, .RegisterSize, .Access, .SubItems, .BaseRegister)
        End With
    End Function

    ''' <summary>
    ''' Creates a new destination item.
    ''' </summary>
    ''' <param name="map">unmapped default map</param>
    ''' <param name="newRegisterID">optional value</param>
    Public Function CreateNewDestinationItem(ByVal newID As Integer, ByRef map As ModbusCollection, Optional ByVal newRegisterID As Integer = -1) As ModbusCollection.ModbusItem
        Dim newItem As ModbusCollection.ModbusItem = Nothing
        ' newID indexes the mapping names, so it must be 0 to 124. The stored value is
        ' compared as text with the reserved ID. "9874" gives a reserved item, other numeric
        ' text gives a copy of the item at or below that register, and non-numeric text
        ' returns Nothing.
        Dim regIDString As String = Me.GetSettingValue(newID)
        If regIDString = CStr(Me.GetDeviceRegisterID(ModbusMappingRules.RESERVED_REG_ID)) Then
            newItem = Me.CreateNewDestinationReservedItem(newID)
        ElseIf IsNumeric(regIDString) Then
            Dim regID As Integer = Me.GetRegisterID(CInt(regIDString))
            Dim oldBaseItem As ModbusCollection.ModbusItem = Me.GetBaseRegisterItem(regID, map)
            ' -1 keeps the register read from the setting; any other value places the copy at
            ' newRegisterID.
            If newRegisterID = -1 Then
                newRegisterID = regID
            End If
            If oldBaseItem IsNot Nothing Then
                newItem = Me.CreateNewDestinationItem(oldBaseItem, newID, newRegisterID)
            End If
        End If

        Return newItem
    End Function

    ''' <summary>
    ''' Gets the setting value based on the ID.
    ''' </summary>
    Public Function GetSettingValue(ByVal id As Integer) As String
        ' The List indexer throws ArgumentOutOfRangeException when id is outside the loaded
        ' names.
        Return Me._app.GetSettingValue(Me._mappingNames(id))
    End Function


#Region "Read and Save Methods"
    ''' <summary>
    ''' Reads setting from the device and saved the new values to the 
    ''' setting collection.
    ''' </summary>
    Private Function ReadSettings(ByVal status As IStatusView, ByVal settings As SettingsCollection) As Boolean
        Dim result As Boolean = False

        Try
            Dim settingNames As New ArrayList
            Dim info As String = String.Empty

            ' Keys are requested in slot order, and SaveDeviceValues relies on the reply
            ' coming back in that same order.
            For i As Integer = 0 To Me._mappingNames.Count - 1
                Dim settingKey As String = Me._app.GetSettingKey(Me._mappingNames(i))
                settingNames.Add(settingKey)
            Next

            info = "Reading Modbus Mappings"
            Dim deviceData() As SendDataEventArgs.DeviceData = Me._app.ReadDataFromDevice(settingNames, info)

            ' A Nothing reply returns False without advancing progress.
            If deviceData IsNot Nothing Then
                status.PerformProgressStep(-1)
                result = Me.SaveDeviceValues(deviceData, status, settings)
            End If

        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Write the settings to the device for now.
    ''' </summary>
    Private Function EditSettings(ByVal status As IStatusView) As Boolean
        Dim result As Boolean = False

        Try
            Dim settingNames As New ArrayList
            Dim values As New ArrayList
            Dim info As String = String.Empty

            For i As Integer = 0 To Me._mappingNames.Count - 1
                Dim settingName As String = Me._mappingNames(i)
                ' Values come from the application's current settings, so this sends what is
                ' held in memory.
                Dim settingValue As String = Me.GetSettingValue(i)
                Dim settingKey As String = Me._app.GetSettingKey(settingName)

                settingNames.Add(settingKey)
                values.Add(settingValue)
            Next

            info = "Editing Modbus Mappings"
            Dim useRetries As Boolean = False

            If Me._app.SaveAndSendDataToDevice(values, settingNames, status.ThisForm, info, False, False, False, True, useRetries, True) Then
                status.PerformProgressStep(-1)
                result = True
            End If

        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Initializes the mapping names
    ''' </summary>
    Private Sub InitMappingNames()
        Me._mappingNames.Clear()

        ' 0 to 124 gives 125 names, one for each register 9875 through 9999.
        For i As Integer = 0 To 124
            Dim name As String = String.Format("{0}.{1}", MAPPING_NAME_PREFIX, FormatUtils.Format(i, "000", "0"))
            Me._mappingNames.Add(name)
        Next
    End Sub

    ''' <summary>
    ''' Initializes the mapping items.
    ''' </summary>
    ''' <param name="databaseNameAndPath">database path and file name</param>
    ''' <param name="databaseStrings">database strings for language</param>
    Private Sub InitMappingItems(ByVal databaseNameAndPath As String, ByVal databaseStrings As IDatabaseStrings)
        Me._defaultMappingItems.LoadFromDatabase(databaseNameAndPath, databaseStrings)
    End Sub

    ''' <summary>
    ''' Saves data from the device data to memory.
    ''' </summary>
    ''' <param name="deviceData">data to save</param>
    ''' <param name="status">a status view for progress</param>
    ''' <param name="settings">the settings file</param>
    Private Function SaveDeviceValues(ByVal deviceData() As SendDataEventArgs.DeviceData, ByVal status As IStatusView, ByVal settings As SettingsCollection) As Boolean
        Dim values As New ArrayList

        ' Values stay in reply order, so entry i is saved under mapping name i.
        For i As Integer = 0 To deviceData.Length - 1
            values.Add(deviceData(i).Value)
        Next

        Dim result As Boolean = Me.SaveDataToMemory(values, settings)
        status.PerformProgressStep(-1)

        Return result
    End Function

    ''' <summary>
    ''' Saves data to memory or a setting file.
    ''' </summary>
    Private Function SaveDataToMemory(ByVal values As ArrayList, ByVal settings As SettingsCollection) As Boolean
        Dim result As Boolean = True

        Try
            ' values needs an entry for every mapping name. If it runs short, the index error
            ' is caught and False is returned, but names before that point stay saved.
            ' Existing names are updated and missing ones are added.
            For i As Integer = 0 To Me._mappingNames.Count - 1
                If settings.ContainsKey(Me._mappingNames(i)) Then
                    settings.SaveSetting(Me._mappingNames(i), values(i).ToString)
                Else
                    settings.Add(Me._mappingNames(i), values(i).ToString)
                End If
            Next
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

#End Region 'Read and Save

    ''' <summary>
    ''' To be called after the ComputerCode has been set.
    ''' </summary>
    Public Sub AdjustModbusSettingsForCC()
        Dim modbusRegID As String
        Dim registerID As Integer
        Dim userSelectedRegisters As New List(Of Integer)

        ' Every mapping setting must hold numeric text, because CInt throws otherwise and
        ' nothing here catches it.
        For i As Integer = 0 To Me._mappingNames.Count - 1
            modbusRegID = Me._app.GetSettingValue(Me._mappingNames.Item(i))
            registerID = Me.GetRegisterID(CInt(modbusRegID))
            userSelectedRegisters.Add(registerID)
        Next

        Dim firstIndex As Integer
        Dim regSize As Integer
        For Each item As ModbusCollection.ModbusItem In Me.DefaultMappingItems.Values
            ' Only items whose base register appears in a slot are checked. A slot pointing
            ' into the middle of a multi-register item does not match.
            If userSelectedRegisters.Contains(item.Register) Then 'this item is selected
                regSize = item.RegisterSize 'how many places will the reg take?
                If Not (Me._app.CustomAppRules.CCIsIncludedInCCField(item.CC, Me._app.ActiveCCData, "")) Then
                    'the CC is not selected
                    firstIndex = userSelectedRegisters.IndexOf(item.Register) 'where does the item begin?
                    For y As Integer = 0 To regSize - 1 'for how many places are we here?
                        'that is the number of indexes that we will have to write reserved registers to.
                        Me._app.SaveSetting(Me._mappingNames(firstIndex + y), CStr(ModbusMappingRules.RESERVED_REG_ID))
                    Next
                End If
            End If
        Next ' item
    End Sub

End Class ' ModbusMappingRules
