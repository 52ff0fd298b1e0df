' Serializable data holders that describe a device catalog: build information, per-instance device
' objects with their setting groups, and per-element attributes with units, conversion factors,
' display ranges and display formats. Values are kept as strings or plain numbers exactly as
' assigned, and no member parses, checks or converts them. DeviceObject controls its own
' serialization through ISerializable and normalises its names in its constructor. The other
' classes use default serialization, which writes every field, so each type they reference must
' also carry the Serializable attribute, as each nested class here does. ElementAttributes refers
' to a UnitAttribute and a list of DisplayRangeAttribute objects, and each range refers to its own
' DisplayFormatAttribute and UnitAttribute.
Option Explicit On
Option Strict On

#Region " Imports "
Imports System.Runtime.Serialization
#End Region

''' <summary>
''' Holds build details as free text, including the date. Every field starts as an empty string
''' rather than Nothing, so readers can concatenate or compare the values without null checks until
''' a caller assigns Nothing.
''' </summary>
<Serializable()> _
Public Class BuildInformation
    Private _name As String = String.Empty
    Private _version As String = String.Empty
    Private _buildDate As String = String.Empty
    Private _firmwarePartNum As String = String.Empty

    Public Sub New()

    End Sub

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Version() As String
        Get
            Return _version
        End Get
        Set(ByVal value As String)
            _version = value
        End Set
    End Property

    Public Property BuildDate() As String
        Get
            Return _buildDate
        End Get
        Set(ByVal value As String)
            _buildDate = value
        End Set
    End Property

    Public Property FirmwarePartNum() As String
        Get
            Return _firmwarePartNum
        End Get
        Set(ByVal value As String)
            _firmwarePartNum = value
        End Set
    End Property
End Class 'BuildInformation

<Serializable()> _
Public Class DataObjects

#Region " Constants "
    ''' <summary>
    ''' A .NET custom numeric format with a group separator and no decimals. Under a culture that
    ''' groups with commas, 1234.56 formats as "1,235".
    ''' </summary>
    Public Const DEFAULT_IXSATRO_ENCODING_INT As String = "#,##0"
    ''' <summary>
    ''' The same pattern with exactly two decimals. 1234.5 formats as "1,234.50", and 0.004 formats
    ''' as "0.00" because the 0 placeholder before the point always keeps one digit.
    ''' </summary>
    Public Const DEFAULT_IXSATRO_ENCODING_FLOAT As String = "#,##0.00"
    Public Const METERING_ELEM_TYPE As String = "Meter Data"
#End Region

#Region " Enumerations "
    ''' <summary>
    ''' The numeric values are pinned, so any integer stored for these members keeps its meaning
    ''' even if the declarations are reordered.
    ''' </summary>
    Public Enum AccessTypes
        Read = 0I
        Write = 1I
    End Enum

    ''' <summary>
    ''' Because GlobalType is 0, any ExecutionGroupType field that is never assigned reads as
    ''' GlobalType.
    ''' </summary>
    Public Enum ExecutionGroupType
        GlobalType = 0I
        SettingGroupType = 1I
        ProtectionType = 2I
    End Enum
#End Region

#Region " Inner Class DeviceObject "
    ''' <summary>
    ''' DeviceObject contains all instance specific data.
    ''' Note: The "Meter Data" must be explicitly set.
    ''' It cannot be inferred.
    ''' </summary>
    <Serializable()> _
    Public Class DeviceObject
        Implements ISerializable

