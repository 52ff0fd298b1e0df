' Loads Modbus register mapping rows from a database table into a dictionary keyed by each row's
' ID, and turns each row into a read-only ModbusItem. LoadFromDatabase clears the dictionary and
' reads every row of the mapping table. For each row it can replace the description texts with
' strings looked up by ID, derives the key type from the category name and splits the sub-item
' column, then passes the values to the ModbusItem constructor. That constructor fills in the
' register size and base register when they are not supplied. ModbusBPItem and ModbusCategory are
' plain read-only holders.
Imports System.Collections.Generic

Public Class ModbusCollection
    Inherits Dictionary(Of Integer, ModbusItem)
    ''' <summary>
    ''' Name of the table LoadFromDatabase reads every mapping row from.
    ''' </summary>
    Public Const DB_TABLE_NAME As String = "ModbusMappingItems"
    Public Const MAX_NUM_OF_BPS_PER_ITEM As Integer = 16
    ''' <summary>
    ''' Separator for the SubItems column, so "a;b;c" becomes three sub-items.
    ''' </summary>
    Public Const SUB_ITEMS_DELIMITER As String = ";"

    Public ReadOnly Property CategoryCollection() As Dictionary(Of String, ModbusCategory)
        Get
            Return _categories
        End Get
    End Property
    ''' <summary>
    ''' Backing store for CategoryCollection; it is created with the instance and only exposed,
    ''' never replaced.
    ''' </summary>
    Private _categories As New Dictionary(Of String, ModbusCategory)

    Public Enum ModbusAccess
        [ReadOnly]
        ReadWrite
        [WriteOnly]
        None
    End Enum

    Public Enum ModbusKeyType
        [Object]
        BinaryPoint
        ''' <summary>
        ''' BitMapped shares BinaryPoint's value, so the two names are interchangeable in
        ''' comparisons.
        ''' </summary>
        BitMapped = BinaryPoint
    End Enum

    ''' <summary>
    ''' Replaces the collection's contents with the rows of the mapping table. The dictionary is
    ''' cleared before the database is opened, so a failure part-way leaves only the rows read so
    ''' far. Adding by ID means a duplicate ID in the table throws ArgumentException and stops the
    ''' load.
    ''' </summary>
    Public Sub LoadFromDatabase(ByVal databaseNameAndPath As String, ByVal databaseStrings As IDatabaseStrings)
        Me.Clear()
        Using mainDatabase As New MainDatabase(databaseNameAndPath)
            Using records2 As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand(DB_TABLE_NAME))
                Do While records2.Read()
                    ' CInt and CStr throw on DBNull, so every column read this way must hold a
                    ' value; only CategoryDesc is checked for null below.
                    Dim id As Integer = CInt(records2.Item("ID"))
                    Dim register As Integer = CInt(records2.Item("RegID"))
                    Dim name As String = CStr(records2.Item("Name"))
                    Dim description As String = CStr(records2.Item("Description"))
                    Dim descriptionID As Integer = CInt(records2.Item("DescriptionID"))
                    Dim registerSize As Integer = CInt(records2.Item("RegSize"))
                    Dim sizeInBytes As Integer = CInt(records2.Item("SizeInBytes"))
                    Dim type As String = CStr(records2.Item("Type"))
                    Dim category As String = CStr(records2.Item("Category"))
                    Dim categoryDesc As String = String.Empty
                    Dim categoryDescID As Integer = CInt(records2.Item("CategoryDescID"))
                    Dim cC As String = CStr(records2.Item("CCField"))
                    Dim subItems As String = CStr(records2.Item("SubItems"))
                    ' Every item starts as Object key type with ReadOnly access, and access is not
                    ' changed anywhere in this loop.
                    Dim keyType As ModbusKeyType = ModbusKeyType.Object
                    Dim access As ModbusAccess = ModbusAccess.ReadOnly
                    If Not IsDBNull(records2.Item("CategoryDesc")) Then
                        categoryDesc = CStr(records2.Item("CategoryDesc"))
                    End If

                    ' Without a string source the texts stored in the table are kept. With one, a
                    ' non-negative ID replaces the table text and a negative ID keeps it.
                    If databaseStrings IsNot Nothing Then
                        If descriptionID >= 0 Then
                            description = databaseStrings.GetMLString(descriptionID)
                        End If
                        If categoryDescID >= 0 Then
                            categoryDesc = databaseStrings.GetMLString(categoryDescID)
                        End If
                    End If

                    ' Exact, case-sensitive match: only the category "BinaryPoints" marks an item
                    ' as BinaryPoint.
                    If category = "BinaryPoints" Then
                        keyType = ModbusKeyType.BinaryPoint
                    End If

                    ' An empty column leaves the list Nothing rather than empty, so users of
                    ' SubItems must check for Nothing. Split keeps empty pieces, so "a;;b" yields
                    ' three entries with an empty middle one.
                    Dim subItemsCollection As List(Of Object) = Nothing
                    If subItems <> String.Empty Then
                        Dim delimiter2 As Char() = SUB_ITEMS_DELIMITER.ToCharArray()
                        Dim substrings As String() = subItems.Split(delimiter2)
                        subItemsCollection = New List(Of Object)
                        subItemsCollection.AddRange(substrings)
                    End If

                    ' The stored RegSize is passed as regSize, so a stored -1 makes the
                    ' constructor derive it from sizeInBytes; baseRegister is not passed and
                    ' therefore equals register.
                    Dim modbusItem As New ModbusItem(id, name, description, register, sizeInBytes, type, keyType, category, categoryDesc, cC,
                        registerSize, access, subItemsCollection)

                    Me.Add(id, modbusItem)
                Loop
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Describes one mapped Modbus value; all state is set in the constructor and exposed through
    ''' read-only properties.
    ''' </summary>
    Public Class ModbusItem
