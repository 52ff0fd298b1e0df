Imports Basler.Utilities.Types
Imports System.Text
Imports Basler.Utilities
Imports Basler.DeviceDataLibrary.DataObjects

''' <summary>
''' Serializing this object also serializes the GetString target and any SettingAdded
''' subscribers, so those must be serializable too.
''' </summary>
<Serializable()> _
Public Class SettingsContainer

#Region "GetStringDelegate"
    'Delegate to return string resources based on stringID and language
    Public Delegate Function GetStringDelegate(ByVal stringID As String, ByVal langID As String) As String
#End Region

#Region "SettingAddedEventHandler"
    'Event Handler for when a setting has been added the the _bcSettings list
    Public Delegate Sub SettingAddedEventHandler(ByVal setting As SettingProperties)
    ''' <summary>
    ''' Raised once per saved setting, after its key, name and lists are final.
    ''' </summary>
    Public Event SettingAdded As SettingAddedEventHandler
#End Region

#Region "Private Variables"
    Dim _tables As Dictionary(Of String, DataTable)
    Dim _settingElements As New ArrayList
    Dim _getString As GetStringDelegate
    Dim _productName As String
    Dim _bcSettings As ArrayList
    Dim _setting As SettingProperties
    Dim _isSettingOkToSave As Boolean = False
#End Region

#Region "Public Properties"
    Public ReadOnly Property AllSettings() As ArrayList
        Get
            Return _bcSettings
        End Get
    End Property

    Public ReadOnly Property CurrentSetting() As SettingProperties
        Get
            Return _setting
        End Get
    End Property

    Public ReadOnly Property IsSettingOkToSave() As Boolean
        Get
            Return _isSettingOkToSave
        End Get
    End Property

    Public Property GetString() As GetStringDelegate
        Get
            Return _getString
        End Get
        Set(ByVal value As GetStringDelegate)
            _getString = value
        End Set
    End Property
#End Region


#Region "Shared Functions"
    Public Shared Function GetUnit(ByVal value As Object, ByVal unitsTable As DataTable, Optional ByVal conversionFactorsTable As DataTable = Nothing) As UnitAttribute
        Dim outObject As UnitAttribute = Nothing
        Dim check As Boolean = True

        ' Is it a database null, if so don't continue converting it!
        If IsDBNull(value) Then
            check = False
        End If

        ' Is it a 'No Unit', if so don't continue converting it!
        If check Then
            ' CType to String throws if value is neither a string nor convertible to one.
            If CType(value, String) = "No Unit" Then
                check = False
            End If
        End If

        If check Then
            ' Row 0 is never examined; matching starts at index 1. The first row whose Name
            ' equals value wins. No match, DBNull or "No Unit" all return Nothing.
            For x As Integer = 1 To unitsTable.Rows.Count - 1
                ' Set the Row from the Units table
                Dim unitsRow As DataRow = unitsTable.Rows(x)
                Dim name As String = CStr(unitsRow.Item("Name"))

                ' Does the Unit Name in the first column match our value
                If name = CType(value, String) Then
                    ' Yes, set the display attribute object which we will return
                    outObject = New UnitAttribute
                    With outObject
                        .Name = name
                        .Abbreviation = IIf(IsDBNull(unitsRow.Item("Abbreviation")), "", unitsRow.Item("Abbreviation"))
                        .UnitBase = IIf(IsDBNull(unitsRow.Item("UnitBase")), "", unitsRow.Item("UnitBase"))
                        If conversionFactorsTable Is Nothing Then
                            .Conversion = Nothing
                        Else
                            ' IIf always calls GetConversionFactors, even for DBNull. It
                            ' returns Nothing in that case, so the result is the same.
                            .Conversion = IIf(IsDBNull(unitsRow.Item("Conversion")), Nothing, GetConversionFactors(unitsRow.Item("Conversion"), conversionFactorsTable))
                        End If
                    End With

                    ' We can exit the loop.
                    Exit For
                End If
            Next
        End If
        Return outObject
    End Function

    Public Shared Function GetConversionFactors(ByVal value As Object, ByVal conversionFactorsTable As DataTable) As ConversionFactorAttribute
        Dim outObject As ConversionFactorAttribute = Nothing
        Dim check As Boolean = True

        ' Is it a database null, if so don't continue converting it!
        If IsDBNull(value) Then
            check = False
        End If

        If check Then
            ' Row 0 is skipped. The first name match wins, and no match returns Nothing.
            For x As Integer = 1 To conversionFactorsTable.Rows.Count - 1
                ' Set the Row from the DisplayAttributes table
                Dim conversionRow As DataRow = conversionFactorsTable.Rows(x)
                Dim name As String = CStr(conversionRow.Item("Name"))

                ' Does the Conversion Factor Name in the first column match our value
                If name = CType(value, String) Then
                    ' Yes, set the conversion factor attribute object which we will return
                    outObject = New ConversionFactorAttribute
                    With outObject
                        .Name = name
                        .Description = IIf(IsDBNull(conversionRow.Item("Description")), "", conversionRow.Item("Description"))
                        .ANumerator = IIf(IsDBNull(conversionRow.Item("ANumerator")), "", conversionRow.Item("ANumerator"))
                        .ADenominator = IIf(IsDBNull(conversionRow.Item("ADenominator")), "", conversionRow.Item("ADenominator"))
                        .BNumerator = IIf(IsDBNull(conversionRow.Item("BNumerator")), "", conversionRow.Item("BNumerator"))
                        .BDenominator = IIf(IsDBNull(conversionRow.Item("BDenominator")), "", conversionRow.Item("BDenominator"))
                    End With

                    ' We can exit the loop.
                    Exit For
                End If
            Next
        End If

        Return outObject
    End Function
#End Region

#Region "Public Methods"
    Public Sub New(ByVal tables As Dictionary(Of String, DataTable), ByVal getString As GetStringDelegate, ByVal productName As String)
        _tables = tables
        _getString = getString
        _productName = productName
    End Sub

    ''' <summary>
    ''' This must run before Add or SaveSetting, since the list is Nothing until then. Calling
    ''' it again discards earlier settings.
    ''' </summary>
    Public Sub Initialize()
        _bcSettings = Nothing
        _bcSettings = New ArrayList
    End Sub

    Public Sub Finished()
        ' The flag is only reported through IsSettingOkToSave. SaveSetting does not check it,
        ' and both SaveSetting and CreateNewSetting reset it.
        _isSettingOkToSave = True
    End Sub

    Public Sub Add(ByVal setting As SettingProperties)
        _bcSettings.Add(setting)
    End Sub

    ''' <summary>
    ''' deviceObj must not be Nothing. SettingGroups is the device object's own collection, not
    ''' a copy.
    ''' </summary>
    Public Sub CreateNewSetting(ByVal name As String, ByVal deviceObj As DeviceObject, Optional ByVal description As String = "")
        _setting = Nothing
        _setting = New SettingProperties
        _isSettingOkToSave = False

        _setting.SettingName = name
        _setting.DeviceObject = deviceObj
        _setting.SettingGroups = deviceObj.SettingGroups

        ' FullDescription is set only when a description is given. Otherwise it keeps the
        ' SettingProperties default.
        If description <> String.Empty Then
            _setting.Description = description
            _setting.FullDescription = String.Format("{0} {1}", deviceObj.FullDescription, description)
        End If

        ' A new list is created rather than cleared, because the previously saved setting
        ' still holds the old list through Elements.
        _settingElements = Nothing
        _settingElements = New ArrayList
    End Sub

    Public Sub SaveSetting()
        ' Final elements are applied before the add, so the stored object already carries its
        ' final key, name and lists.
        SetFinalElements()
        _bcSettings.Add(_setting)

        _isSettingOkToSave = False
    End Sub

    'Not sure if this is needed???
    Public Sub HandleDigitalPoints()
    End Sub

    Public Sub HandleElement(ByVal columnName As String, ByVal value As Object)
        ' Column names are compared case-insensitively, and unknown columns are ignored. CStr
        ' of DBNull throws, so the text columns need a value. CreateNewSetting must have run
        ' first.
        Select Case columnName.ToUpper
            Case Is = "ELEMENTATTRIBUTES"
                ' This can run more than once per setting. Each call appends to the same
                ' element list.
                AddElementAttributes(value)
            Case Is = "ELEMENTTYPES"
                _setting.ElementType = CStr(value).Trim
            Case Is = "READACCESSLEVELS"
                SetAccessLevel(value, AccessTypes.Read)
            Case Is = "WRITEACCESSLEVELS"
                SetAccessLevel(value, AccessTypes.Write)
            Case Is = "IXSATROPROPERTY"
                ' A blank value keeps the name given to CreateNewSetting and leaves
                ' HasCommonKey unchanged.
                If CStr(value).Trim <> String.Empty Then
                    _setting.SettingName = CStr(value).Trim
                    _setting.HasCommonKey = True
                End If
            Case Is = "DISABLE"
                _setting.DisableValue = CStr(value).Trim
            Case Is = "DATATYPE"
                SetDataType(value)
            Case Is = "LISTMAPPING"
                SetListMapping(value)
        End Select
    End Sub

    Private Function GetTypedValue(ByVal value As Object) As String
        'need to handle the value as a specific type.  I'm going to guess that
        'we need to be casting to an Integer or String data type only
        Return CStr(value)
    End Function
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' The SettingAdded event is raised here, before SaveSetting adds the setting to
    ''' AllSettings. Handlers therefore do not yet see it in that list.
    ''' </summary>
    Private Sub SetFinalElements()
        ' With no elements, the setting keeps whatever Min, Max and other limits were set
        ' before. Elements is left unassigned.
        If _settingElements IsNot Nothing AndAlso _settingElements.Count > 0 Then
            'do whatever is necessary to array list where the setting has more than one element
            SetElementAttributes(_settingElements)
            _setting.Elements = _settingElements
        End If

        'Set NumZeroAllowed based on DisableValue
        _setting.NumZeroAllowed = IsNumZeroAllowed()

        'Setting Groups
        If _setting.DeviceObject.ExecutionGroup = ExecutionGroupType.SettingGroupType Then
            'This is a setting group table
            Dim groupKey As Integer = CInt(_setting.Key)
            Dim strKeys = New StringBuilder
            For Each settingGroup As SettingGroup In _setting.SettingGroups
                'This table is for configuration of setting groups
                Dim key As String = CStr(groupKey + settingGroup.KeyOffset)
                strKeys.Append(key)
                strKeys.Append(",")
            Next
            ' Example: key "100" with group offsets 0, 50 and 100 gives "100,150,200". Key
            ' must parse as an Integer, or CInt throws.
            _setting.Key = strKeys.ToString.TrimEnd(",".ToCharArray)
            ' The suffix is appended after any IXSATROPROPERTY rename, so the renamed value
            ' gets it too.
            _setting.SettingName &= ".Group#"
            _setting.ObjectType = ObjectTypes.SolarSettingGroup
        End If

        'Raise the SettingAdded event
        RaiseEvent SettingAdded(_setting)
    End Sub

    ''' <summary>
    ''' Returns True only when DisableValue is "TRUE" (any case) or "1" and Min is not a number
    ''' at or below 0. Example: Disable "1" with Min 5 gives True, but with Min 0 gives False,
    ''' since zero is already inside the range. DisableValue must not be Nothing.
    ''' </summary>
    Private Function IsNumZeroAllowed() As Boolean
        Dim numZeroAllowed As Boolean = False
        If _setting.DisableValue.Length > 0 Then
            If _setting.DisableValue.ToUpper = "TRUE" Or _setting.DisableValue = "1" Then
                numZeroAllowed = True
            End If
            'On some occasions disable is always the opposite of min (This gets into settings that allow you to type 0 even though the min key is greater than 0, but you can not type 0)
            If numZeroAllowed AndAlso IsNumeric(_setting.Min) AndAlso CDbl(_setting.Min) <= 0 Then
                numZeroAllowed = False
            End If
        End If

        Return numZeroAllowed
    End Function

    Private Sub AddElementAttributes(ByVal value As Object)
        'Set table that contains needed information as referenced by the name of the group (All tables follow a similar pattern)
        Dim tableName As String = "ElementAttributes"
        Dim groupTable As DataTable = _tables.Item(tableName)

        'loop through the rows and fine all the elementattributes
        For x As Integer = 1 To groupTable.Rows.Count - 1
            'Set the Row 
            Dim row As DataRow = groupTable.Rows(x)
            'Get Table name in which the Source/Details resides
            Dim groupName As String = CStr(row.Item("Group"))
            Dim qualifier As Integer = 0
            'Find our Source Table Row Name 
            If groupName = CType(value, String) Then
                qualifier += 1
                Dim setAttribute As New ElementAttributes
                With setAttribute
                    .Group = groupName
                    .Name = IIf(IsDBNull(row.Item("Name")), "", row.Item("Name"))
                    .DataTypeRef = IIf(IsDBNull(row.Item("DataType")), "", row.Item("DataType"))
                    .ConfigOptionsRef = IIf(IsDBNull(row.Item("ConfigurationMembership")), "", row.Item("ConfigurationMembership"))
                    .ListMappingRef = IIf(IsDBNull(row.Item("ListMapping")), "", row.Item("ListMapping"))
                    ' IIf evaluates both arguments, so GetUnit and GetDisplayRanges run even
                    ' for DBNull. Both return Nothing for DBNull, which keeps this from
                    ' throwing.
                    .Unit = IIf(IsDBNull(row.Item("Unit")), Nothing, GetUnit(row.Item("Unit")))
                    .DisplayRanges = IIf(IsDBNull(row.Item("DisplayRangeAttribute")), Nothing, GetDisplayRanges(row.Item("DisplayRangeAttribute")))
                    .DefaultValue = IIf(IsDBNull(row.Item("DefaultValue")), "", row.Item("DefaultValue"))
                    .Max = IIf(IsDBNull(row.Item("Maximum")), "", row.Item("Maximum"))
                    .Min = IIf(IsDBNull(row.Item("Minimum")), "", row.Item("Minimum"))
                    .Inc = IIf(IsDBNull(row.Item("Increment")), "", row.Item("Increment"))
                    .DisableValue = IIf(IsDBNull(row.Item("Disable")), "", row.Item("Disable"))
                    .IxsatroEncoding = String.Empty
                End With
                ' Any element with no membership is always kept. "PVInverter" elements are
                ' kept only for the one product name checked here. Elements with any other
                ' membership are kept for every product except that one.
                If setAttribute.ConfigOptionsRef <> String.Empty Then
                    'Skipping elements with a Config options reference
                    If setAttribute.ConfigOptionsRef = "PVInverter" Then
                        If _productName = "PCS-250" Then
                            _settingElements.Add(setAttribute)
                        End If
                    ElseIf _productName <> "PCS-250" Then
                        _settingElements.Add(setAttribute)
                    End If
                Else
                    _settingElements.Add(setAttribute)
                End If
            End If
        Next

    End Sub

    Private Sub SetElementAttributes(ByVal elements As ArrayList)
        Dim found As Boolean = False
        If elements.Count = 1 Then
            'Only 1 element so don't need to worry about the default key, disable=0
            Dim elementAttr As ElementAttributes = elements(0)
            With elementAttr
                If .Unit Is Nothing Then
                    _setting.Unit = ""
                Else
                    _setting.Unit = GetAbbreviationString(.Unit)
                End If
                _setting.Min = .Min
                _setting.Max = .Max
                _setting.Increment = .Inc
                _setting.DefaultValue = .DefaultValue
                If .DisplayRanges IsNot Nothing Then
                    'Setting DataTypes for Display
                    If _setting.ElementType = "Meter Data" AndAlso .DisplayRanges.Count > 0 Then
                        Dim numbers As Double
                        Dim conversionMult As Double
                        Dim displayAdd As Double
                        Dim conversionAdd As Double

                        Dim dRanges As IEnumerator = .DisplayRanges.GetEnumerator
                        Dim names As New StringBuilder
                        Dim values As New StringBuilder
                        _setting.ProgramList = ""
                        _setting.DeviceList = ""
                        While dRanges.MoveNext
                            Dim displayRange As DisplayRangeAttribute = CType(dRanges.Current, DisplayRangeAttribute)
                            With displayRange
                                ' Out-of-range rows are left out of the lists. Their encoding
                                ' is still checked below and can still set Format.
                                If Not displayRange.OutOfRange Then
                                    'Adding minimum values to the list
                                    names.Append(.Name)
                                    names.Append(",")
                                    values.Append(.MinValue)
                                    values.Append("|")
                                    'Adding MaxValue
                                    values.Append(.MaxValue)
                                    values.Append("|")
                                    'Adding minimum inclusivity
                                    values.Append(.MinInclusive.ToString)
                                    values.Append("|")
                                    'Adding maximum inclusivity
                                    values.Append(.MaxInclusive.ToString)
                                    values.Append("|")
                                    'Adding Multiplier
                                    If displayRange.Unit Is Nothing OrElse displayRange.Unit.Conversion Is Nothing Then
                                        'If the display unit has no conversion we are not changing units so set this to 1 
                                        numbers = 1
                                        'If the display unit has no conversion we are not changing units so set this to 0
                                        displayAdd = 0
                                    Else
                                        ' ANumerator/ADenominator and BNumerator/BDenominator
                                        ' must be numeric strings, or CDbl throws. A missing
                                        ' unit or conversion counts as multiplier 1 and offset
                                        ' 0.
                                        numbers = CDbl(displayRange.Unit.Conversion.ANumerator) / CDbl(displayRange.Unit.Conversion.ADenominator)
                                        displayAdd = CDbl(displayRange.Unit.Conversion.BNumerator) / CDbl(displayRange.Unit.Conversion.BDenominator)
                                    End If
                                    If elementAttr.Unit Is Nothing OrElse elementAttr.Unit.Conversion Is Nothing Then
                                        conversionMult = 1
                                        conversionAdd = 0
                                    Else
                                        conversionMult = CDbl(elementAttr.Unit.Conversion.ANumerator) / CDbl(elementAttr.Unit.Conversion.ADenominator)
                                        conversionAdd = CDbl(elementAttr.Unit.Conversion.BNumerator) / CDbl(elementAttr.Unit.Conversion.BDenominator)
                                    End If
                                    'Inorder to convert from one unit to the same unit but with a different scale 
                                    'the multiplier should be calculated by taking [multiplier of the unit we are 
                                    '*from*] divided by [multiplier of the unit we are converting *to*]. 
                                    Dim displayMult As Double = numbers / conversionMult
                                    'To convert from one unit to the same unit with a offset we need to properly setup the 
                                    'multiplier like so: (ConvberterFrom/ConvertTo).  This is the calculation in order to cancel
                                    'out the conversion on the other side so that they do not cancel each other out.
                                    'Then we must convert the offset to the target units as well.
                                    Dim displayOffset As Double = (numbers / conversionMult) * conversionAdd * -1 + displayAdd

                                    ' Each meter range entry is written as
                                    ' "min|max|minInclusive|maxInclusive|multiplier|offset|abbreviation".
                                    ' Entries are joined by commas. Example: a range of 0 to
                                    ' 1000 in a unit with A = 1/1000 and B = 0, for an element
                                    ' whose unit has no conversion, gives multiplier 0.001 and
                                    ' offset 0. With display A = 9/5 and B = 32/1 against an
                                    ' element with no conversion, the result is multiplier 1.8
                                    ' and offset 32.
                                    values.Append(displayMult.ToString)
                                    values.Append("|")
                                    values.Append(displayOffset.ToString)
                                    values.Append("|")
                                    ' The abbreviation is written only when both units exist.
                                    ' Otherwise the entry ends with a bare "|", so the field
                                    ' count per entry stays the same.
                                    If displayRange.Unit IsNot Nothing AndAlso elementAttr.Unit IsNot Nothing Then
                                        values.Append(GetAbbreviationString(displayRange.Unit))
                                    End If
                                    values.Append(",")
                                End If
                            End With
                            ' In this branch the loop does not stop at a match, so the last
                            ' range with an encoding decides Format.
                            If displayRange.IxsatroEncoding <> String.Empty Then
                                _setting.Format = displayRange.IxsatroEncoding.Trim("""".ToCharArray)
                                If _setting.ElementType = "Meter Data" Then
                                    _setting.Format = _setting.Format.Replace("R", "M")
                                Else
                                    _setting.Format = _setting.Format.Replace("#,##0", "#0")
                                End If
                                found = True
                            End If
                        End While
                        _setting.ProgramList = names.ToString.TrimEnd(",".ToCharArray)
                        _setting.DeviceList = values.ToString.TrimEnd(",".ToCharArray)
                        ' Limits are cleared because, for meter data, the per-range entries in
                        ' DeviceList carry them instead.
                        _setting.Min = ""
                        _setting.Max = ""
                        _setting.Increment = ""
                    ElseIf .DisplayRanges.Count > 0 Then
                        Dim numberConversion As Double
                        'Setting UnitsConversion
                        Dim dRanges As IEnumerator = .DisplayRanges.GetEnumerator
                        While dRanges.MoveNext
                            Dim displayRange As DisplayRangeAttribute = CType(dRanges.Current, DisplayRangeAttribute)
                            With displayRange
                                ' A DisplayUnit entry is added only for an in-range row where
                                ' both units exist and the unit names differ. Units with the
                                ' same name need no conversion.
                                If Not displayRange.OutOfRange AndAlso elementAttr.Unit IsNot Nothing AndAlso displayRange.Unit IsNot Nothing AndAlso displayRange.Unit.Name <> elementAttr.Unit.Name Then
                                    _setting.DisplayUnit &= CStr(GetAbbreviationString(displayRange.Unit)) & ","
                                    Dim conversionAdd As Double
                                    GetConversionValues(displayRange, elementAttr, numberConversion, conversionAdd)
                                    ' The written multiplier is the inverse of the
                                    ' display/element ratio. A ratio of 0.001 is written as
                                    ' 1000.
                                    _setting.DisplayUnit &= (1 / numberConversion).ToString & ","
                                    _setting.DisplayUnit &= (conversionAdd * -1).ToString & ","
                                    _setting.DisplayUnit &= "0|"
                                End If
                                If displayRange.IxsatroEncoding <> String.Empty Then
                                    _setting.Format = displayRange.IxsatroEncoding.Trim("""".ToCharArray)
                                    If _setting.ElementType = "Meter Data" Then
                                        _setting.Format = _setting.Format.Replace("R", "M")
                                    Else
                                        _setting.Format = _setting.Format.Replace("#,##0", "#0")
                                    End If
                                    found = True
                                    ' The first range with an encoding decides Format here,
                                    ' unlike the meter branch.
                                    Exit While
                                End If
                            End With
                        End While
                        ' Entries are "abbreviation,multiplier,offset,0" joined by "|". The
                        ' trailing "|" is trimmed.
                        _setting.DisplayUnit = _setting.DisplayUnit.TrimEnd("|".ToCharArray)
                    End If
                End If
            End With
        ElseIf elements.Count > 1 Then
            'Handling settings that have more than one element.  The first element should be taken as the value for the key DefaultValue
            Dim elementsEnum = elements.GetEnumerator
            Dim names As New StringBuilder
            Dim values As New StringBuilder
            Dim numZeroAllowed As Boolean = False
            ' The first element supplies DefaultValue. Unit is overwritten on every pass, so
            ' the last element's unit remains.
            Dim defaultValueElement As ElementAttributes = CType(elements(0), ElementAttributes)
            _setting.DefaultValue = defaultValueElement.DefaultValue
            While elementsEnum.MoveNext
                Dim element As ElementAttributes = CType(elementsEnum.Current, ElementAttributes)
                _setting.ProgramList = ""
                _setting.DeviceList = ""
                With element
                    ' ProgramList holds the element names. DeviceList holds "min|max|inc" per
                    ' element in the same order, both comma-joined. A name containing a comma
                    ' would shift the pairing.
                    names.Append(.Name)
                    names.Append(",")
                    values.Append(.Min)
                    values.Append("|")
                    values.Append(.Max)
                    values.Append("|")
                    values.Append(.Inc)
                    If .Unit Is Nothing Then
                        _setting.Unit = ""
                    Else
                        _setting.Unit = GetAbbreviationString(.Unit)
                    End If
                    values.Append(",")
                    ' Once an encoding has been found, later elements cannot change Format, so
                    ' the first element with one decides it.
                    If Not found AndAlso .DisplayRanges IsNot Nothing AndAlso .DisplayRanges.Count > 0 Then
                        Dim dRanges As IEnumerator = .DisplayRanges.GetEnumerator
                        While dRanges.MoveNext
                            Dim displayRange As DisplayRangeAttribute = CType(dRanges.Current, DisplayRangeAttribute)
                            If displayRange.IxsatroEncoding <> String.Empty Then
                                _setting.Format = displayRange.IxsatroEncoding.Trim("""".ToCharArray)
                                If _setting.ElementType = "Meter Data" Then
                                    _setting.Format = _setting.Format.Replace("R", "M")
                                Else
                                    _setting.Format = _setting.Format.Replace("#,##0", "#0")
                                End If
                                found = True
                                Exit While
                            End If
                        End While
                    End If
                    If Not numZeroAllowed Then
                        _setting.NumZeroAllowed = IsNumZeroAllowed()
                        numZeroAllowed = _setting.NumZeroAllowed
                    End If
                End With
            End While
            _setting.ProgramList = names.ToString.TrimEnd(",".ToCharArray)
            _setting.DeviceList = values.ToString.TrimEnd(",".ToCharArray)
        End If
    End Sub

    ''' <summary>
    ''' conversionMult becomes the display unit's A ratio divided by the element unit's A ratio,
    ''' and a unit without conversion counts as 1. Example: display 1/1000 against element 1/1
    ''' gives 0.001. Both units must be non-null; the only caller checks this.
    ''' </summary>
    Private Sub GetConversionValues(ByVal rangeAttr As DisplayRangeAttribute, ByVal attr As ElementAttributes, ByRef conversionMult As Double, ByRef conversionAdd As Double)
        Dim displayUnit1 As Double
        Dim displayUnit2 As Double
        Dim removeOffset1 As Double
        Dim removeOffset2 As Double
        With rangeAttr.Unit
            If .Conversion IsNot Nothing Then
                displayUnit1 = CType(.Conversion.ANumerator, Double) / CType(.Conversion.ADenominator, Double)
                removeOffset1 = (CType(.Conversion.BNumerator, Double) / CType(.Conversion.BDenominator, Double))
            Else
                displayUnit1 = 1
                removeOffset1 = 0
            End If
        End With
        With attr.Unit
            If .Conversion IsNot Nothing Then
                displayUnit2 = CType(.Conversion.ANumerator, Double) / CType(.Conversion.ADenominator, Double)
                removeOffset2 = (CType(.Conversion.BNumerator, Double) / CType(.Conversion.BDenominator, Double))
            Else
                displayUnit2 = 1
                removeOffset2 = 0
            End If
        End With
        'Scaled for form
        conversionMult = displayUnit1 / displayUnit2
        conversionAdd = displayUnit1 / displayUnit2 * -removeOffset2 + removeOffset1
    End Sub

    ''' <summary>
    ''' Access levels are read from the ListMapping table by Name, not by Group.
    ''' </summary>
    Private Sub SetAccessLevel(ByVal value As Object, ByVal accessType As AccessTypes)
        'Set table that contains needed information as referenced by the name of the group (All tables follow a similar pattern)
        Dim tableName As String = "ListMapping"
        Dim groupTable As DataTable = _tables.Item(tableName)

        For x As Integer = 1 To groupTable.Rows.Count - 1
            'Set the Row 
            Dim row As DataRow = groupTable.Rows(x)
            'Get Table name in which the Source/Details resides
            Dim groupName As String = CStr(row.Item("Name"))
            'Find our Source Table Row Name 
            If groupName = CType(value, String) Then
                ' Only the first row whose Name matches is used. EnumValue must convert to
                ' Integer.
                Select Case accessType
                    Case Is = AccessTypes.Read
                        _setting.ReadAccess = CInt(row.Item("EnumValue"))
                    Case Is = AccessTypes.Write
                        _setting.WriteAccess = CInt(row.Item("EnumValue"))
                End Select
                Exit For
            End If
        Next
    End Sub

    Private Sub SetDataType(ByVal value As Object)
        'Set table that contains needed information as referenced by the name of the group (All tables follow a similar pattern)
        Dim tableName As String = "Types"
        Dim groupTable As DataTable = _tables.Item(tableName)

        For x As Integer = 1 To groupTable.Rows.Count - 1
            'Set the Row 
            Dim row As DataRow = groupTable.Rows(x)
            'Get Table name in which the Source/Details resides
            Dim groupName As String = CStr(row.Item("Name"))
            'Find our Source Table Row Name 
            If groupName = CType(value, String) Then
                'This IXSATRO property is stored as a DataType.
                ' Get rid of " Type"
                Dim dataTypeName As String = groupName.Replace(" Type", "")
                ' Example: "Integer Type" is passed on as "Integer". Only the first exact
                ' match is used.
                _setting.DataType = CInt(GetDeviceDataType(dataTypeName, True))
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills ProgramList and DeviceList from every ListMapping row whose Group equals value.
    ''' </summary>
    Private Sub SetListMapping(ByVal value As Object)
        'Set table that contains needed information as referenced by the name of the group (All tables follow a similar pattern)
        Dim tableName As String = "ListMapping"
        Dim groupTable As DataTable = _tables.Item(tableName)
        Dim valueNames As New StringBuilder
        Dim enumValues As New StringBuilder
        Dim accepableValues As String
        Dim deviceValues As String

        ' Is it a database null, if so don't continue converting it!
        If Not IsDBNull(value) Then
            ' An empty reference leaves the lists and HasListMapping unchanged.
            If CStr(value) = String.Empty Then
                'Don't add an empty Listmapping 
                Exit Sub
            End If
            For x As Integer = 1 To groupTable.Rows.Count - 1
                'Set the Row 
                Dim row As DataRow = groupTable.Rows(x)
                'Get Table name in which the Source/Details resides
                Dim listMappingGroupName As String = CStr(row.Item("Group"))
                Dim description As Object = row.Item("Description")
                Dim valueName As Object = row.Item("Name")
                Dim enumValue As Object = row.Item("EnumValue")
                'Find our Source Table Row Name 
                If listMappingGroupName = CType(value, String) Then
                    Dim name As Object
                    'Finding the correct ListMapping name to use
                    If Not IsDBNull(description) Then
                        name = description
                    Else
                        name = valueName
                    End If
                    ' One matching row with no usable name or no EnumValue abandons the whole
                    ' mapping. Rows appended so far are dropped, and the lists are not set.
                    If IsDBNull(name) Or IsDBNull(enumValue) Then
                        Exit Sub
                    Else
                        valueNames.Append(name)
                        valueNames.Append(",")
                        enumValues.Append(CStr(enumValue))
                        enumValues.Append(",")
                    End If
                End If
            Next
            ' Names and enum values are parallel by position. Example: rows (Off, 0) and (On,
            ' 1) give "Off,On" and "0,1". If no row matches, both lists become empty and
            ' HasListMapping is still set.
            accepableValues = valueNames.ToString.TrimEnd(",".ToCharArray)
            deviceValues = enumValues.ToString.TrimEnd(",".ToCharArray)
            _setting.ProgramList = accepableValues
            _setting.DeviceList = deviceValues
            _setting.HasListMapping = True
        End If
    End Sub

    Private Function GetUnit(ByVal value As Object) As UnitAttribute
        Dim unitTable As DataTable = _tables.Item("Units")
        Dim conversionTable As DataTable = _tables.Item("ConversionFactors")
        Return GetUnit(value, unitTable, conversionTable)
    End Function

    Private Function GetConversionFactors(ByVal value As Object) As ConversionFactorAttribute
        Dim cTable As DataTable = _tables.Item("ConversionFactors")
        Return GetConversionFactors(value, cTable)
    End Function

    ''' <summary>
    ''' Collects every row whose Group equals value, skipping row 0.
    ''' </summary>
    Private Function GetDisplayRanges(ByVal value As Object) As ArrayList
        ' Is it a database null
        If IsDBNull(value) Then
            Return Nothing
        End If

        'Set table that contains needed information as referenced by the name of the group (All tables follow a similar pattern)
        Dim tableName As String = "DisplayRangeAttributes"
        Dim groupTable As DataTable = _tables.Item(tableName)
        ' With no matching rows the result is an empty list, not Nothing. Callers test Count.
        ' List order follows table order, which fixes the order of the meter lists.
        Dim displayRanges = New ArrayList

        'loop through the rows and collect and create the required DisplayRangeAttributes
        For x As Integer = 1 To groupTable.Rows.Count - 1
            'Set the Row 
            Dim row As DataRow = groupTable.Rows(x)
            'Get Table name in which the Source/Details resides
            Dim groupName As String = CStr(row.Item("Group"))
            'Find our Source Table Row Name 
            If groupName = CType(value, String) Then
                Dim dRange As New DisplayRangeAttribute
                With dRange
                    .Group = groupName
                    .Name = IIf(IsDBNull(row.Item("Name")), String.Empty, row.Item("Name"))
                    .MinValue = IIf(IsDBNull(row.Item("MinimumValue")), String.Empty, row.Item("MinimumValue"))
                    .MinInclusive = IIf(IsDBNull(row.Item("MinimumInclusive")), String.Empty, row.Item("MinimumInclusive"))
                    .MaxValue = IIf(IsDBNull(row.Item("MaximumValue")), String.Empty, row.Item("MaximumValue"))
                    .MaxInclusive = IIf(IsDBNull(row.Item("MaximumInclusive")), String.Empty, row.Item("MaximumInclusive"))
                    .OutOfRange = IIf(IsDBNull(row.Item("OutOfRange")), String.Empty, row.Item("OutOfRange"))
                    .DisplayFormat = IIf(IsDBNull(row.Item("DisplayFormats")), Nothing, GetDisplayFormat(row.Item("DisplayFormats")))
                    .Unit = IIf(IsDBNull(row.Item("Unit")), Nothing, GetUnit(row.Item("Unit")))
                    .IxsatroEncoding = IIf(IsDBNull(row.Item("IxsatroEncoding")), String.Empty, row.Item("IxsatroEncoding"))
                End With
                displayRanges.Add(dRange)
            End If
        Next
        Return displayRanges
    End Function

    Private Function GetDisplayFormat(ByVal value As Object) As DisplayFormatAttribute
        ' Is it a database null
        If IsDBNull(value) Then
            Return Nothing
        End If

        'Set table that contains needed information as referenced by the name of the group (All tables follow a similar pattern)
        Dim tableName As String = "ConversionFactors"
        Dim groupTable As DataTable = _tables.Item(tableName)

        'loop through the rows and collect and create the required DisplayRangeAttributes
        For x As Integer = 1 To groupTable.Rows.Count - 1
            'Set the Row 
            Dim row As DataRow = groupTable.Rows(x)
            'Get Table name in which the Source/Details resides
            Dim groupName As String = CStr(row.Item("Name"))
            'Find our Source Table Row Name 
            If groupName = CType(value, String) Then
                Dim displayFormat As New DisplayFormatAttribute
                With displayFormat
                    .Name = groupName
                    .Description = IIf(IsDBNull(row.Item("Description")), "", row.Item("Description"))
                    .PlatformEncoding = IIf(IsDBNull(row.Item("PlatformEncoding")), "", row.Item("PlatformEncoding"))
                End With
                ' The first row whose Name matches is returned. No match gives Nothing.
                Return displayFormat
            End If
        Next
        Return Nothing
    End Function

    Private Function GetAbbreviationString(ByVal unit As UnitAttribute) As String
        ' The abbreviation is always looked up in English, so _getString must be set. The
        ' listed results are replaced with "" or "Ohm".
        Dim convertedAbbreviation As String = _getString.Invoke(unit.Abbreviation, "English")
        Select Case convertedAbbreviation
            Case Is = "Â°"
                convertedAbbreviation = ""
            Case Is = "Î©", "O"
                convertedAbbreviation = "Ohm"
        End Select
        Return convertedAbbreviation
    End Function
#End Region
End Class
