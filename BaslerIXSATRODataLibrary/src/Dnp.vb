Imports System.Text
Imports Basler.Utilities

''' <summary>
''' Dnp contains the information from the DNP.mdf database
''' table. The schema of this table has changed but it is ok
''' to still keep the structure of the items the same in this class
''' because they directly correspond to the original database
''' columns. So here after items are lists with each ListValueItems having everything the 
''' cursor did from the original table.
''' </summary>
''' <remarks></remarks>
Public Class Dnp
#Region "Constants"
    ' We don't have DNPTypes.mdf in the package so we don't need 
    ' these references at the moment, but this might serve as reference
    ' in case we ever use it again
    '
    ' Do NOT change these names unless you know exactly what needs to change in this code 
    ' AND you've updated them in the DNPTypes.mdf database!
    Public Const DB_BINARY_IN_TABLE_NAME As String = "DnpBinaryInList"
    ''' <summary>
    ''' Table names are fixed text in the settings database; a rename here must match the
    ''' database or the reads in LoadFromDatabase fail.
    ''' </summary>
    Public Const DB_ANALOG_IN_TABLE_NAME As String = "DnpAnalogInList"
    Public Const DB_ANALOG_OUT_TABLE_NAME As String = "DnpAnalogOutList"
    Public Const DB_BINARY_IN_MAPPING_NAME As String = "DNPBinaryPointMap"
    Public Const DB_BINARY_IN_ACTIVE_POINTS_NAME As String = "DNPNumberOfActiveBIPoints"
    Public Const DB_ANALOG_IN_MAPPING_NAME As String = "DNPAnalogPointMap"
    Public Const DB_ANALOG_IN_ACTIVE_POINTS_NAME As String = "DNPNumberOfActiveAIpoints"
    Public Const DB_ANALOG_IN_SCALE_FACTOR As String = "DNPDefaultAIScalingFactor"
    Public Const DB_ANALOG_OUT_SCALE_FACTOR As String = "DNPDefaultAOScalingFactor"
    ''' <summary>
    ''' Separates entries in mapping and scale strings, as in "0:5,1:9". GetScaleFactorList and
    ''' UpdateListWithDefaults use a literal comma, so changing this alone breaks their round
    ''' trip.
    ''' </summary>
    Public Const MAPPING_DATA_DELIMITER As Char = ","c
    ''' <summary>
    ''' Separates the position from the value inside one entry. ParseScaleFactorValue and
    ''' UpdateListWithDefaults use a literal colon, so this must stay ":" for them to agree.
    ''' </summary>
    Public Const MAPPING_DATA_ITEM_DELIMITER As Char = ":"c
    Public Const SCALING_DATA_TERMINATING_CHAR As Char = "."c

    ' this is not an option
    Private Const _NUM_OF_TEST_ITEMS As Integer = 20
#End Region

#Region "Fields"
    ''' <summary>
    ''' All four maps are keyed by the point Number column. The loaders clear and refill the
    ''' three that are read; no method in this class adds to _binaryOutputs.
    ''' </summary>
    Private _analogInputs As New Dictionary(Of Integer, AnalogItem)
    Private _analogOutputs As New Dictionary(Of Integer, AnalogItem)
    Private _binaryInputs As New Dictionary(Of Integer, BinaryItem)
    Private _binaryOutputs As New Dictionary(Of Integer, BinaryItem)
#End Region

#Region "Constructor"
    Public Sub New()
        ' The base class does nothing
    End Sub
#End Region

#Region "Nested Classes"

    ''' <summary>
    ''' Holds the readonly items in the Dnp (IxsaTro databasae).
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DnpItem
#Region "Fields"
        Private _id As Integer = -1
        Private _name As String = String.Empty
        Private _description As String = String.Empty
        Private _cc As String = String.Empty
#End Region

#Region "Readonly Properties"
        Public ReadOnly Property ID() As Integer
            Get
                Return _id
            End Get
        End Property


        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property


        ''' <summary>
        ''' This may not be readonly for long
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property


        Public ReadOnly Property CC() As String
            Get
                Return _cc
            End Get
        End Property
#End Region

#Region "Constructor"
        Public Sub New(ByVal id As Integer, ByVal name As String, ByVal description As String,
                       ByVal cc As String)
            _id = id
            _name = name
            _description = description
            _cc = cc
        End Sub
