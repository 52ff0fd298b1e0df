' Loads screen-object definitions and their lookup tables from the main database, then builds and
' caches per-device ScreenObjectItem instances on demand for screen controls. LoadScreenObjects
' resets all state and loads the compatibility objects. It then reads ObjectDefinitions,
' registering each setting key and name into the caller's collections, and the remaining tables in
' an order where each table resolves names against tables already loaded. The indexer maps a
' control ID through the compatibility objects, builds an item filtered by the device's CC data,
' and caches it under "controlID|CCValue". Initialize must supply the application before items are
' built, and nothing is returned until LoadScreenObjects has filled the definitions.
Option Strict On
Option Explicit On

Imports System.Collections.Concurrent
Imports System.Linq
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

<Serializable()>
Public Class ScreenObjectCollection

    ''' <summary>
    ''' Transfer orders below this value count as requiring a transfer order in
    ''' ScreenObjectItem.RequiresTransferOrder; this value itself and anything above it do not.
    ''' </summary>
    Public Const NO_TRANSFER_ORDER_VALUE As Integer = 32767

    ''' <summary>
    ''' Excluded from serialization along with the rest of this instance's serialized state.
    ''' </summary>
    <NonSerialized()>
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ScreenObjectCollection")
    ''' <summary>
    ''' Set only by Initialize; CreateScreenObjectItem and GetObjectID call its CustomAppRules to
    ''' test CC inclusion, so it must be set before the indexer builds items.
    ''' </summary>
    Private _app As IApplication

    ''' <summary>
    ''' Filled from binaryPoints at the end of LoadScreenObjects and handed as raw combo strings to
    ''' items whose ControlSpecificData is "**ALLBINARYPOINTS**". LoadScreenObjects does not clear
    ''' them, so a load with binaryPoints Nothing keeps the previous values.
    ''' </summary>
    Private _allBPDescriptions As String
    Private _allBPIndices As String

    ''' <summary>
    ''' Loaded first in LoadScreenObjects, because both the definition loop and GetObjectID
    ''' translate between control IDs and object IDs through it.
    ''' </summary>
    Private _compatibilityObjects As New CompatibilityObjectCollection
    Private _configOptions As New List(Of ConfigOption)
    Private _conversionFactors As New List(Of ConversionFactor)

    ''' <summary>
    ''' Keys have the form "controlID|CCValue", so the same control gets a separate cached item for
    ''' each CC value; cleared by ClearCache and LoadScreenObjects.
    ''' </summary>
    Private ReadOnly _dictionary As New ConcurrentDictionary(Of String, ScreenObjectItem) 'concurrent dictionary to handle multitasked/threaded screens
    Private _displayFormats As New List(Of DisplayFormat)
    Private _displayRangeAttributes As New List(Of DisplayRangeAttribute)
    Private _listMappings As New List(Of ListMapping)
    Private _elementAttributes As New List(Of ElementAttribute)
    ''' <summary>
    ''' Keyed by ObjectID; a duplicate ObjectID in the table makes Add throw, which surfaces as
    ''' "Error Loading Object Definitions".
    ''' </summary>
    Private _objectDefinitions As New Dictionary(Of String, ObjectDefinition)
    Private _settingTypes As New List(Of SettingType)
    Private _strings As New List(Of Strings)
    Private _units As New List(Of Unit)
    ''' <summary>
    ''' Maps a setting name to its display name; GetUserSettingName falls back to the setting name
    ''' itself when no entry exists.
    ''' </summary>
    Private _userSettingNames As New Dictionary(Of String, String)

    Public Sub New()


    End Sub

    ''' <summary>
    ''' Must be called before the indexer is used to create items, since item creation reads
    ''' _app.CustomAppRules.
    ''' </summary>
    Public Sub Initialize(app As IApplication)
        _app = app
    End Sub

    Public ReadOnly Property CompatibilityObjects As CompatibilityObjectCollection
        Get
            Return _compatibilityObjects
        End Get
    End Property

    'Retrieves ScreenObjectItem by control name and ccData

    Default Public Property Item(controlID As String, ccData As DeviceCCData) As ScreenObjectItem
        Get
            'Even though this is not a read, the indexer on this class works like a read-through cache.
            Dim objectID As String = GetObjectID(controlID, ccData)

            ' Unknown object IDs return Nothing without touching the cache, so callers must test
            ' for Nothing.
            If _objectDefinitions.ContainsKey(objectID) Then

                Dim settingName As String =
                        _objectDefinitions(objectID).SettingName.Replace("#", "0")

                ' The cache key uses the caller's control ID, not the mapped object ID. For
                ' example, control "Main:txtDelay" with CCValue 12 gives "Main:txtDelay|12".
                Dim keyTypes As String = String.Format("{0}|{1}", controlID, ccData.CCValue)
                'screen object exists in the cache?
                If Not _dictionary.ContainsKey(keyTypes) Then
                    'if the screen object isnt in the cache, create it.
                    Dim newItem = CreateScreenObjectItem(objectID, ccData)
                    ' Two threads can both miss the cache and build an item; TryAdd keeps
                    ' whichever was stored first and ignores the other, so the lookup below hands
                    ' every caller the same stored instance.
                    _dictionary.TryAdd(keyTypes, newItem) 'add it to the cache.
                    'and also return the new screen object item.
                End If


                ' Reads back from the dictionary rather than returning newItem, so a lost TryAdd
                ' race still yields the cached instance.
                Return _dictionary(keyTypes)
            Else
                ' Also the result before LoadScreenObjects has run, since _objectDefinitions is
                ' then empty.
                Return Nothing
            End If
        End Get
        Set(value As ScreenObjectItem)
        End Set
    End Property

    ''' <summary>
    ''' Returns a new ArrayList snapshot of the cache keys in "controlID|CCValue" form; later cache
    ''' changes do not affect the returned list.
    ''' </summary>
    Public ReadOnly Property Keys As ArrayList
        Get
            Dim enumerator As System.Collections.IEnumerator = _dictionary.Keys.GetEnumerator
            Dim keyList As New ArrayList
            Do While enumerator.MoveNext
                keyList.Add(enumerator.Current.ToString)
            Loop
            Return keyList
        End Get
    End Property

    Public ReadOnly Property ElementAttributes As List(Of ElementAttribute)
        Get
            Return _elementAttributes
        End Get
    End Property

    Public ReadOnly Property ObjectDefinitions As Dictionary(Of String, ObjectDefinition)
        Get
            Return _objectDefinitions
        End Get
    End Property

    Public ReadOnly Property ListMappings As List(Of ListMapping)
        Get
            Return _listMappings
        End Get
    End Property

    Public ReadOnly Property Units As List(Of Unit)
        Get
            Return _units
        End Get
    End Property

    ''' <summary>
    ''' Forces every later indexer call to rebuild its item from the loaded tables; the loaded
    ''' tables themselves stay in place.
    ''' </summary>
    Public Sub ClearCache()
        _dictionary.Clear()
    End Sub

    ''' <summary>
    ''' Gets the user setting name.
    ''' </summary>
    ''' <param name="settingName">Name of the setting.</param>
    ''' <returns></returns>
    Public Function GetUserSettingName(settingName As String) As String
        ' Example: with an entry "Delay0" -> "Trip Delay" this returns "Trip Delay", while an
        ' unmapped "Delay1" is returned unchanged.
        If _userSettingNames.ContainsKey(settingName) Then
            Return _userSettingNames(settingName)
        End If
        Return settingName
    End Function

    ''' <summary>
    ''' True for GroupDeviceSetting, or for a HelpMessageOnly object whose key lists several
    ''' comma-separated keys. Because And evaluates both sides, settingKey.Contains runs for every
    ''' type except GroupDeviceSetting, so settingKey must not be Nothing there.
    ''' </summary>
    Public Shared Function IsGroupSetting(settingKey As String, objectType As ScreenObjectType) As Boolean
        Return objectType = ScreenObjectType.GroupDeviceSetting _
               OrElse (objectType = ScreenObjectType.HelpMessageOnly And settingKey.Contains(","))
    End Function

    ''' <summary>
    ''' Loads all the Screen Object records.
    ''' </summary>
    ''' <param name="mainDatabase"></param>
    ''' <param name="settingKeys"></param>
    ''' <param name="settingNames"></param>
    ''' <param name="databaseStrings"></param>
    ''' <param name="binaryPoints"></param>
    Public Sub LoadScreenObjects(mainDatabase As DataLibrary.MainDatabase, settingKeys As SettingKeyCollection, settingNames As SettingNameCollection, databaseStrings As IDatabaseStrings, binaryPoints As DataLibrary.BinaryPointCollection)

        ' Clears all cached items and tables, including the caller's settingKeys and settingNames,
        ' so a reload starts empty. If a table later fails, the tables loaded before it stay
        ' filled and the rest stay empty.
        _dictionary.Clear()
        _strings.Clear()
        _settingTypes.Clear()
        _configOptions.Clear()
        _displayFormats.Clear()
        _conversionFactors.Clear()
        _units.Clear()
        _displayRangeAttributes.Clear()
        _listMappings.Clear()
        _elementAttributes.Clear()
        _objectDefinitions.Clear()
        _userSettingNames.Clear()
        settingKeys.Clear()
        settingNames.Clear()

        'LoadCompatabilityObjects must be loaded before any settings are retrieved
        _compatibilityObjects.LoadCompatabilityObjects(mainDatabase)

        ' The order of the table loads below matters. Strings must precede Units (GetString),
        ' Types must precede ElementAttributes (GetSettingDataType), and DisplayFormats must
        ' precede DisplayRangeAttributes (GetDisplayFormatValue). ConversionFactors, Units,
        ' DisplayRangeAttributes and ElementAttributes must come in that order, because each looks
        ' up entries of the earlier lists by name.
        With mainDatabase

            Try
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("ObjectDefinitions"))

                    ' Each row becomes one ObjectDefinition and registers the setting keys and
                    ' names it covers in the caller's collections.
                    While dataReader.Read
                        Dim definition As New ObjectDefinition
                        definition.ObjectID = dataReader("ObjectID").ToString
                        definition.ObjectType = CType(dataReader("ObjectType"), ScreenObjectType)
                        definition.SettingName = dataReader("SettingName").ToString
                        definition.SettingKey = dataReader("SettingKey").ToString
                        definition.ElementAttribute = dataReader("ElementAttribute").ToString
                        definition.HelpAreaShortDescription = dataReader("HelpAreaShortDescription").ToString
                        definition.HelpAreaShortDescriptionID = CInt(dataReader("HelpAreaShortDescriptionID"))
                        definition.HelpFileID = CInt(dataReader("HelpFileID"))
                        definition.ControlSpecificData = dataReader("ControlSpecificData").ToString
                        definition.Description = dataReader("Description").ToString
                        definition.DescriptionID = CInt(dataReader("DescriptionID"))
                        definition.FullDescription = dataReader("FullDescription").ToString
                        definition.FullDescriptionID = CInt(dataReader("FullDescriptionID"))
                        definition.ReadAccess = CType(dataReader("ReadAccess"), ISecurity.AccessLevels)
                        definition.WriteAccess = CType(dataReader("WriteAccess"), ISecurity.AccessLevels)
                        definition.CCField = dataReader("CCField").ToString
                        ' DownloadOrder, UploadOrder and PrintSetting are converted from their
                        ' string form, so a null or non-numeric cell throws and aborts the whole
                        ' load.
                        definition.DownloadOrder = CInt(dataReader("DownloadOrder").ToString)
                        definition.UploadOrder = CInt(dataReader("UploadOrder").ToString)
                        definition.PrintSetting = CBool(dataReader("PrintSetting").ToString)
                        definition.ListMapping = dataReader("ListMapping").ToString
                        definition.SelectedListMapping = dataReader("SelectedListMapping").ToString
                        'Add Multi-Language Support Custom code

                        If Not databaseStrings Is Nothing Then
                            ' An ID of 0 or more replaces the database text with the
                            ' multi-language string; a negative ID keeps the text read from the
                            ' table.
                            If definition.DescriptionID >= 0 Then definition.Description = databaseStrings.GetMLString(definition.DescriptionID)
                            If definition.FullDescriptionID >= 0 Then definition.FullDescription = databaseStrings.GetMLString(definition.FullDescriptionID)
                            If definition.HelpAreaShortDescriptionID >= 0 Then definition.HelpAreaShortDescription = databaseStrings.GetMLString(definition.HelpAreaShortDescriptionID)
                        End If

                        ' The definition is stored before key registration, so a row that fails
                        ' during registration still leaves its definition in the dictionary.
                        _objectDefinitions.Add(definition.ObjectID, definition)

                        Dim controlID As String
                        'If the item has a controlID and is part of the compatibility objects, then we need to switch out the controlID for the old/original one (that the rest of the code expects).
                        If _compatibilityObjects.ContainsObjectIDKey(definition.ObjectID) Then
                            ' Compatible objects register under their older control ID, so
                            ' settingKeys and settingNames point at the ID the screens pass to the
                            ' indexer.
                            controlID = _compatibilityObjects.ItemByObjectID(definition.ObjectID).ControlID
                        Else
                            'Back-End/Code friendly ID.
                            controlID = definition.ObjectID
                        End If

                        ' A group definition expands into one entry per comma-separated key. For
                        ' example, SettingKey "K1,K2" with SettingName "Delay#" registers K1 as
                        ' "Delay0" (group 0) and K2 as "Delay1" (group 1). InsertSettingGroupInfo
                        ' produces the same pairs later.
                        If IsGroupSetting(definition.SettingKey, definition.ObjectType) Then
                            'Load multiple settings
                            Dim keyParts() = definition.SettingKey.Split(","c)
                            For ctr = 0 To keyParts.Length - 1
                                Dim newName As String = definition.SettingName.Replace("#", ctr.ToString)
                                ' Existing keys and names are not overwritten, so when two
                                ' definitions share a key or name, the first row read wins.
                                If Not settingKeys.ContainsKey(keyParts(ctr)) Then
                                    settingKeys.Add(keyParts(ctr), controlID, newName)
                                End If
                                If Not settingNames.ContainsKey(newName) Then
                                    settingNames.Add(newName, keyParts(ctr), controlID, ctr)
                                End If
                            Next
                        Else
                            'Load single setting
                            If Not settingKeys.ContainsKey(definition.SettingKey) Then
                                ' Single settings are registered with group index -1, which
                                ' distinguishes them from group entries numbered from 0.
                                settingKeys.Add(definition.SettingKey, controlID, definition.SettingName)
                            End If
                            If Not settingNames.ContainsKey(definition.SettingName) Then
                                settingNames.Add(definition.SettingName, definition.SettingKey, controlID, -1)
                            End If
                        End If
                    End While
                    dataReader.Close()
                End Using
            Catch ex As Exception
                ' Every table load wraps its failure in an exception naming the table and keeps
                ' the original as InnerException.
                Throw New Exception("Error Loading Object Definitions", ex)
            End Try

            Try
                ' Strings must be loaded before Units, whose abbreviations are resolved through
                ' GetString.
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("Strings"))

                    While dataReader.Read
                        Dim itm As New Strings
                        itm.Name = CStr(dataReader("Name"))
                        itm.English = CStr(dataReader("English"))
                        'Add Multi-Language Support Custom code
                        If Not databaseStrings Is Nothing Then
                            ' The English text is replaced by the multi-language string only when
                            ' EnglishStringID is 0 or more.
                            Dim StringID = CInt(dataReader("EnglishStringID"))
                            If StringID >= 0 Then itm.English = databaseStrings.GetMLString(StringID)
                        End If 'END Add Custom Code
                        _strings.Add(itm)
                    End While
                    dataReader.Close()
                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading Strings", ex)
            End Try

            Try
                ' SettingType entries map a type name to a DeviceDataType value for
                ' GetSettingDataType; this block's error message reads "Configuration Options".
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("Types"))

                    While dataReader.Read
                        Dim itm As New SettingType
                        itm.Name = CStr(dataReader("Name"))
                        itm.EnumValue = CInt(dataReader("EnumValue"))
                        _settingTypes.Add(itm)
                    End While
                    dataReader.Close()

                End Using

            Catch ex As Exception
                Throw New Exception("Error Loading Configuration Options", ex)
            End Try

            Try
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("ConfigOptions"))

                    While dataReader.Read
                        Dim itm As New ConfigOption
                        itm.Name = CStr(dataReader("Name"))
                        _configOptions.Add(itm)
                    End While
                    dataReader.Close()

                End Using

            Catch ex As Exception
                Throw New Exception("Error Loading Configuration Options", ex)
            End Try

            Try
                ' DisplayFormats must be loaded before DisplayRangeAttributes, which stores each
                ' format's PlatformEncoding in place of its name.
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("DisplayFormats"))

                    While dataReader.Read
                        Dim formatItem As New DisplayFormat
                        formatItem.Name = CStr(dataReader("Name"))
                        formatItem.Description = CStr(dataReader("Description"))
                        formatItem.PlatformEncoding = CStr(dataReader("PlatformEncoding"))
                        _displayFormats.Add(formatItem)
                    End While
                    dataReader.Close()
                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading Display Formats", ex)
            End Try

            Try
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("ConversionFactors"))

                    While dataReader.Read
                        Dim itm As New ConversionFactor
                        itm.Name = CStr(dataReader("Name"))
                        itm.Description = CStr(dataReader("Description"))
                        ' Numeric text passes through FormatUtils.SetDecimalSeparator before CDbl,
                        ' which parses using the current culture.
                        itm.ANumerator = CDbl((Utilities.FormatUtils.SetDecimalSeparator(CStr(dataReader("ANumerator")))))
                        itm.ADenominator = CDbl((Utilities.FormatUtils.SetDecimalSeparator(CStr(dataReader("ADenominator")))))
                        itm.BNumerator = CDbl((Utilities.FormatUtils.SetDecimalSeparator(CStr(dataReader("BNumerator")))))
                        itm.BDenominator = CDbl((Utilities.FormatUtils.SetDecimalSeparator(CStr(dataReader("BDenominator")))))
                        _conversionFactors.Add(itm)
                    End While
                    dataReader.Close()

                End Using

            Catch ex As Exception
                Throw New Exception("Error Loading Conversion Factors", ex)
            End Try

            Try
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("Units"))

                    While dataReader.Read
                        Dim conversionName As String = CStr(dataReader("Conversion"))
                        Dim unitItem As New Unit
                        unitItem.Name = CStr(dataReader("Name"))
                        ' An empty Abbreviation name gives an empty string silently; a name
                        ' missing from Strings shows a message box and also gives an empty string.
                        unitItem.Abbreviation = GetString(CStr(dataReader("Abbreviation")))
                        unitItem.UnitBase = CStr(dataReader("UnitBase"))
                        ' An empty Conversion name leaves Conversion unset; a name with no
                        ' matching factor sets it to Nothing through FirstOrDefault.
                        If conversionName <> String.Empty Then
                            unitItem.Conversion = _conversionFactors.Where(Function(conv) conv.Name = conversionName).FirstOrDefault
                        End If
                        _units.Add(unitItem)
                    End While
                    dataReader.Close()

                End Using

            Catch ex As Exception
                Throw New Exception("Error Loading Units", ex)
            End Try

            Try
                ' Each range row resolves its display format and unit by name, so DisplayFormats
                ' and Units must already be loaded.
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("DisplayRangeAttributes"))

                    While dataReader.Read
                        Dim unitName As String = CStr(dataReader("Unit"))
                        Dim rangeItem As New DisplayRangeAttribute
                        rangeItem.Group = CStr(dataReader("Group"))
                        rangeItem.Name = CStr(dataReader("Name"))
                        rangeItem.MinimumValue = CDbl((FormatUtils.SetDecimalSeparator(CStr(dataReader("MinimumValue")))))
                        rangeItem.MinimumInclusive = CBool(dataReader("MinimumInclusive"))
                        rangeItem.MaximumValue = CDbl((FormatUtils.SetDecimalSeparator(CStr(dataReader("MaximumValue")))))
                        rangeItem.MaximumInclusive = CBool(dataReader("MaximumInclusive"))
                        rangeItem.OutOfRange = CBool(dataReader("OutOfRange"))
                        ' A missing display format shows a message box during the load and stores
                        ' an empty encoding instead of failing.
                        rangeItem.DisplayFormats = GetDisplayFormatValue(CStr(dataReader("DisplayFormats")))
                        rangeItem.IxsatroEncoding = CStr(dataReader("IxsatroEncoding"))
                        If unitName <> String.Empty Then
                            rangeItem.Unit = _units.Where(Function(unt) unt.Name = unitName).FirstOrDefault
                        End If
                        _displayRangeAttributes.Add(rangeItem)
                    End While

                    dataReader.Close()

                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading Display Range Attributes", ex)
            End Try

            Try
                '.Open, .ReadData Stay here (For Loop calls twice, data is lost)
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("ElementAttributes"))

                    While dataReader.Read
                        Dim unitName1 As String = CStr(dataReader("Unit"))
                        Dim attributeItem As New ElementAttribute
                        attributeItem.Group = dataReader("Group").ToString
                        attributeItem.AttributeName = dataReader("Name").ToString
                        attributeItem.DataType = GetSettingDataType(CStr(dataReader("DataType")))
                        attributeItem.ConfigurationMembership = CStr(dataReader("ConfigurationMembership"))
                        attributeItem.Minimum = ConvertStringToNullableDouble(dataReader("Minimum").ToString)
                        attributeItem.Maximum = ConvertStringToNullableDouble(dataReader("Maximum").ToString)
                        attributeItem.Increment = ConvertStringToNullableDouble(dataReader("Increment").ToString)
                        attributeItem.ZeroDisable = CBool(dataReader("ZeroDisable").ToString)
                        attributeItem.CCField = dataReader("CCField").ToString
                        ' The column list is scanned instead of reading "DeviceScalingFactor"
                        ' directly, so tables without that column still load. When the column is
                        ' present and not empty its value is converted with CInt; otherwise
                        ' DeviceScalingFactor keeps its default.
                        For column As Integer = 0 To dataReader.FieldCount - 1
                            If dataReader.GetName(column) = "DeviceScalingFactor" AndAlso dataReader(column).ToString <> String.Empty Then attributeItem.DeviceScalingFactor = CInt(dataReader(column))
                        Next
                        ' Collects every display range whose Group equals this row's
                        ' DisplayRangeAttribute value; no match gives an empty array, not Nothing.
                        attributeItem.DisplayRangeAttributes = (From itm In _displayRangeAttributes
                                                                Where itm.Group = dataReader("DisplayRangeAttribute").ToString).ToArray
                        If unitName1 <> String.Empty Then
                            attributeItem.Unit = _units.Where(Function(unt) unt.Name = unitName1).FirstOrDefault
                        End If
                        ' Adds through the public ElementAttributes property, which returns the
                        ' same _elementAttributes list.
                        ElementAttributes.Add(attributeItem)

                    End While
                    dataReader.Close()
                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading Element Attributes", ex)
            End Try

            Try
                ' List mappings are only stored here. CreateScreenObjectItem and SetComboData
                ' later select them by Name and filter them by CCField.
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("ListMapping"))

                    While dataReader.Read
                        Dim mappingItem As New ListMapping
                        mappingItem.Name = CStr(dataReader("Name"))
                        mappingItem.SortOrder = CInt(dataReader("SortOrder"))
                        mappingItem.Abbreviation = CStr(dataReader("Abbreviation"))
                        mappingItem.EnumValue = CStr(dataReader("EnumValue"))
                        mappingItem.Description = CStr(dataReader("Description"))
                        mappingItem.DescriptionID = CInt(dataReader("DescriptionID"))
                        mappingItem.CCField = CStr(dataReader("CCField"))
                        'Add Multi-Language Support Custom code
                        If Not databaseStrings Is Nothing Then
                            Dim StringID = CInt(dataReader("DescriptionID"))
                            If StringID >= 0 Then mappingItem.Description = databaseStrings.GetMLString(StringID)
                        End If
                        'END Add Custom Code
                        _listMappings.Add(mappingItem)
                    End While

                    dataReader.Close()

                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading List Mappings", ex)
            End Try

            Try
                Using dataReader = .ReadData(.ReadAllDataFromTableCommand("UserSettingNames"))

                    While dataReader.Read
                        ' A SettingName that repeats in this table makes the Add below throw,
                        ' which aborts the load as "Error Loading User Setting Names".
                        Dim itemKey = CStr(dataReader("SettingName"))
                        Dim itemValue = CStr(dataReader("UserSettingName"))
                        'Custom Multi-Language
                        If Not databaseStrings Is Nothing Then
                            Dim StringID = CInt(dataReader("UserSettingNameID"))
                            If StringID >= 0 Then itemValue = databaseStrings.GetMLString(StringID)
                        End If
                        'END Custom Code
                        _userSettingNames.Add(itemKey, itemValue)
                    End While

                    dataReader.Close()

                End Using
            Catch ex As Exception
                Throw New Exception("Error Loading User Setting Names", ex)
            End Try

            ' Without binaryPoints, items using "**ALLBINARYPOINTS**" get whatever BP strings an
            ' earlier load left behind, or Nothing.
            If Not binaryPoints Is Nothing Then
                _allBPIndices = binaryPoints.GetAllBPIndices
                _allBPDescriptions = binaryPoints.GetAllBPDescriptions
            End If

        End With

    End Sub

    ''' <summary>
    ''' An empty cell gives a Double? with no value, which means no limit is set; otherwise the text
    ''' is normalized and parsed. Example: "" gives Nothing and "2.5" gives 2.5.
    ''' </summary>
    Private Function ConvertStringToNullableDouble(value As String) As Double?

        If value <> String.Empty Then
            Return CDbl(Utilities.FormatUtils.SetDecimalSeparator(value))
        Else
            Return Nothing
        End If

    End Function

    Private Function CreateScreenObjectItem(objectID As String, ccData As DeviceCCData) As ScreenObjectItem
        ' Called only by the indexer after it has checked that objectID exists, so this lookup
        ' does not fail there.
        Dim objectRecord As ObjectDefinition = _objectDefinitions(objectID)
        Dim retObject As New ScreenObjectItem
        SetComboData(retObject, objectRecord, ccData)
        ' Keeps only the attributes of this definition's group whose CCField includes the
        ' connected device. AndAlso skips the CC test for rows of other groups.
        retObject.ElementAttributes = (From itm In _elementAttributes
                                       Where itm.Group = objectRecord.ElementAttribute AndAlso _app.CustomAppRules.CCIsIncludedInCCField(itm.CCField, ccData, "")).ToArray
        ' Filters list mappings the same way, so ListMappings holds only this device's entries,
        ' while SetComboData also keeps the full list in the All* arrays.
        retObject.ListMappings = (From itm In _listMappings
                                  Where itm.Name = objectRecord.ListMapping AndAlso _app.CustomAppRules.CCIsIncludedInCCField(itm.CCField, ccData, "")).ToArray
        retObject.ObjectID = objectRecord.ObjectID
        retObject.ObjectType = objectRecord.ObjectType
        retObject.SettingName = objectRecord.SettingName
        retObject.SettingKey = objectRecord.SettingKey
        retObject.HelpAreaShortDescription = objectRecord.HelpAreaShortDescription
        retObject.HelpAreaShortDescriptionID = objectRecord.HelpAreaShortDescriptionID
        retObject.HelpFileID = objectRecord.HelpFileID
        retObject.ElementAttributeName = objectRecord.ElementAttribute
        retObject.ControlSpecificData = objectRecord.ControlSpecificData
        retObject.Description = objectRecord.Description
        retObject.DescriptionID = objectRecord.DescriptionID
        retObject.ReadAccess = objectRecord.ReadAccess
        retObject.WriteAccess = objectRecord.WriteAccess
        retObject.CCField = objectRecord.CCField
        retObject.UploadOrder = objectRecord.UploadOrder
        retObject.DownloadOrder = objectRecord.DownloadOrder
        retObject.PrintSetting = objectRecord.PrintSetting
        retObject.ListMappingName = objectRecord.ListMapping
        ' With no matching attribute, the item is still returned and cached, but SettingDataType
        ' keeps its default value.
        If retObject.ElementAttributes.Length = 0 Then
            ' something is drastically wrong with the database!
            CustomMessageBoxController.ShowMessage(String.Format("The ElementAttribute '{0}' could not be found!", objectRecord.ElementAttribute), "", "IXSATROPlus®", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, False, True)
            Return retObject
        End If
        ' The first matching attribute in table order decides the item's data type.
        Dim firstAttribute As ElementAttribute = retObject.ElementAttributes(0)
        retObject.SettingDataType = firstAttribute.DataType

        Return retObject

    End Function

    ''' <summary>
    ''' Returns the PlatformEncoding of the first format with this name; a missing name shows a
    ''' message box and returns an empty string, so loading continues.
    ''' </summary>
    Private Function GetDisplayFormatValue(name As String) As String
        Dim treasure = (From d In _displayFormats Where d.Name = name).FirstOrDefault
        If Not treasure Is Nothing Then
            Return treasure.PlatformEncoding
        End If
        ' something is drastically wrong with the database!
        CustomMessageBoxController.ShowMessage(String.Format("The DisplayFormat '{0}' could not be found!", name), "", "IXSATROPlus®", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, False, True)
        Return String.Empty
    End Function

    ''' <summary>
    ''' Gets the screen object ID for the specified control name and control command data values.
    ''' </summary>
    ''' <param name="controlID">Name of the control.</param>
    ''' <param name="ccData">DeviceCCData object that identifies the current connected devices.</param>
    ''' <returns></returns>
    Private Function GetObjectID(controlID As String, ccData As DeviceCCData) As String
        ' Control IDs with no compatibility entry are used unchanged as the object ID.
        Dim objectID As String = controlID
        'Load backmapped ID for in the field backwards compatibility
        If _compatibilityObjects.ContainsControlIDKey(controlID) Then
            'Found the CompatObjectID property for the passed controlID, now we retrieve it.

            Dim compatObject As CompatibilityObjectCollection.CompatibilityObject =
                    _compatibilityObjects(controlID)
            ' The loop does not stop at a match, so the last entry whose CCField includes the
            ' device wins. If no entry matches, the control ID itself is returned.
            For i = 0 To compatObject.ObjectIDs.Count - 1
                If _app.CustomAppRules.CCIsIncludedInCCField(compatObject.ObjectIDs(i).CCField, ccData, "") Then
                    objectID = compatObject.ObjectIDs(i).ObjectID

                End If
            Next
        End If
        Return objectID
    End Function

    Private Function GetSettingDataType(typeName As String) As DeviceDataType
        ' Returns the EnumValue of the first type with this name, cast to DeviceDataType.
        Dim treasure = (From t In _settingTypes Where t.Name = typeName).FirstOrDefault
        If Not treasure Is Nothing Then
            Return CType(treasure.EnumValue, DeviceDataType)
        End If
        ' something is drastically wrong with the database!
        CustomMessageBoxController.ShowMessage(String.Format("The Type '{0}' could not be found!", typeName), "", "IXSATROPlus®", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, False, True)
        ' Returning Nothing from a function typed as an enum yields that enum's zero value.
        Return Nothing
    End Function

    Private Function GetString(name As String) As String
        ' An empty name is a valid "no string" case and returns without a message box.
        If String.IsNullOrEmpty(name) Then Return String.Empty
        Dim found = (From str In _strings Where str.Name = name).FirstOrDefault
        If Not found Is Nothing Then
            ' The English text is returned through ReplaceAscii rather than as stored.
            Return found.English.ReplaceAscii
        End If
        ' something is drastically wrong with the database!
        CustomMessageBoxController.ShowMessage(String.Format("The String '{0}' could not be found!", name), "", "IXSATROPlus®", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Asterisk, False, True)
        Return String.Empty
    End Function

    ''' <summary>
    ''' Fills the combo arrays of a new item from the list mappings named by the definition, or from
    ''' the BP strings for the special marker.
    ''' </summary>
    Private Sub SetComboData(workObject As ScreenObjectItem, objectRecord As ObjectDefinition,
                             ccData As DeviceCCData)
        ' The marker path copies the preloaded, already joined BP strings straight into the raw
        ' fields and exits, leaving AllComboDeviceData and AllComboProgramData unset.
        If objectRecord.ControlSpecificData = "**ALLBINARYPOINTS**" Then
            workObject.RawComboDeviceData = _allBPIndices
            workObject.RawComboProgramData = _allBPDescriptions
            Exit Sub
        End If

        ' The device lists collect every mapping entry, while the program lists collect only the
        ' entries selected below.
        Dim deviceDescriptions As New List(Of String)
        Dim deviceDataStrings As New List(Of String)
        Dim programStrings As New List(Of String)
        Dim programDataStrings As New List(Of String)

        ' Only the first matching entry is used from the SelectedListMapping filter below.
        Dim origListMappings = (From itm In _listMappings
                                Where itm.Name = objectRecord.ListMapping).ToArray
        ' A SelectedListMapping pins the combo to that one enum value without any CC test, and the
        ' All* arrays stay empty. If the value is not among the mappings, the combo arrays are
        ' empty too.
        If Not String.IsNullOrEmpty(objectRecord.SelectedListMapping) Then
            Dim mapping = (From itm In origListMappings
                           Where itm.EnumValue = objectRecord.SelectedListMapping).FirstOrDefault
            If Not mapping Is Nothing Then
                programDataStrings.Add(mapping.EnumValue)
                programStrings.Add(mapping.Description)
            End If
        Else
            ' Example: entries A (CCField includes the device) and B (excluded) give
            ' ComboDeviceData {"A"} and AllComboDeviceData {"A","B"}.
            For Each mappingEntry In origListMappings
                If _app.CustomAppRules.CCIsIncludedInCCField(mappingEntry.CCField, ccData, "") Then
                    'included in CCField, so add to lists.
                    programDataStrings.Add(mappingEntry.EnumValue)
                    programStrings.Add(mappingEntry.Description)
                End If

                'add everything to complete lists:
                deviceDataStrings.Add(mappingEntry.EnumValue)
                deviceDescriptions.Add(mappingEntry.Description)

            Next
        End If

        ' The combo setters join each array with commas into one string, so a value that itself
        ' contains a comma comes back as two entries.
        workObject.ComboDeviceData = programDataStrings.ToArray
        workObject.ComboProgramData = programStrings.ToArray
        workObject.AllComboDeviceData = deviceDataStrings.ToArray
        workObject.AllComboProgramData = deviceDescriptions.ToArray
    End Sub

    ''' <summary>
    ''' Values run HelpMessageOnly 0, ProgramSetting 1, GlobalDeviceSetting 2, GroupDeviceSetting 3,
    ''' SecuritySetting 4 and ProgramRTSetting 5, matching the integers stored in the ObjectType
    ''' column.
    ''' </summary>
    Public Enum ScreenObjectType
        HelpMessageOnly = 0
        ProgramSetting
        GlobalDeviceSetting
        GroupDeviceSetting
        SecuritySetting
        ProgramRTSetting
        ' Names a device plug-in uses for the device settings its list and number controls edit.
        ListControl = GlobalDeviceSetting
        ''' <summary>
        ''' These aliases share the values 2 and 3, so comparisons, IsDeviceSetting and
        ''' IsGroupSetting treat them exactly like GlobalDeviceSetting and GroupDeviceSetting.
        ''' </summary>
        IntegerControl = GroupDeviceSetting
    End Enum

    ''' <summary>
    ''' One row of the ObjectDefinitions table after multi-language substitution, kept per ObjectID
    ''' and copied into each ScreenObjectItem built from it.
    ''' </summary>
    Public Class ObjectDefinition
        Public Sub New()

        End Sub

        Public Property ObjectID As String

        Public Property ObjectType As ScreenObjectType

        ''' <summary>
        ''' For group settings, "#" stands for the group number and is replaced by 0, 1, 2 and so
        ''' on.
        ''' </summary>
        Public Property SettingName As String

        ''' <summary>
        ''' For group settings this is a comma-separated list with one key per group, in group
        ''' order.
        ''' </summary>
        Public Property SettingKey As String

        Public Property ElementAttribute As String

        Public Property HelpAreaShortDescription As String

        Public Property HelpAreaShortDescriptionID As Integer
        Public Property HelpFileID As Integer

        Public Property ControlSpecificData As String

        Public Property Description As String

        Public Property DescriptionID As Integer
        Public Property FullDescription As String

        Public Property FullDescriptionID As Integer

        Public Property ReadAccess As ISecurity.AccessLevels

        Public Property WriteAccess As ISecurity.AccessLevels

        Public Property CCField As String

        ''' <summary>
        ''' Compared with NO_TRANSFER_ORDER_VALUE through RequiresTransferOrder.
        ''' </summary>
        Public Property DownloadOrder As Integer

        Public Property UploadOrder As Integer

        Public Property PrintSetting As Boolean

        Public Property ListMapping As String
        ''' <summary>
        ''' When not empty, SetComboData limits the combo to the list-mapping entry whose EnumValue
        ''' equals this value.
        ''' </summary>
        Public Property SelectedListMapping As String


    End Class

    ''' <summary>
    ''' A per-device view of one object definition, built by CreateScreenObjectItem with attributes,
    ''' list mappings and combo values already filtered for the connected device's CC data.
    ''' </summary>
    <Serializable()>
    Public Class ScreenObjectItem

        Public Sub New()

        End Sub

        <NonSerialized()>
        Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.ScreenObjectCollection.ScreenObjectItem")

        'property that can be set to force use of ComboDeviceData and ComboProgramData.
        Public Property UsesCustomComboData As Boolean
        ''' <summary>
        ''' Holds only the attributes that match the device; the indexers and ElementAttribute below
        ''' read from this array and throw if it was never set.
        ''' </summary>
        Public Property ElementAttributes As ElementAttribute()
        Public Property ListMappings As ListMapping()
        'All combo strings are the complete list of combo values.
        Public Property AllComboDeviceData As String()
        Public Property AllComboProgramData As String()

        'custom set and get, so they can be used by AgC files.
        Private _comboDeviceData As String = String.Empty

        ''' <summary>
        ''' Backed by a single comma-joined string, so the array form and RawComboDeviceData are two
        ''' views of the same data.
        ''' </summary>
        Public Property ComboDeviceData As String()
            Get
                ' An empty backing string splits into one empty entry, so the getter never returns
                ' a zero-length array. Example: setting {} and reading back gives {""}, while
                ' {"1","2"} round-trips through "1,2".
                Return _comboDeviceData.Split(","c)
            End Get
            Set(value As String())
                _comboDeviceData = String.Join(",", value)
            End Set
        End Property

        Private _comboProgramData As String = String.Empty

        ''' <summary>
        ''' Backed by a single comma-joined string shared with RawComboProgramData.
        ''' </summary>
        Public Property ComboProgramData As String()
            Get
                ' The pattern matches a brace, a backslash, three digits and a closing brace;
                ' ReplaceAscii is applied to the entries only when at least one such sequence is
                ' present.
                Dim ascRegex As New System.Text.RegularExpressions.Regex("{\\(?<ascii>\d{3})}")
                If ascRegex.IsMatch(_comboProgramData) Then
                    Dim arrFormated = _comboProgramData.Split(","c)
                    For index = 0 To arrFormated.Length - 1
                        arrFormated(index) = arrFormated(index).ReplaceAscii
                    Next
                    Return arrFormated
                Else
                    Return _comboProgramData.Split(","c)
                End If
            End Get
            Set(value As String())
                _comboProgramData = String.Join(",", value)
            End Set
        End Property

        ''' <summary>
        ''' Reads and writes the joined string directly. Text set here must be comma-separated for
        ''' ComboProgramData to split it into entries.
        ''' </summary>
        Public Property RawComboProgramData As String
            Get
                Return _comboProgramData
            End Get
            Set(value As String)
                _comboProgramData = value
            End Set
        End Property

        ''' <summary>
        ''' Same raw access for the device values. The "**ALLBINARYPOINTS**" path in SetComboData
        ''' fills both fields through these raw setters.
        ''' </summary>
        Public Property RawComboDeviceData As String
            Get
                Return _comboDeviceData
            End Get
            Set(value As String)
                _comboDeviceData = value
            End Set
        End Property

        Public Property ComboProgramDataID As Integer

        Public ReadOnly Property ControlName As String
            Get
                'ObjectID = "<Screen/Tab pathname in filetree>:<control name>"
                Dim arr = ObjectID.Split(":"c)
                ' Only an ID with exactly one colon yields a name. Example: "Settings:txtDelay"
                ' gives "txtDelay", while "txtDelay" or "a:b:c" give an empty string.
                If arr.Length = 2 Then
                    Return arr(1)
                End If
                Return String.Empty
            End Get
        End Property
        Public Property HelpAreaShortDescription As String
        Public Property HelpAreaShortDescriptionID As Integer
        Public Property HelpFileID As Integer

        Public Property IsDirty As Boolean

        Public Property ObjectID As String

        Public Property ObjectType As ScreenObjectType
        Public Property ListMappingName As String
        Public Property ElementAttributeName As String

        ''' <summary>
        ''' With no membership given, this returns the first attribute, or Nothing when there
        ''' are none. A membership with no match returns Nothing and logs at verbose level.
        ''' </summary>
        ''' <summary>The element attribute of a configuration membership (ElementAttribute by index).</summary>
        Default Public ReadOnly Property Item(configurationMembership As String) As ElementAttribute
            Get
                ' A Nothing membership is passed on as an empty one, so it returns the first
                ' attribute.
                Return ElementAttribute(If(configurationMembership, String.Empty))
            End Get
        End Property

        Public ReadOnly Property ElementAttribute(Optional configurationMembership As String = "") As ElementAttribute
            Get
                ' An empty membership returns the first attribute in array order, which is the
                ' same attribute CreateScreenObjectItem used for SettingDataType.
                If configurationMembership = String.Empty Then Return (From itm In ElementAttributes Select itm).FirstOrDefault
                Dim treasure = (From itm In ElementAttributes
                                Where itm.ConfigurationMembership = configurationMembership).FirstOrDefault
                If Not treasure Is Nothing Then
                    Return treasure
                Else
                    log.Verbose("ElementAttribute could not be found for the supplied ConfigurationMembership")
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>The element attribute at an index (soi(0): the first attribute's range).</summary>
        Default Public ReadOnly Property Item(index As Integer) As ElementAttribute
            Get
                ' Indexes the array directly, so an index outside ElementAttributes throws instead
                ' of returning Nothing.
                Return ElementAttributes(index)
            End Get
        End Property

        ''' <summary>The element attribute at an index (a numeric setting's range and scaling).</summary>
        Public ReadOnly Property NumericAttribute(index As Integer) As ElementAttribute
            Get
                ' Identical lookup to the integer indexer and subject to the same bounds.
                Return ElementAttributes(index)
            End Get
        End Property

        Public Property SettingName As String
        Public Property SettingDataType As DeviceDataType
        Public Property Description As String
        Public Property DescriptionID As Integer
        Public Property SettingKey As String
        Public Property ReadAccess As ISecurity.AccessLevels
        Public Property WriteAccess As ISecurity.AccessLevels
        Public Property CCField As String
        Public Property UploadOrder As Integer
        Public Property DownloadOrder As Integer
        Public Property PrintSetting As Boolean

        Public Property ControlSpecificData As String

        Public Function GetGroupNumber(settingName As String) As Integer
            Dim ret As Integer = -1
            If IsGroupSetting() Then
                If settingName.Contains(".Group") Then
                End If
            End If
            Return ret
        End Function

        Public Function IsDeviceSetting() As Boolean
            ' Example: GlobalDeviceSetting, GroupDeviceSetting and their aliases ListControl and
            ' IntegerControl give True; ProgramSetting gives False.
            Return IsDeviceSetting(ObjectType)
        End Function

        Public Shared Function IsDeviceSetting(objectType As ScreenObjectType) As Boolean
            Return objectType = ScreenObjectType.GlobalDeviceSetting _
                Or objectType = ScreenObjectType.GroupDeviceSetting
        End Function

        ''' <summary>
        ''' Uses the same rule as the load, so an item counts as a group setting exactly when
        ''' LoadScreenObjects expanded its keys per group.
        ''' </summary>
        Public Function IsGroupSetting() As Boolean
            Return ScreenObjectCollection.IsGroupSetting(SettingKey, ObjectType)
        End Function

        Public Function IsSecuritySetting() As Boolean
            Return ObjectType = ScreenObjectType.SecuritySetting
        End Function

        Public Shared Function IsSecuritySetting(objectType As ScreenObjectType) As Boolean
            Return objectType = ScreenObjectType.SecuritySetting
        End Function

        ''' <summary>
        ''' Example: an order of 5 gives True, while NO_TRANSFER_ORDER_VALUE or any larger order
        ''' gives False.
        ''' </summary>
        Public Shared Function RequiresTransferOrder(order As Integer) As Boolean
            If order < NO_TRANSFER_ORDER_VALUE Then Return True
            Return False
        End Function

        ''' <summary>
        ''' Every object type except HelpMessageOnly counts as having a setting item, including
        ''' ProgramSetting and SecuritySetting.
        ''' </summary>
        Public Function HasValidSettingItem() As Boolean
            Return (
                    Not (ObjectType = ScreenObjectType.HelpMessageOnly)
                   )
        End Function

        ''' <summary>
        ''' Given a setting group number, this function will return the proper setting name
        ''' and setting key for a control.
        ''' </summary>
        ''' <param name="settingKey">Setting key for the control</param>
        ''' <param name="settingName">Setting name for the control</param>
        ''' <param name="settingGroup">Setting group to control</param>
        Public Sub InsertSettingGroupInfo(ByRef settingKey As String, ByRef settingName As String,
                                          settingGroup As Integer)
            ' Builds the same name and key pair that LoadScreenObjects registered for this group.
            ' Example: SettingKey "K1,K2", SettingName "Delay#", group 1 gives "Delay1" and "K2".
            ' A group at or beyond the number of keys throws IndexOutOfRangeException.
            If IsGroupSetting() Then
                settingName = Me.SettingName.Replace("#", settingGroup.ToString())
                settingKey = Me.SettingKey.Split(","c)(settingGroup)
            Else
                ' Non-group items ignore settingGroup and return their stored key and name
                ' unchanged.
                settingKey = Me.SettingKey
                settingName = Me.SettingName
            End If
        End Sub

        ''' <summary>
        ''' Given a setting group number, this function will return the proper setting name
        ''' and setting key for a control.
        ''' </summary>
        ''' <param name="settingName">Setting name for the control</param>
        ''' <param name="settingGroup">Setting group to control</param>
        Public Sub InsertSettingGroupInfo(ByRef settingName As String, settingGroup As Integer)
            ' Produces the name only, with the same "#" substitution as the overload above; no key
            ' list is indexed, so an out-of-range group does not throw here.
            If IsGroupSetting() Then
                settingName = Me.SettingName.Replace("#", settingGroup.ToString())
            Else
                settingName = Me.SettingName
            End If
        End Sub
    End Class
End Class