#Region " Member variables "
        ''' <summary>
        ''' Group, name and class name are fixed at construction with spaces turned into
        ''' underscores. Only ObjNameSpace, FullDescription, SettingGroups and ExecutionGroup can be
        ''' changed afterwards.
        ''' </summary>
        Private _group As String = String.Empty
        Private _name As String = String.Empty
        Private _className As String = String.Empty
        Private _instanceName As String = String.Empty
        Private _nameSpace As String = String.Empty
        ''' <summary>
        ''' Starts at zero, and only the constructor or deserialization assigns it, because BaseKey
        ''' has no setter.
        ''' </summary>
        Private _baseKey As UInteger = Convert.ToUInt32(0)
        Private _fullDescription As String = String.Empty
        ''' <summary>
        ''' Has no initializer, so SettingGroups stays Nothing until a caller assigns a list.
        ''' </summary>
        Private _settingGroups As List(Of SettingGroup)
        ''' <summary>
        ''' Neither this field nor _settingGroups is written by GetObjectData or read back. After a
        ''' round trip the object reports GlobalType and a Nothing SettingGroups list.
        ''' </summary>
        Private _executionGroup As ExecutionGroupType
#End Region

#Region " Properties "
        Public ReadOnly Property Group() As String
            Get
                Return _group
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property InstanceName() As String
            Get
                Return _instanceName
            End Get
        End Property

        Public ReadOnly Property ClassName() As String
            Get
                Return _className
            End Get
        End Property

        Public ReadOnly Property BaseKey() As UInteger
            Get
                Return _baseKey
            End Get
        End Property

        Public Property ObjNameSpace() As String
            Get
                Return _nameSpace
            End Get
            Set(ByVal value As String)
                _nameSpace = value
            End Set
        End Property

        Public Property FullDescription() As String
            Get
                Return _fullDescription
            End Get
            Set(ByVal value As String)
                _fullDescription = value
            End Set
        End Property

        Public Property SettingGroups() As List(Of SettingGroup)
            Get
                Return _settingGroups
            End Get
            Set(ByVal value As List(Of SettingGroup))
                _settingGroups = value
            End Set
        End Property

        Public Property ExecutionGroup() As ExecutionGroupType
            Get
                Return _executionGroup
            End Get
            Set(ByVal value As ExecutionGroupType)
                _executionGroup = value
            End Set
        End Property

#End Region

#Region " Constructors "
        ''' <summary>
        ''' The group, name and className arguments must not be Nothing, because Replace is called
        ''' on each of them. For example, group "Voltage Regulator" and name "Set Point" give Group
        ''' "Voltage_Regulator" and Name "Set_Point". groupStr and nameStr are kept unaltered and
        ''' only feed FullDescription.
        ''' </summary>
        Public Sub New(ByVal group As String, ByVal name As String, _
                       ByVal className As String, ByVal baseKey As UInteger, _
                       Optional ByVal groupStr As String = "", _
                       Optional ByVal nameStr As String = "")

            _group = group.Replace(" ", "_")
            _name = name.Replace(" ", "_")
            _className = className.Replace(" ", "_")
            _baseKey = baseKey
            ' InstanceName starts as the sanitized name and has no setter. It can differ from Name
            ' only when it is restored from serialized data that held a different value.
            _instanceName = _name

            ' VB string comparison treats Nothing as equal to String.Empty, so passing Nothing for
            ' either optional argument also takes the Else branch. For example, "Protection" with
            ' "Overcurrent" gives "Protection Overcurrent", while "Protection" with "" gives an
            ' empty description.
            If (groupStr <> String.Empty AndAlso nameStr <> String.Empty) Then
                _fullDescription = String.Format("{0} {1}", groupStr, nameStr)
            Else
                _fullDescription = String.Empty
            End If 'If groupStr <> string.Empty AndAlso nameStr <> string.Empty Then

        End Sub

        'This constructor is used for deserialization of the class.
        'The GetObjectData members are defined in the specific deriving classes
        '   otherwise all the settings contained within derived classes will not get saved
        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            ' Each key read here must match a key written by GetObjectData. If a key is missing,
            ' GetString or GetUInt32 throws a SerializationException.
            _group = info.GetString("Group")
            _name = info.GetString("Name")
            _className = info.GetString("ClassName")
            _instanceName = info.GetString("InstanceName")
            _nameSpace = info.GetString("NameSpace")
            _baseKey = info.GetUInt32("BaseKey")
            _fullDescription = info.GetString("FullDescription")
        End Sub
#End Region