#End Region

        ''' <summary>
        ''' Description is the only DnpItem field that can change after construction.
        ''' </summary>
        Public Sub UpdateDescription(ByVal value As String)
            _description = value
        End Sub
    End Class


    ''' <summary>
    ''' Binary Item holds extra Bpi item
    ''' </summary>
    Public Class BinaryItem
        Inherits DnpItem

        Private _bpi As Integer = -1

        ''' <summary>
        ''' Index into the BinaryPointCollection given to LoadFromDatabase, where the binary
        ''' description is taken from.
        ''' </summary>
        Public ReadOnly Property BPI() As Integer
            Get
                Return _bpi
            End Get
        End Property


        Public Sub New(ByVal id As Integer, ByVal name As String, ByVal description As String, ByVal bpi As Integer,
                       ByVal cc As String)
            MyBase.New(id, name, description, cc)

            _bpi = bpi
        End Sub
    End Class

    ''' <summary>
    ''' Analog Item holds extra Scale and Unit items
    ''' </summary>
    ''' <remarks></remarks>
    Public Class AnalogItem
        Inherits DnpItem
        ''' <summary>
        ''' DEFAULT_SCALE equals SCALE_MIN, so a defaulted item sits at the bottom of the
        ''' allowed range.
        ''' </summary>
        Public Const DEFAULT_SCALE As Double = 0.001
        ''' <summary>
        ''' Three fixed decimals: 2.34567 formats as "2.346" and 0.0004 as "0.000". Format takes
        ''' the decimal mark from the current culture.
        ''' </summary>
        Public Const SCALE_FORMAT As String = "#0.000"
        Public Const SCALE_MIN As Double = 0.001
        Public Const SCALE_MAX As Double = 1000000000

        Private _scale As Double = DEFAULT_SCALE
        Private _unit As String = String.Empty

        Public Property Scale() As Double
            Get
                Return _scale
            End Get
            Set(ByVal value As Double)
                ' No range check here; SCALE_MIN and SCALE_MAX are left to the caller.
                _scale = value
            End Set
        End Property

        Public ReadOnly Property Unit() As String
            Get
                Return _unit
            End Get
        End Property

        Public Sub New(ByVal id As Integer, ByVal name As String, ByVal description As String,
                       ByVal scale As Double, ByVal unit As String, ByVal cc As String)
            MyBase.New(id, name, description, cc)

            _scale = scale
            _unit = unit
        End Sub
    End Class

    Public Class BinaryDataReaderArgs
#Region "Fields"
        ' reference to string argument
        Private _databaseStrings As IDatabaseStrings

        ' reference to Binary in the database
        Private _binaryPoints As BinaryPointCollection
#End Region

#Region "Binary Readonly Properties"

        Public ReadOnly Property DatabaseStrings() As IDatabaseStrings
            Get
                Return _databaseStrings
            End Get
        End Property

        Public ReadOnly Property BinaryPoints() As BinaryPointCollection
            Get
                Return _binaryPoints
            End Get
        End Property
#End Region

#Region "Constructor"

        Public Sub New(ByVal dbStrings As IDatabaseStrings, ByVal binaryPoints As BinaryPointCollection)
            _databaseStrings = dbStrings
            _binaryPoints = binaryPoints
        End Sub
#End Region
    End Class

    Public Class AnalogDataReaderArgs
#Region "Fields"
        ' reference to string argument
        Private _databaseStrings As IDatabaseStrings

        ' Hold reference to any analog items
        Private _analogList As Dictionary(Of Integer, AnalogItem)

        ' Hold type of analog to load (input or output)
        Private _dnpType As DnpTypes = DnpTypes.AnalogInput
#End Region

#Region "Analog Readonly Properties"
        Public ReadOnly Property DatabaseStrings() As IDatabaseStrings
            Get
                Return _databaseStrings
            End Get
        End Property


        ''' <summary>
        ''' Property references mapped Input or mapped output analog list
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property AnalogList() As Dictionary(Of Integer, AnalogItem)
            Get
                Return _analogList
            End Get
        End Property


        ''' <summary>
        ''' The dnpType will indicate what type of analog is loaded
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property DnpType() As DnpTypes
            Get
                Return _dnpType
            End Get
        End Property
#End Region

#Region "Constructor"
        ''' <summary>
        ''' A Dictionary is a reference type, so changes made through AnalogList are seen by
        ''' whoever owns list.
        ''' </summary>
        Public Sub New(ByVal dbStrings As IDatabaseStrings, ByVal list As Dictionary(Of Integer, AnalogItem),
                       ByVal dnpType As DnpTypes)
            _databaseStrings = dbStrings
            _analogList = list
            _dnpType = dnpType
        End Sub