#Region "Private and Public Fields"
        Private _id As Integer = -1
        Private _name As String = String.Empty
        Private _description As String = String.Empty
        Private _baseRegister As Integer = -1
        Private _register As Integer = -1
        Private _registerSize As Integer = -1
        Private _sizeInBytes As Integer = -1
        Private _type As String = String.Empty
        Private _access As ModbusAccess = ModbusAccess.ReadOnly
        Private _keyType As ModbusKeyType = ModbusKeyType.Object
        Private _category As String = String.Empty
        Private _categoryDesc As String = String.Empty
        Private _cc As String = String.Empty
        Private _subItems As List(Of Object)
#End Region

#Region "Properties"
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

        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property

        ''' <summary>
        ''' Same as Register unless the constructor received an explicit base register.
        ''' </summary>
        Public ReadOnly Property BaseRegister() As Integer
            Get
                Return _baseRegister
            End Get
        End Property

        Public ReadOnly Property Register() As Integer
            Get
                Return _register
            End Get
        End Property

        Public ReadOnly Property RegisterSize() As Integer
            Get
                Return _registerSize
            End Get
        End Property

        Public ReadOnly Property SizeInBytes() As Integer
            Get
                Return _sizeInBytes
            End Get
        End Property

        Public ReadOnly Property Type() As String
            Get
                Return _type
            End Get
        End Property

        Public ReadOnly Property Access() As ModbusAccess
            Get
                Return _access
            End Get
        End Property

        Public ReadOnly Property KeyType() As ModbusKeyType
            Get
                Return _keyType
            End Get
        End Property

        Public ReadOnly Property Category() As String
            Get
                Return _category
            End Get
        End Property

        Public ReadOnly Property CategoryDesc() As String
            Get
                Return _categoryDesc
            End Get
        End Property

        Public ReadOnly Property CC() As String
            Get
                Return _cc
            End Get
        End Property

        ''' <summary>
        ''' Nothing when the item has no sub-items; this is the same list object the constructor
        ''' received.
        ''' </summary>
        Public ReadOnly Property SubItems() As List(Of Object)
            Get
                Return _subItems
            End Get
        End Property
#End Region

        Public Sub New(ByVal id As Integer, ByVal name As String, ByVal description As String, ByVal register As Integer, ByVal sizeInBytes As Integer,
                       ByVal type As String,
                       ByVal keyType As ModbusKeyType,
                       ByVal category As String, ByVal categoryDesc As String, ByVal cc As String,
                       Optional ByVal regSize As Integer = -1, Optional ByVal access As ModbusAccess = ModbusAccess.ReadOnly, Optional ByVal subItems As List(Of Object) = Nothing,
                       Optional ByVal baseRegister As Integer = -1)
            _id = id
            _name = name
            _description = description
            ' -1 is the marker for a base register that was not supplied.
            If baseRegister = -1 Then
                _baseRegister = register
            Else
                _baseRegister = baseRegister
            End If
            _register = register
            _sizeInBytes = sizeInBytes
            ' A regSize of -1 derives the number of two-byte registers from the byte size,
            ' rounding up: 5 bytes gives 5 / 2.0 = 2.5, ceiling 3; 4 bytes gives 2; 0 bytes gives
            ' 0.
            If regSize = -1 Then
                _registerSize = CInt(Math.Ceiling(sizeInBytes / 2.0))
            Else
                _registerSize = regSize
            End If
            _type = type
            _keyType = keyType
            _category = category
            _categoryDesc = categoryDesc
            _cc = cc
            _access = access
            _subItems = subItems
        End Sub
    End Class

    ''' <summary>
    ''' Read-only holder pairing an ID and a BPI number with a name and a description.
    ''' </summary>
    Public Class ModbusBPItem
#Region "Private and Public Fields"
        Private _id As Integer = -1
        Private _bpi As Integer = -1
        Private _name As String = String.Empty
        Private _description As String = String.Empty
#End Region

#Region "Properties"
        Public ReadOnly Property ID() As Integer
            Get
                Return _id
            End Get
        End Property

        Public ReadOnly Property BPI() As Integer
            Get
                Return _bpi
            End Get
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return _description
            End Get
        End Property

#End Region

        Public Sub New(ByVal id As Integer, ByVal bpi As Integer, ByVal name As String, ByVal description As String)
            _id = id
            _bpi = bpi
            _name = name
            _description = description
        End Sub
    End Class

    ''' <summary>
    ''' Read-only pairing of a category name with its starting address; this is the value type of
    ''' CategoryCollection.
    ''' </summary>
    Public Class ModbusCategory
#Region "Private and Public Fields"
        Private _name As String = String.Empty
        Private _startingAddress As Integer
#End Region

#Region "Properties"
        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property StartingAddress() As Integer
            Get
                Return _startingAddress
            End Get
        End Property

#End Region

        Public Sub New(ByVal name As String, ByVal startingAddress As Integer)
            _name = name
            _startingAddress = startingAddress
        End Sub
    End Class
End Class