#Region " Public Methods "
        ''' <summary>
        ''' Writes the seven values that the deserialization constructor reads, under the same key
        ''' names. Renaming a key on only one side stops previously saved data from loading. BaseKey
        ''' is stored as a UInteger so that GetUInt32 can read it back.
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
            info.AddValue("Group", _group)
            info.AddValue("Name", _name)
            info.AddValue("ClassName", _className)
            info.AddValue("InstanceName", _instanceName)
            info.AddValue("NameSpace", _nameSpace)
            info.AddValue("BaseKey", _baseKey)
            info.AddValue("FullDescription", _fullDescription)
        End Sub
#End Region

    End Class 'DeviceObject
#End Region

#Region " Inner Class ElementAttributes "
    ''' <summary>
    ''' ElementAttributes is all the attributes contained within the device catalog
    ''' for each element. These values can not change.
    ''' </summary>
    <Serializable()> _
    Public Class ElementAttributes
#Region " Member variables "
        ''' <summary>
        ''' Catalog attributes for one element. Unit and DisplayRanges have no initializer and stay
        ''' Nothing until they are assigned.
        ''' </summary>
        Private _group As String = String.Empty
        Private _name As String = String.Empty
        Private _dataTypeRef As String = String.Empty
        Private _configOptionsRef As String = String.Empty
        Private _listMappingRef As String = String.Empty
        Private _unit As UnitAttribute
        ''' <summary>
        ''' An untyped list. AddDisplayRange appends DisplayRangeAttribute objects, but the property
        ''' setter accepts an ArrayList holding anything. Every item must be serializable for the
        ''' whole object to serialize.
        ''' </summary>
        Private _displayRanges As ArrayList
        Private _defaultValue As String = String.Empty
        ''' <summary>
        ''' Max, Min and Inc are stored as text, and nothing here compares them or parses them as
        ''' numbers. Callers must convert them before doing any arithmetic or range check.
        ''' </summary>
        Private _max As String = String.Empty
        Private _min As String = String.Empty
        Private _inc As String = String.Empty
        Private _disableValue As String = String.Empty
        ''' <summary>
        ''' A free-form encoding string. The DEFAULT_IXSATRO_ENCODING constants are not applied to
        ''' it here, so it stays empty unless a caller assigns one.
        ''' </summary>
        Private _ixsatroEncoding As String = String.Empty
#End Region

#Region " Properties "
        Public Property Group() As String
            Get
                Return _group
            End Get
            Set(ByVal value As String)
                _group = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property DataTypeRef() As String
            Get
                Return _dataTypeRef
            End Get
            Set(ByVal value As String)
                _dataTypeRef = value
            End Set
        End Property

        Public Property ConfigOptionsRef() As String
            Get
                Return _configOptionsRef
            End Get
            Set(ByVal value As String)
                _configOptionsRef = value
            End Set
        End Property

        Public Property ListMappingRef() As String
            Get
                Return _listMappingRef
            End Get
            Set(ByVal value As String)
                _listMappingRef = value
            End Set
        End Property

        Public Property Unit() As UnitAttribute
            Get
                Return _unit
            End Get
            Set(ByVal value As UnitAttribute)
                _unit = value
            End Set
        End Property

        Public Property DisplayRanges() As ArrayList
            Get
                Return _displayRanges
            End Get
            Set(ByVal value As ArrayList)
                _displayRanges = value
            End Set
        End Property

        Public Property DefaultValue() As String
            Get
                Return _defaultValue
            End Get
            Set(ByVal value As String)
                _defaultValue = value
            End Set
        End Property

        Public Property Max() As String
            Get
                Return _max
            End Get
            Set(ByVal value As String)
                _max = value
            End Set
        End Property

        Public Property Min() As String
            Get
                Return _min
            End Get
            Set(ByVal value As String)
                _min = value
            End Set
        End Property

        Public Property Inc() As String
            Get
                Return _inc
            End Get
            Set(ByVal value As String)
                _inc = value
            End Set
        End Property

        Public Property DisableValue() As String
            Get
                Return _disableValue
            End Get
            Set(ByVal value As String)
                _disableValue = value
            End Set
        End Property

        Public Property IxsatroEncoding() As String
            Get
                Return _ixsatroEncoding
            End Get
            Set(ByVal value As String)
                _ixsatroEncoding = value
            End Set
        End Property

#End Region

#Region " Public Methods "
        ''' <summary>
        ''' DisplayRanges must already hold a list, or the call throws a NullReferenceException on
        ''' the Nothing field. Duplicates are accepted, and ranges keep the order in which they were
        ''' added.
        ''' </summary>
        Public Sub AddDisplayRange(ByVal displayRange As DisplayRangeAttribute)
            _displayRanges.Add(displayRange)
        End Sub