#End Region
    End Class
#End Region

#Region "Enumerations"
    ''' <summary>
    ''' Simple enumeration that can be used to pass in what type of Dnp Mapping
    ''' we will be returning through function calls in this class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DnpMappingTypes
        Binary
        Analog
        BinaryInputMapping = Binary
        AnalogInputMapping = Analog
        ' BaslerIXSATROBE111's name for its binary point mapping.
        BinaryOutputStatus = Binary
    End Enum

    ''' <summary>
    ''' Simple enumeration that can be used to pass into what Dnp Scaling Factor list
    ''' we will be returning through function calls in this class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DnpScalingTypes
        AnalogInput
        AnalogOutput
        ' BaslerIXSATROBE111's names for its two scaling lists.
        MethodLegacy = AnalogInput
        MethodIndexed = AnalogOutput
    End Enum

    ''' <summary>
    ''' Simple enumeration that can be used to pass into what type we
    ''' will be returning through function calls in this class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum DnpTypes
        BinaryInput
        BinaryOutput
        AnalogInput
        AnalogOutput
    End Enum
#End Region

#Region "Private Attributes (Readonly)"
    ''' <summary>
    ''' These return the live dictionaries, so changes a caller makes alter the lookups done by
    ''' this class.
    ''' </summary>
    Public ReadOnly Property AnalogInputs() As Dictionary(Of Integer, AnalogItem)
        Get
            Return _analogInputs
        End Get
    End Property

    Public ReadOnly Property AnalogOutputs() As Dictionary(Of Integer, AnalogItem)
        Get
            Return _analogOutputs
        End Get
    End Property

    Public ReadOnly Property BinaryInputs() As Dictionary(Of Integer, BinaryItem)
        Get
            Return _binaryInputs
        End Get
    End Property

    Public ReadOnly Property BinaryOutputs() As Dictionary(Of Integer, BinaryItem)
        Get
            Return _binaryOutputs
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Returns True if the given mapping list contains the given key. If either the map or list is invalid, returns
    ''' False.
    ''' </summary>
    ''' <param name="mappingType">If in doubt, ALWAYS pass the ongoing value of a mapping type variable
    ''' into this function to see if it has been set properly. An invalid setting will return false</param>
    ''' <param name="key"> the key in the list collection to check the existence of </param>
    ''' <returns>returns true if successful</returns>
    ''' <remarks></remarks>
    Public Function MapContainsKey(ByRef mappingType As DnpMappingTypes, ByVal key As Integer) As Boolean
        ' Analog mapping refers only to analog inputs; outputs are reached through
        ' ScalingContainsKey. Any other enum value returns False.
        Dim containsKey As Boolean = False
        Select Case mappingType
            Case DnpMappingTypes.Binary
                containsKey = _binaryInputs.ContainsKey(key)
            Case DnpMappingTypes.Analog
                containsKey = _analogInputs.ContainsKey(key)
        End Select

        Return containsKey
    End Function


    Public Function ScalingContainsKey(ByRef mappingType As DnpScalingTypes, ByVal key As Integer) As Boolean
        Dim containsKey As Boolean = False
        ' Unlike MapContainsKey, this also covers analog outputs.
        Select Case mappingType
            Case DnpScalingTypes.AnalogInput
                containsKey = _analogInputs.ContainsKey(key)
            Case DnpScalingTypes.AnalogOutput
                containsKey = _analogOutputs.ContainsKey(key)
        End Select
        Return containsKey
    End Function


    ''' <summary>
    ''' Given the type of Mapped value and the value id, this will return the corresponding CC name
    ''' associated with this value. 
    ''' </summary>
    ''' <param name="mappingType">If in doubt, ALWAYS pass the ongoing value of a mapping type variable
    ''' into this function to see if it has been set properly. An invalid setting will return false</param>
    ''' <param name="value">the corresponding id in the Mapping List you want the CC for</param>
    ''' <returns> CC string returned. If it fails, you would get an empty string</returns>
    ''' <remarks></remarks>
    Public Function GetMapItemCC(ByRef mappingType As DnpMappingTypes, ByVal value As Integer) As String
        ' Assume failure to start
        Dim returncc As String = String.Empty

        ' The dictionary indexer throws KeyNotFoundException for an unknown id; only an
        ' unmatched type gives the empty string. Check with MapContainsKey first.
        Select Case mappingType
            Case DnpMappingTypes.Binary
                returncc = _binaryInputs(value).CC
            Case DnpMappingTypes.Analog
                returncc = _analogInputs(value).CC
        End Select

        Return returncc
    End Function


    ''' <summary>
    ''' Given the type of Scaling value and the value id, this will return the corresponding CC name
    ''' associated with this value
    ''' </summary>
    ''' <param name="scalingType"> type of scaling value interested in</param>
    ''' <param name="value">the corresponding id in the Scaling List you want the CC for</param>
    ''' <returns> CC String returned</returns>
    ''' <remarks></remarks>
    Public Function GetScalingItemCC(ByRef scalingType As DnpScalingTypes, ByVal value As Integer) As String
        ' Assume failure to start
        Dim returncc As String = String.Empty

        ' Same rule: an unknown id throws, so check with ScalingContainsKey first.
        Select Case scalingType
            Case DnpScalingTypes.AnalogInput
                returncc = _analogInputs(value).CC
            Case DnpScalingTypes.AnalogOutput
                returncc = _analogOutputs(value).CC
        End Select

        Return returncc
    End Function


    ''' <summary>
    ''' Returns the database setting name of the point map for the given mapping type.
    ''' </summary>
    ''' <returns>The mapping setting name, or an empty string for an unsupported type.</returns>
    ''' <remarks></remarks>
    Public Shared Function GetMappingName(ByVal mappingType As DnpMappingTypes) As String
        Dim mapName As String = String.Empty
        Select Case mappingType
            Case DnpMappingTypes.Binary
                mapName = DB_BINARY_IN_MAPPING_NAME
            Case DnpMappingTypes.Analog
                mapName = DB_ANALOG_IN_MAPPING_NAME
        End Select

        Return mapName
    End Function

    ''' <summary>
    ''' This returns the SettingName associated with the given Scaling Setting. Default it to DB_ANALOG_IN_SCALE_FACTOR
    ''' </summary>
    ''' <param name="type"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetScalingName(ByVal type As DnpScalingTypes) As String
        Dim settingName As String = String.Empty
        ' Binary types fall to Case Else and return an empty string, not
        ' DB_ANALOG_IN_SCALE_FACTOR.
        Select Case type
            Case DnpScalingTypes.AnalogInput
                settingName = DB_ANALOG_IN_SCALE_FACTOR
            Case DnpScalingTypes.AnalogOutput
                settingName = DB_ANALOG_OUT_SCALE_FACTOR
            Case Else
        End Select

        Return settingName
    End Function

    ''' <summary>
    ''' This returns the SettingName associated with the given Scaling Setting. Default it to DB_ANALOG_IN_SCALE_FACTOR
    ''' </summary>
    ''' <param name="type"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetScalingName(ByVal type As DnpTypes) As String
        Dim settingName As String = String.Empty
        ' As above: BinaryInput and BinaryOutput return an empty string.
        Select Case type
            Case DnpTypes.AnalogInput
                settingName = DB_ANALOG_IN_SCALE_FACTOR
            Case DnpTypes.AnalogOutput
                settingName = DB_ANALOG_OUT_SCALE_FACTOR
            Case Else
        End Select

        Return settingName
    End Function


    ''' <summary>
    ''' This is a simple function that will return the item in question for returning the mapping 
    ''' of the binary and analog target numbers. The itemtype will return back an enumeration
    ''' MappingTypes.Binary or MappingTypes.Analog which will then return the string representation for
    ''' the number of targets (if any). At present, NumOfActiveTargets is only used by DB
    ''' </summary>
    ''' <param name="mappingType">Pass in the type of Dnp Mapping 
    ''' </param>
    ''' <returns>Target string that has the number of targtets needed for this type </returns>
    ''' <remarks>Dnp Mapping types available are properties stored in NumOfActiveTargets. This function
    ''' will generate an empty string if the type given is not supported by NumOfActiveTargets</remarks>
    Public Shared Function GetActiveNumOfPointsName(ByVal mappingType As DnpMappingTypes) As String
        ' Start by assuming the name
        Dim target As String = String.Empty
        Select Case mappingType
            Case DnpMappingTypes.Binary
                target = DB_BINARY_IN_ACTIVE_POINTS_NAME
            Case DnpMappingTypes.Analog
                target = DB_ANALOG_IN_ACTIVE_POINTS_NAME
        End Select

        Return target
    End Function


    ''' <summary>
    ''' Given a list of mapped items, this will create an expected ID,ID_ID.... 
    ''' string for writing into and comparing to the database. Intended to be used to create
    ''' a MappingItems.Items string or verify a setting in the database
    ''' 
    ''' ID:Value,ID:Value... string to be written to the DB
    ''' </summary>
    ''' <param name="mappedItems"></param>
    ''' <returns></returns>
    ''' <remarks>This is not meant to be the master of how the items should look 
    ''' but rather as a helper function that returns the database setting 
    ''' based on the MappedItems passed in. If you need to create this string for
    ''' something else, create a different function</remarks>
    Public Shared Function CreateMappedValues(ByVal mappedItems As List(Of DnpItem)) As String
        Dim value As New StringBuilder
        ' The prefix is the list position and the value is the item ID: items with IDs 5 and 9
        ' give "0:5,1:9". An empty list gives an empty string.
        Dim numOfTargets As Integer = mappedItems.Count
        For index As Integer = 0 To numOfTargets - 1
            AppendPointValue(value, numOfTargets, index, CStr(mappedItems(index).ID))
        Next

        Return value.ToString
    End Function

    ''' <summary>
    ''' Given a list of mapped items, this will create the default string for that list to
    ''' the default 
    ''' 
    ''' ID:Value,ID:Value... string to be written to the DB
    ''' </summary>
    ''' <param name="dnpTable"></param>
    ''' <returns></returns>
    ''' <remarks>This is not meant to be the master of how the items should look 
    ''' but rather as a helper function that returns the database setting 
    ''' based on the MappedItems passed in. If you need to create this string for
    ''' something else, create a different function</remarks>
    Public Shared Function CreateDefaultMappedValues(ByVal dnpTable As DataTable) As String
        Dim value As New StringBuilder
        Dim count As Integer = dnpTable.Rows.Count
        For index As Integer = 0 To count - 1
            ' Identity map, one entry per row: three rows give "0:0,1:1,2:2".
            AppendPointValue(value, count, index, CStr(index))
        Next
        Return value.ToString
    End Function


    ''' <summary>
    ''' Given a DataTable, this will create the default string for that list to
    ''' the expected scale. It will expect scaleFieldName to be the correct name in
    ''' in the given table. Doing this in a way that does not require a strongly
    ''' typed class gives us more flexibility in not having to create several classes
    ''' when practically the same thing needs to be done
    ''' 
    ''' Value:. string to be written to the DB
    ''' </summary>
    ''' <param name="dnpAnalogTable"></param>
    ''' <param name="scaleFieldName"></param>
    ''' <returns></returns>
    ''' <remarks>This is not meant to be the master of how the items should look 
    ''' but rather as a helper function that returns the database setting 
    ''' based on the MappedItems passed in. If you need to create this string for
    ''' something else, create a different function</remarks>
    Public Shared Function CreateDefaultScaleFactorValues(ByVal dnpAnalogTable As DataTable, _
                                                   ByVal scaleFieldName As String) As String
        Dim value As New StringBuilder
        Dim count As Integer = dnpAnalogTable.Rows.Count
        For index As Integer = 0 To count - 1
            ' A DBNull in scaleFieldName makes CDbl throw InvalidCastException. This uses
            ' GetFormatedValue, while CreateScaleFactorValues uses GetDeviceFormatedValue, so
            ' the two strings differ in which separator call is applied.
            Dim val As String = GetFormatedValue(CDbl(dnpAnalogTable.Rows(index).Item(scaleFieldName)))
            AppendPointValue(value, count, index, val)
        Next

        Return value.ToString
    End Function


    ''' <summary>
    ''' Given a list of Analog Items, this returns the appropriate list of scale factor values, array of all ID, Scale pairs
    ''' </summary>
    ''' <param name="analogItems"></param>
    ''' <returns></returns>
    ''' <remarks>This function is a version of the CreateDefaultScaleFactorValues function
    ''' </remarks>
    Public Shared Function CreateScaleFactorValues(ByVal analogItems As List(Of AnalogItem)) As String
        Dim value As New StringBuilder
        Dim count As Integer = analogItems.Count
        For index As Integer = 0 To count - 1
            ' Entries are positional; before the separator call, scales 0.5 and 2 format as
            ' "0.500" and "2.000", giving "0:0.500,1:2.000".
            AppendPointValue(value, count, index, GetDeviceFormatedValue((analogItems(index).Scale)))
        Next
        Return value.ToString
    End Function

    ''' <summary>
    ''' This function will take the stored list of Analog Items and provide a default value for that list
    ''' </summary>
    ''' <param name="scalingtype"></param>
    ''' <param name="list">DO NOT PASS IN THIS VALUE =></param> 
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateListWithDefaults(ByVal scalingtype As DnpScalingTypes, ByVal list As String) As String
        ' Looks items up by position, so the keys must run 0 to Count-1 with no gaps; a gap
        ' throws KeyNotFoundException. Scale is written with default ToString, not
        ' SCALE_FORMAT, so 0.5 gives "0:0.5". An empty dictionary returns an empty string.
        Dim value As String = String.Empty
        Select Case scalingtype
            Case DnpScalingTypes.AnalogInput
                For index As Integer = 0 To _analogInputs.Values.Count - 1
                    value &= index & ":" & AnalogInputs(index).Scale & ","
                Next
            ' Any type other than AnalogInput reads the outputs.
            Case Else
                For index As Integer = 0 To _analogOutputs.Values.Count - 1
                    value &= index & ":" & AnalogOutputs(index).Scale & ","
                Next
        End Select

        ' Drops the single trailing comma left by the loop.
        value = value.TrimEnd(","c)
        Return value
    End Function

    ''' <summary>
    ''' Reads the default setting and creates the default list of readonly AnalogItems scale
    ''' </summary>
    ''' <param name="scaleFactorValues"></param>
    ''' <param name="defaultList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetScaleFactorList(ByVal scaleFactorValues As String,
                                              ByVal defaultList As List(Of AnalogItem)) As List(Of AnalogItem)
        Dim myList As New List(Of AnalogItem)
        ' Split always yields at least one element, so an empty string gives one entry with no
        ' ':' and ParseScaleFactorValue throws on it.
        Dim itemArray() As String = scaleFactorValues.Split(","c)
        Dim items As List(Of AnalogItem) = defaultList
        Dim count As Integer = defaultList.Count - 1

        ' The result always has defaultList.Count items. Stored entries are matched by
        ' position and their id prefix is ignored; extra stored entries are dropped and
        ' missing ones keep the default scale. Three defaults with "0:1.5,1:2" give 1.5, 2 and
        ' the third default.
        For idx As Integer = 0 To count
            If (idx <= itemArray.GetLength(0) - 1) Then
                myList.Add(New AnalogItem(items(idx).ID, items(idx).Name, items(idx).Description, _
                                          ParseScaleFactorValue(itemArray(idx)), items(idx).Unit, _
                                          items(idx).CC))
            Else
                ' we got a different number of scale values stored
                myList.Add(New AnalogItem(items(idx).ID, items(idx).Name, items(idx).Description, _
                                          items(idx).Scale, items(idx).Unit, items(idx).CC))
            End If
        Next

        items = Nothing
        Return myList
    End Function


    Private Shared Function ParseScaleFactorValue(ByVal value As String) As Double
        ' Takes the text after the first ':', so "3:2.5" yields 2.5, then rounds through
        ' SCALE_FORMAT to three decimals. An entry without ':' throws
        ' IndexOutOfRangeException. CDbl parses with the current culture.
        Return CDbl(GetFormatedValue((CDbl(FormatUtils.SetDecimalSeparator(value.Split(":"c)(1))))))
    End Function


    ''' <summary>
    ''' Given a double value, this will format a string that is expected to be given to BESTlogic
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetFormatedValue(ByVal value As Double) As String
        ' Format rounds to three decimals first; the separator call then works on that text.
        Return FormatUtils.SetDecimalSeparator(Format(value, AnalogItem.SCALE_FORMAT))
    End Function

    ''' <summary>
    ''' Given a double value, this will format a string that is expected to be given to BESTlogic
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceFormatedValue(ByVal value As Double) As String
        Return FormatUtils.UnsetDecimalSeparator(Format(value, AnalogItem.SCALE_FORMAT))
    End Function

    ''' <summary>
    ''' Adds the given mappings to the list and the database command.
    ''' </summary>
    ''' <param name="keys"></param>
    ''' <param name="values"></param>
    ''' <param name="baseKey"></param>
    ''' <param name="mappedValues"></param>
    ''' <param name="activeNumOfPoints"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateMappingDataToSend(ByVal keys As ArrayList, ByVal values As ArrayList,
                                              ByVal baseKey As String, ByVal mappedValues As String,
                                              ByVal activeNumOfPoints As Integer)

        ' Values keep their "id:value" form, and each is paired with the same baseKey, so keys
        ' and values grow by the same count. activeNumOfPoints above the entry count throws
        ' IndexOutOfRangeException; zero or less adds nothing.
        Dim scaleFactor As String() = mappedValues.Split(MAPPING_DATA_DELIMITER)
        For scaleIndex As Integer = 0 To activeNumOfPoints - 1
            keys.Add(baseKey)
            values.Add(scaleFactor(scaleIndex))
        Next
    End Sub

    ''' <summary>
    ''' Adds the given mappings to the list and the database command.
    ''' </summary>
    ''' <param name="keys"></param>
    ''' <param name="values"></param>
    ''' <param name="baseKey"></param>
    ''' <param name="scaleFactorValues"></param>
    ''' <param name="defaultNumOfPoints"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreateScaleFactorDataToSend(ByVal keys As ArrayList, ByVal values As ArrayList,
                                                 ByVal baseKey As String, ByVal scaleFactorValues As String,
                                                 ByVal defaultNumOfPoints As Integer)
        ' Same rules as CreateMappingDataToSend, counted by defaultNumOfPoints.
        Dim scaleFactor As String() = scaleFactorValues.Split(MAPPING_DATA_DELIMITER)
        For scaleIndex As Integer = 0 To defaultNumOfPoints - 1
            keys.Add(baseKey)
            values.Add(scaleFactor(scaleIndex))
        Next

    End Sub


    ''' <summary>
    ''' Given a List count, current list index and a value item, this will create the appropriately format item
    ''' for insertion into the List(s) this class references
    ''' 
    ''' ID:Value,ID:Value... string to be written to the DB
    ''' </summary>
    ''' <param name="values"></param>
    ''' <param name="listCount"></param>
    ''' <param name="listIndex"></param>
    ''' <param name="pointValue"></param>
    ''' <remarks></remarks>
    Private Shared Sub AppendPointValue(ByVal values As StringBuilder, ByVal listCount As Integer,
                                        ByVal listIndex As Integer, ByVal pointValue As String)
        Dim value As String = String.Empty
        ' The id written is the position in the list, not an item ID.
        Dim idText As String = CStr(listIndex)
        value = String.Format("{0}{1}{2}", idText, MAPPING_DATA_ITEM_DELIMITER.ToString, pointValue)
        ' No delimiter after the last entry: count 3 with values a, b, c gives "0:a,1:b,2:c".
        ' A listCount that does not match the real count leaves a trailing comma.
        If listIndex = listCount - 1 Then
            values.Append(value)
        Else
            values.Append(String.Format("{0}{1}", value, MAPPING_DATA_DELIMITER.ToString))
        End If
    End Sub
