''' <summary>
''' Holds the metadata of one device setting as plain read/write properties over private fields,
''' with no validation or behaviour of its own. Fields start from the constants declared at the top:
''' IDs at -1, CCField "1+", upload and download order "32767", PrintSetting True, and most strings
''' empty. Because the class is marked Serializable, every private field is part of its serialized
''' form. Values stored in DeviceObject, SettingGroups and Elements must therefore themselves be
''' serializable for an instance to serialize.
''' </summary>
<Serializable()>
Public Class SettingProperties

#Region "Constants"

    ''' <summary>
    ''' Mirrors DEFAULT_ID as text; the two are separate constants, so changing one does not change
    ''' the other.
    ''' </summary>
    Public Const DEFAULT_STR_ID As String = "-1"
    Public Const DEFAULT_ID As Integer = -1
    Public Const DEFAULT_CC_FIELD As String = "1+"
    ''' <summary>
    ''' Kept as text, so any ordering by upload or download order has to parse it first: compared as
    ''' strings, "9" sorts after "32767".
    ''' </summary>
    Public Const DEFAULT_ORDER As String = "32767"
    Public Const DEFAULT_PRINT_SETTING As Boolean = True
    ''' <summary>
    ''' These placeholder texts are plain constants; nothing in this class assigns them to a field.
    ''' </summary>
    Public Const NO_ELEMENTS_FOUND As String = "<NO ELEMENTS FOUND>"
    Public Const NO_UNIT As String = "No Unit"

    Public Const NO_HELP As String = "(No Help associated with this object.)"
    Public Const NO_PROGRAM_DATA As String = "(Insert comma-delimited list of values for display.)"
    Public Const NO_DEVICE_DATA As String = "(Insert comma-delimited list of device-specific values.)"
    Public Const NO_VIEW As String = "<No View Specified>"

#End Region

#Region " Member Declarations "

    Private _deviceObj As DataObjects.DeviceObject = Nothing 'datatype modified
    Private _settingName As String = String.Empty 'name of the setting - string Name
    Private _name As String = String.Empty 'name of the setting in compact form - string
    Private _key As String = String.Empty ' key of that setting - string'
    Private _description As String = String.Empty ' description of that setting string -nodeID
    Private _descriptionID As Integer = DEFAULT_ID
    Private _fullDescription As String = String.Empty ' full description of that setting-string- NodeID
    Private _fullDescriptionID As Integer = DEFAULT_ID
    ''' <summary>
    ''' Starts as an empty list, unlike _elements, so SettingGroups can be enumerated on a new
    ''' instance without a null check unless a caller has set it to Nothing.
    ''' </summary>
    Private _settingGroups As List(Of DataObjects.SettingGroup) = New List(Of DataObjects.SettingGroup)
    Private _elementType As String = String.Empty ' the the data type ID of the setting-string
    Private _defaultValue As String = String.Empty ' default value of the setting - string value
    ''' <summary>
    ''' These numeric defaults have no named constant; they change only through ObjectType and
    ''' DataType.
    ''' </summary>
    Private _objectType As Int32 = 2
    Private _dataType As Integer = 8
    Private _unit As String = String.Empty ' the unit ID of the setting- string
    Private _min As String = String.Empty ' min Value of the setting - string value
    Private _max As String = String.Empty ' max Value of the setting - string value
    Private _increment As String = String.Empty ' increment of the setting - string vluae
    Private _disableValue As String = String.Empty ' string value
    Private _numZeroAllowed As Boolean = False
    Private _format As String = String.Empty
    Private _programList As String = String.Empty ' usually set to init'
    Private _programListID As Integer = DEFAULT_ID
    Private _deviceList As String = String.Empty ' might to set to device data - strijg
    Private _writeAccess As Integer = 0
    Private _readAccess As Integer = 0
    Private _helpAreaShortDescID As Integer = DEFAULT_ID
    Private _helpFileID As Integer = DEFAULT_ID
    ''' <summary>
    ''' Initialised from DEFAULT_CC_FIELD, as the order fields and _printSetting are from their
    ''' constants, so a fresh instance matches the published defaults.
    ''' </summary>
    Private _cCField As String = DEFAULT_CC_FIELD
    Private _uploadOrder As String = DEFAULT_ORDER
    Private _downloadOrder As String = DEFAULT_ORDER
    Private _printSetting As Boolean = DEFAULT_PRINT_SETTING
    ''' <summary>
    ''' Defaults to Nothing, so Elements needs a null check before it is enumerated.
    ''' </summary>
    Private _elements As ArrayList = Nothing 'datatype modified
    Private _isAutoGenFormat As Boolean = False
    Private _hasListMapping As Boolean = False
    Private _hasCommonKey As Boolean = False 'used to be hasEveryDeviceKey for 1.0
    Private _isRealTimeSetting As Boolean = False
    Private _displayUnit As String = String.Empty 'used in SPConDevice settings & data

#End Region