#End Region

    End Class 'ElementAttributes
#End Region

#Region " Inner Class UnitAttribute "
    ''' <summary>
    ''' Describes a unit by name, abbreviation and base. Conversion stays Nothing until it is
    ''' assigned.
    ''' </summary>
    <Serializable()> _
    Public Class UnitAttribute
        Private _name As String = String.Empty
        Private _abbreviation As String = String.Empty
        Private _unitBase As String = String.Empty
        Private _conversion As ConversionFactorAttribute

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property Abbreviation() As String
            Get
                Return _abbreviation
            End Get
            Set(ByVal value As String)
                _abbreviation = value
            End Set
        End Property

        Public Property UnitBase() As String
            Get
                Return _unitBase
            End Get
            Set(ByVal value As String)
                _unitBase = value
            End Set
        End Property

        Public Property Conversion() As ConversionFactorAttribute
            Get
                Return _conversion
            End Get
            Set(ByVal value As ConversionFactorAttribute)
                _conversion = value
            End Set
        End Property
    End Class
#End Region

#Region " Inner Class ConversionFactorAttribute "
    ''' <summary>
    ''' Stores two numerator and denominator pairs as text. No arithmetic is done on them in this
    ''' class, so a caller that uses them must parse them and guard against a zero denominator.
    ''' </summary>
    <Serializable()> _
    Public Class ConversionFactorAttribute
        Private _name As String = String.Empty
        Private _description As String = String.Empty
        Private _aNumerator As String = String.Empty
        Private _aDenominator As String = String.Empty
        Private _bNumerator As String = String.Empty
        Private _bDenominator As String = String.Empty

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Public Property ANumerator() As String
            Get
                Return _aNumerator
            End Get
            Set(ByVal value As String)
                _aNumerator = value
            End Set
        End Property

        Public Property ADenominator() As String
            Get
                Return _aDenominator
            End Get
            Set(ByVal value As String)
                _aDenominator = value
            End Set
        End Property

        Public Property BNumerator() As String
            Get
                Return _bNumerator
            End Get
            Set(ByVal value As String)
                _bNumerator = value
            End Set
        End Property

        Public Property BDenominator() As String
            Get
                Return _bDenominator
            End Get
            Set(ByVal value As String)
                _bDenominator = value
            End Set
        End Property
    End Class
#End Region

#Region " Inner Class DisplayRangeAttribute "
    ''' <summary>
    ''' One display range of an element. MinInclusive, MaxInclusive and OutOfRange default to False,
    ''' so a range whose flags are never set reports both bounds as exclusive.
    ''' </summary>
    <Serializable()> _
    Public Class DisplayRangeAttribute
#Region " Member variables "
        Private _group As String = String.Empty
        Private _name As String = String.Empty
        Private _minValue As String = String.Empty
        Private _minInclusive As Boolean
        Private _maxValue As String = String.Empty
        Private _maxInclusive As Boolean
        Private _outOfRange As Boolean
        ''' <summary>
        ''' DisplayFormat and Unit start as Nothing. A range can carry a unit separate from the one
        ''' on its ElementAttributes.
        ''' </summary>
        Private _displayFormat As DisplayFormatAttribute
        Private _unit As UnitAttribute
        Private _ixsatroEncoding As String = String.Empty
#End Region