#End Region

#Region "Database Operations"

    ''' <summary>
    ''' opens a MainDatabase at the given path.
    ''' </summary>
    ''' <param name="databaseNameAndPath"></param>
    ''' <param name="databaseStrings"></param>
    ''' <param name="binaryPoints"></param>
    ''' <remarks></remarks>
    Public Sub LoadFromDatabase(ByVal databaseNameAndPath As String, ByVal databaseStrings As IDatabaseStrings,
                                ByVal binaryPoints As BinaryPointCollection)
        ' One database instance serves all three loads and is disposed when they end, also
        ' when one throws. A failure part way leaves earlier dictionaries refilled and later
        ' ones as they were.
        Using mainDatabase As New MainDatabase(databaseNameAndPath)
            LoadBinaryPoints(mainDatabase, databaseStrings, binaryPoints)
            LoadAnalogInputs(mainDatabase, databaseStrings, binaryPoints)
            LoadAnalogOutputs(mainDatabase, databaseStrings, binaryPoints)
        End Using
    End Sub


    Private Sub LoadBinaryPoints(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings,
                                 ByVal binaryPoints As BinaryPointCollection)
        ' Clearing first makes a reload replace rather than merge. A repeated Number makes Add
        ' throw ArgumentException, keeping only the rows read before it.
        _binaryInputs.Clear()

        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand(DB_BINARY_IN_TABLE_NAME))
            Do While reader.Read()
                Dim id As Integer = CType(reader("Number"), Integer)
                ' Name is "Group.Name": group A and name B give "A.B".
                Dim name As String = String.Format("{0}.{1}", reader("Group"), reader("Name"))
                ' BPI indexes binaryPoints for the description, so every BPI in the table must
                ' exist in that collection.
                Dim bpi As Integer = CType(reader("BPI"), Integer)

                ' A DBNull in any column read with CType throws InvalidCastException.
                Dim cc As String = CType(reader("CCField"), String)

                Dim description As String = String.Empty

                ' No description necessary here:
                description = binaryPoints(bpi).Description

                Dim item As BinaryItem = New BinaryItem(id, name, description, bpi, cc)

                _binaryInputs.Add(id, item)
            Loop
        End Using

    End Sub


    Private Sub LoadAnalogInputs(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings,
                                 ByVal binaryPoints As BinaryPointCollection)
        ' Same clear-then-add rules as LoadBinaryPoints.
        _analogInputs.Clear()

        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand(DB_ANALOG_IN_TABLE_NAME))
            Do While reader.Read()
                Dim id As Integer = CType(reader("Number"), Integer)
                Dim name As String = String.Format("{0}.{1}", reader("Group"), reader("Name"))
                Dim description As String = CType(reader("Description"), String)
                Dim descriptionId As Integer = CType(reader("DescriptionID"), Integer)
                ' Rounded to three decimals on load, so 2.34567 becomes 2.346. The round trip
                ' goes through text in the current culture.
                Dim scale As Double = CDbl(Format(CType(reader("Scale"), Double),
                                                  AnalogItem.SCALE_FORMAT))
                Dim units As String = CType(reader("Units"), String)
                Dim cc As String = CType(reader("CCField"), String)

                ' The localized string replaces the table text only when strings are supplied
                ' and DescriptionID is not negative; otherwise the Description column is kept.
                If databaseStrings IsNot Nothing AndAlso
                   descriptionId >= 0 Then
                    description = databaseStrings.GetMLString(descriptionId)
                End If

                Dim item As AnalogItem = New AnalogItem(id, name, description, scale, units, cc)

                _analogInputs.Add(id, item)
            Loop
        End Using

    End Sub


    Private Sub LoadAnalogOutputs(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings,
                                  ByVal binaryPoints As BinaryPointCollection)
        ' Same rules as LoadAnalogInputs, against the output table.
        _analogOutputs.Clear()

        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand(DB_ANALOG_OUT_TABLE_NAME))
            Do While reader.Read()
                Dim id As Integer = CType(reader("Number"), Integer)
                Dim name As String = String.Format("{0}.{1}", reader("Group"), reader("Name"))
                Dim description As String = CType(reader("Description"), String)
                Dim descriptionId As Integer = CType(reader("DescriptionID"), Integer)
                Dim scale As Double = CDbl(Format(CType(reader("Scale"), Double), AnalogItem.SCALE_FORMAT))
                Dim units As String = CType(reader("Units"), String)
                Dim cc As String = CType(reader("CCField"), String)

                If databaseStrings IsNot Nothing AndAlso
                   descriptionId >= 0 Then
                    description = databaseStrings.GetMLString(descriptionId)
                End If

                Dim item As AnalogItem = New AnalogItem(id, name, description, scale, units, cc)

                _analogOutputs.Add(id, item)
            Loop
        End Using

    End Sub
#End Region

#Region "Test Data Population"
    Private Sub LoadBinaryItemsTestData(ByVal itemList As Dictionary(Of Integer, BinaryItem), ByVal subDesc As String)
        ' Adds ids 0 to 19 with BPI 100 to 119; Add throws if itemList already holds one of
        ' those ids.
        For index As Integer = 0 To _NUM_OF_TEST_ITEMS - 1
            Dim id As Integer = index
            Dim name As String = String.Format("DnpBinary{0}{1}", subDesc, id)
            Dim description As String = String.Format("Dnp Binary {0} Item {1} Desc", subDesc, id)
            ' expecting larger numbers in the database given the way the point numbers work
            Dim bpi As Integer = index + 100
            Dim cc As String = ""

            Dim item As New BinaryItem(id, name, description, bpi, cc)
            itemList.Add(id, item)
        Next
    End Sub

    Private Sub LoadAnalogItemsTestData(ByVal itemList As Dictionary(Of Integer, AnalogItem), ByVal subDesc As String)
        ' Adds ids 0 to 19 with scales 100.78 to 119.78; Add throws if itemList already holds
        ' one of those ids.
        For index As Integer = 0 To _NUM_OF_TEST_ITEMS - 1
            Dim id As Integer = index
            Dim name As String = String.Format("DnpAnalog{0}{1}", subDesc, id)
            Dim description As String = String.Format("Dnp Analog {0} Item {1} Desc", subDesc, id)
            ' expecting larger numbers in the database given the way the point numbers work
            Dim scale As Double = index + 100.78
            Dim units As String = "mA"
            Dim cc As String = "1+" ' default to positive sense

            Dim item As New AnalogItem(id, name, description, scale, units, cc)
            itemList.Add(id, item)
        Next
    End Sub
#End Region

End Class