#Region " Properties "

    ''' <summary>
    ''' Every property is a direct get/set of its field: setters accept any value, including Nothing
    ''' or out-of-range numbers, and nothing is recomputed when one changes.
    ''' </summary>
    Public Property DeviceObject() As DataObjects.DeviceObject
        Get
            Return _deviceObj
        End Get
        Set(ByVal value As DataObjects.DeviceObject)
            _deviceObj = value
        End Set
    End Property

    Public Property SettingName() As String
        Get
            Return _settingName
        End Get

        Set(ByVal value As String)
            _settingName = value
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

    Public Property Key() As String
        Get
            Return _key
        End Get

        Set(ByVal value As String)
            _key = value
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

    Public Property DescriptionID() As Integer
        Get
            Return _descriptionID
        End Get

        Set(ByVal value As Integer)
            _descriptionID = value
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

    Public Property FullDescriptionID() As Integer
        Get
            Return _fullDescriptionID
        End Get

        Set(ByVal value As Integer)
            _fullDescriptionID = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the stored list itself, so adding to or removing from the returned list changes this
    ''' object's groups; the setter stores the given reference without copying.
    ''' </summary>
    Public Property SettingGroups() As List(Of DataObjects.SettingGroup)
        Get
            Return _settingGroups
        End Get

        Set(ByVal value As List(Of DataObjects.SettingGroup))
            _settingGroups = value
        End Set
    End Property

    Public Property ElementType() As String
        Get
            Return _elementType
        End Get

        Set(ByVal value As String)
            _elementType = value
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

    ''' <summary>
    ''' ObjectType is declared Int32 and DataType Integer; in Visual Basic these are the same type.
    ''' </summary>
    Public Property ObjectType() As Int32
        Get
            Return _objectType
        End Get

        Set(ByVal value As Int32)
            _objectType = value
        End Set
    End Property

    Public Property DataType() As Integer
        Get
            Return _dataType
        End Get

        Set(ByVal value As Integer)
            _dataType = value
        End Set
    End Property
    Public Property Unit() As String
        Get
            Return _unit
        End Get

        Set(ByVal value As String)
            _unit = value
        End Set
    End Property
    ''' <summary>
    ''' Min, Max, Increment and DisableValue are held as strings and are never parsed or compared in
    ''' this class.
    ''' </summary>
    Public Property Min() As String
        Get
            Return _min
        End Get

        Set(ByVal value As String)
            _min = value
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
    Public Property Increment() As String
        Get
            Return _increment
        End Get

        Set(ByVal value As String)
            _increment = value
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
    Public Property NumZeroAllowed() As Boolean
        Get
            Return _numZeroAllowed
        End Get

        Set(ByVal value As Boolean)
            _numZeroAllowed = value
        End Set
    End Property
    Public Property Format() As String
        Get
            Return _format
        End Get

        Set(ByVal value As String)
            _format = value
        End Set
    End Property

    Public Property ProgramList() As String
        Get
            Return _programList
        End Get

        Set(ByVal value As String)
            _programList = value
        End Set
    End Property
    Public Property ProgramListID() As Integer
        Get
            Return _programListID
        End Get

        Set(ByVal value As Integer)
            _programListID = value
        End Set
    End Property
    Public Property DeviceList() As String
        Get
            Return _deviceList
        End Get

        Set(ByVal value As String)
            _deviceList = value
        End Set
    End Property
    Public Property WriteAccess() As Integer
        Get
            Return _writeAccess
        End Get

        Set(ByVal value As Integer)
            _writeAccess = value
        End Set
    End Property

    Public Property ReadAccess() As Integer
        Get
            Return _readAccess
        End Get

        Set(ByVal value As Integer)
            _readAccess = value
        End Set
    End Property

    Public Property HelpAreaShortDescID() As Integer
        Get
            Return _helpAreaShortDescID
        End Get

        Set(ByVal value As Integer)
            _helpAreaShortDescID = value
        End Set
    End Property

    Public Property HelpFileID() As Integer
        Get
            Return _helpFileID
        End Get

        Set(ByVal value As Integer)
            _helpFileID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns "1+" from DEFAULT_CC_FIELD until a value is set.
    ''' </summary>
    Public Property CCField() As String
        Get
            Return _cCField
        End Get

        Set(ByVal value As String)
            _cCField = value
        End Set
    End Property
    ''' <summary>
    ''' UploadOrder and DownloadOrder start from the same constant but are independent; setting one
    ''' leaves the other unchanged.
    ''' </summary>
    Public Property UploadOrder() As String
        Get
            Return _uploadOrder
        End Get

        Set(ByVal value As String)
            _uploadOrder = value
        End Set
    End Property
    Public Property DownloadOrder() As String
        Get
            Return _downloadOrder
        End Get

        Set(ByVal value As String)
            _downloadOrder = value
        End Set
    End Property
    Public Property PrintSetting() As Boolean
        Get
            Return _printSetting
        End Get

        Set(ByVal value As Boolean)
            _printSetting = value
        End Set
    End Property
    ''' <summary>
    ''' Like SettingGroups, returns the stored ArrayList reference, and it is Nothing until
    ''' assigned.
    ''' </summary>
    Public Property Elements() As ArrayList
        Get
            Return _elements
        End Get

        Set(ByVal value As ArrayList)
            _elements = value
        End Set
    End Property

    ''' <summary>
    ''' The flags from here on all default to False and are not read anywhere in this class.
    ''' </summary>
    Public Property IsAutoGenFormat() As Boolean
        Get
            Return _isAutoGenFormat
        End Get
        Set(ByVal value As Boolean)
            _isAutoGenFormat = value
        End Set
    End Property
    Public Property HasListMapping() As Boolean
        Get
            Return _hasListMapping
        End Get
        Set(ByVal value As Boolean)
            _hasListMapping = value
        End Set
    End Property
    Public Property HasCommonKey() As Boolean
        Get
            Return _hasCommonKey
        End Get
        Set(ByVal value As Boolean)
            _hasCommonKey = value
        End Set
    End Property
    Public Property IsRealTimeSetting() As Boolean
        Get
            Return _isRealTimeSetting
        End Get
        Set(ByVal value As Boolean)
            _isRealTimeSetting = value
        End Set
    End Property
    ''' <summary>
    ''' Separate from Unit; setting one does not update the other.
    ''' </summary>
    Public Property DisplayUnit() As String
        Get
            Return _displayUnit
        End Get

        Set(ByVal value As String)
            _displayUnit = value
        End Set
    End Property
#End Region

End Class