#Region " Properties "
        Public Property Group() As String
            Get
                Return _group
            End Get
            Set(ByVal value As String)
                _group = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = Value
            End Set
        End Property

        Public Property MinValue() As String
            Get
                Return _minValue
            End Get
            Set(ByVal Value As String)
                _minValue = Value
            End Set
        End Property

        Public Property MinInclusive() As Boolean
            Get
                Return _minInclusive
            End Get
            Set(ByVal Value As Boolean)
                _minInclusive = Value
            End Set
        End Property

        Public Property MaxValue() As String
            Get
                Return _maxValue
            End Get
            Set(ByVal Value As String)
                _maxValue = Value
            End Set
        End Property

        Public Property MaxInclusive() As Boolean
            Get
                Return _maxInclusive
            End Get
            Set(ByVal Value As Boolean)
                _maxInclusive = Value
            End Set
        End Property

        Public Property OutOfRange() As Boolean
            Get
                Return _outOfRange
            End Get
            Set(ByVal Value As Boolean)
                _outOfRange = Value
            End Set
        End Property

        Public Property DisplayFormat() As DisplayFormatAttribute
            Get
                Return _displayFormat
            End Get
            Set(ByVal Value As DisplayFormatAttribute)
                _displayFormat = Value
            End Set
        End Property

        Public Property Unit() As UnitAttribute
            Get
                Return _unit
            End Get
            Set(ByVal Value As UnitAttribute)
                _unit = Value
            End Set
        End Property

        Public Property IxsatroEncoding() As String
            Get
                Return _ixsatroEncoding
            End Get
            Set(ByVal value As String)
                _ixsatroEncoding = value
            End Set
        End Property
#End Region

    End Class 'DisplayRangeAttribute
#End Region

#Region " Inner Class DisplayFormatAttribute "
    ''' <summary>
    ''' A named display format with a platform encoding string. All three strings start empty, and
    ''' the parameterless constructor leaves them that way.
    ''' </summary>
    <Serializable()> _
     Public Class DisplayFormatAttribute
#Region " Member variables "
        Private _name As String = String.Empty
        Private _description As String = String.Empty
        Private _platformEncoding As String = String.Empty
#End Region

#Region " Properties "
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = value
            End Set
        End Property

        Public Property PlatformEncoding() As String
            Get
                Return _platformEncoding
            End Get
            Set(ByVal value As String)
                _platformEncoding = value
            End Set
        End Property

#End Region

#Region " Constructors "
        Public Sub New()

        End Sub
#End Region


    End Class 'DisplayFormatAttribute
#End Region

#Region " Inner Class SettingGroup "
    ''' <summary>
    ''' SettingGroup contains all instance specific data.
    ''' </summary>
    <Serializable()> _
    Public Class SettingGroup
#Region " Member variables "
        ''' <summary>
        ''' The two integers default to 0. _abbreviation has no initializer, so it is Nothing until
        ''' it is first set.
        ''' </summary>
        Private _settingGroupValue As Integer
        Private _keyOffset As Integer
        Private _abbreviation As String
#End Region

#Region " Properties "
        Public Property SettingGroupValue() As Integer
            Get
                Return _settingGroupValue
            End Get
            Set(ByVal value As Integer)
                _settingGroupValue = value
            End Set
        End Property

        Public Property KeyOffset() As Integer
            Get
                Return _keyOffset
            End Get
            Set(ByVal value As Integer)
                _keyOffset = value
            End Set
        End Property

        ''' <summary>
        ''' Return this group abbreviation (contains the settingclassname prepended)
        ''' </summary>
        Public Property Abbreviation As String
            Get
                Return _abbreviation
            End Get
            Set(value As String)
                ' VB's = treats Nothing and "" as equal. Assigning "" while the field is still
                ' Nothing therefore leaves it Nothing, and only a value that differs is stored.
                If (_abbreviation = value) Then 'no prob; don't do anything
                    Return
                End If

                _abbreviation = value
            End Set
        End Property

#End Region

    End Class 'SettingGroup
#End Region

End Class 'DataObjects
