Option Explicit On
Option Strict On

Imports System.Text
Imports System.Linq

Imports Basler.Utilities

''' <summary>
''' Holds name to binary point index (BPI) mappings along with the user visible 
''' descriptions for the binary points. It can also hold categories and attributes
''' associated with the particular protection device firmware revision.
''' </summary>
''' <remarks></remarks>
Public Class BinaryPointCollection
    Inherits Generic.Dictionary(Of Integer, BinaryPointCollection.BPIItem)

    '***************************************************************************
    '   Constants                       
    '***************************************************************************
    Public Const DB_TABLE_NAME As String = "AllBinaryPoints"
    Public Const DB_ALL_BITS_SETTING_NAME As String = "AllBitsBitmap"

    ''' <summary>
    ''' Special String to specify data associated with whole protection device
    ''' instead of a single control setting.
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DB_ALL_BITS_CONTROL_SPECIFIC_DATA As String = "**ALLBINARYPOINTS**"

    ''' <summary>
    ''' Split treats every character of this string as its own separator.
    ''' </summary>
    Public Const SUB_ITEMS_DELIMITER As [String] = ";:"

    ' Used in comma-separated list of binary points
    Public Const BPI_DELIMITER As String = ","

    ''' <summary>
    ''' This is keyed by name with the default case-sensitive comparer, and Me is keyed by BPI.
    ''' LoadFromDatabase fills both at the same time.
    ''' </summary>
    Private _names As New Dictionary(Of String, BPIName)

    ''' <summary>
    ''' Gets the BPI of the named binary point.
    ''' </summary>
    ''' <param name="name">Binary point name.</param>
    ''' <returns>BPI</returns>
    ''' <exception cref="Exception">Thrown if the name is not known.</exception>
    Public Function GetBPI(ByVal name As String) As Integer
        ' The lookup needs an exact, case-sensitive match of the database name.
        If _names.ContainsKey(name) Then
            Return _names(name).BPI
        Else
            Throw New Exception([String].Format("BPI Name '{0}' does not exist.", name))
        End If
    End Function

    ''' <summary>
    ''' Gets the name of the binary point with that BPI.
    ''' </summary>
    ''' <param name="bpi">BPI of binary point.</param>
    ''' <returns>Name of binary point.</returns>
    ''' <exception cref="Exception">Thrown if the BPI is not known.</exception>
    ''' <remarks>This is not an efficient way to access the names as it has to
    ''' iterate over all the items, but it is only used during a fairly 
    ''' infrequent operation.</remarks>
    Public Function GetBPIName(ByVal bpi As Integer) As String

        ' This is a linear scan over every name. It returns the first entry whose BPI matches.
        For Each kvp As KeyValuePair(Of String, BPIName) In _names
            If kvp.Value.BPI = bpi Then
                Return kvp.Value.Name
            End If
        Next
        Throw New Exception([String].Format("BPI Id '{0}' does not exist.", bpi))

    End Function

    ''' <summary>
    ''' Reads binary point information from the database.
    ''' </summary>
    ''' <param name="mainDatabase"></param>
    ''' <param name="databaseStrings"></param>
    ''' <remarks>
    ''' Uses the LANG_xxx entry the database's StringConstants table if the 
    ''' databaseStrings parameter is non-null.
    ''' </remarks>
    Public Sub LoadFromDatabase(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)

        ' Both lookups are cleared so a reload does not hit duplicate keys. After loading they
        ' must hold the same points.
        Clear()
        _names.Clear()

        With mainDatabase
            Try
                Using reader As IDataReader = .ReadData(.ReadAllDataFromTableCommand(BinaryPointCollection.DB_TABLE_NAME))
                    While reader.Read()
                        Dim bpi As Integer = CType(reader("BPI"), Int32)
                        Dim name As String = CType(reader("Name"), String)
                        Dim description As String = CType(reader("Description"), String).ReplaceAscii()
                        Dim descriptionId As Integer = CType(reader("DescriptionID"), Int32)
                        Dim category As String = CType(reader("CategoryName"), String)
                        Dim attributes As String = CType(reader("AttributeNames"), String)

                        ' If the databaseStrings parameter was passed and the Description has a value, use it.
                        ' Otherwise use whatever was in the Description string from the database.
                        If databaseStrings IsNot Nothing AndAlso descriptionId >= 0 Then
                            description = databaseStrings.GetMLString(descriptionId).ReplaceAscii()
                        End If

                        ' This stays Nothing when the AttributeNames column is empty, so
                        ' BPIItem.Attributes can be Nothing and callers must check for that.
                        Dim attributeList As List(Of String) = Nothing
                        If attributes <> [String].Empty Then
                            ' The delimiter is split into its separate characters, so ';' and ':'
                            ' each split on their own. "a;:b" gives "a", "", "b", and empty
                            ' entries are kept in the list.
                            Dim attrArr As String() = attributes.Split(SUB_ITEMS_DELIMITER.ToCharArray())
                            attributeList = New List(Of String)
                            attributeList.AddRange(attrArr)
                        End If

                        ' Add to lookup collectuion
                        Dim item As New BPIItem(bpi, name, description, category, attributeList)

                        ' Add to name collection
                        Dim nameEntry As New BPIName(name, bpi)

                        Me.Add(bpi, item)
                        ' Dictionary.Add throws on a duplicate key. A repeated name throws after
                        ' its BPI entry is already in Me, and the catch below then wraps the
                        ' error.
                        _names.Add(name, nameEntry)
                    End While
                End Using
            Catch ex As System.Exception
                ' Any read, cast or duplicate-key failure ends the load here. Rows read before the
                ' failure stay in both collections.
                Throw New Exception("Error Loading Binary Points", ex)
            End Try
        End With

    End Sub

    ''' <summary>
    ''' Returns a comma delimited list of the BPIs in the collection.
    ''' </summary>
    ''' <returns>Comma delimited list.</returns>
    ''' <remarks></remarks>
    Public Function GetAllBPIndices() As String

        Dim binaryPointBuilder As New StringBuilder
        'We need to sort the keys which are BPIs (Integers), not Strings
        Dim HashSorter As SortedList = New SortedList()

        'Add all key/value pairs into SortedList in the order they come out of the hash table
        For Each value As BPIItem In Me.Values
            ' The integer keys sort numerically, so 2 comes before 10. String keys would put "10"
            ' before "2".
            HashSorter.Add(value.BPI, value)
        Next

        For Each entry As BPIItem In HashSorter.GetValueList

            binaryPointBuilder.Append(entry.BPI & BPI_DELIMITER)

        Next

        ' This strips the final separator. BPIs 10, 1 and 3 give "1,3,10", and an empty collection
        ' gives "".
        Return binaryPointBuilder.ToString.TrimEnd(BPI_DELIMITER.ToCharArray)
    End Function

    ''' <summary>
    ''' Returns a comma-delimited list of the binary point descriptions.
    ''' </summary>
    ''' <returns>Comma-delimited list.</returns>
    ''' <remarks>The descriptions are sorted by BPI value.</remarks>
    Public Function GetAllBPDescriptions() As String

        Dim descriptionBuilder As New StringBuilder

        'We need to sort the keys which are BPIs (Integers), not Strings
        Dim HashSorter As SortedList = New SortedList()

        'Add all key/value pairs into SortedList in the order they come out of the hash table
        For Each value As BPIItem In Me.Values
            HashSorter.Add(value.BPI, value)
        Next

        For Each entry As BPIItem In HashSorter.GetValueList
            ' Some vendors use ','s in their binary point descriptions, but these would mess
            ' up the device protocol since it uses ','s to delimit binary point descriptions.
            Dim tempDesc As String = Replace(entry.Description, BPI_DELIMITER, " ")
            ' This literal comma must stay a single character, since only the last character
            ' is removed below.
            descriptionBuilder.Append(tempDesc & ",")
        Next
        ' Only the final comma is removed. Empty descriptions at the end of the BPI order keep
        ' their entries, so the list has as many entries as the BPI list.
        If descriptionBuilder.Length > 0 Then descriptionBuilder.Length -= 1
        Return descriptionBuilder.ToString
    End Function

    ''' <summary>
    ''' Returns the maximum defined BPI.
    ''' </summary>
    ''' <returns>Maximum BPI.</returns>
    ''' <remarks></remarks>
    Public Function GetMaxBPI() As Integer

        Dim k As ValueCollection = Me.Values

        ' Max throws InvalidOperationException when the collection is empty, for example before
        ' LoadFromDatabase has run.
        Return k.Select(Function(bpi) bpi.BPI).Max()

    End Function

    ''' <summary>
    ''' Class used as the Value in the name lookup dictionary.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class BPIName

        Private _name As String = [String].Empty
        Private _bpi As Integer = -1

        Public ReadOnly Property Name() As String
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property BPI() As Integer
            Get
                Return _bpi
            End Get
        End Property

        Public Sub New(ByVal name As String, ByVal bpi As Integer)

            Me._name = name
            Me._bpi = bpi

        End Sub
    End Class

    ''' <summary>
    ''' Class used as the Value in the BPI-based binary point lookup.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class BPIItem

        Private _bpi As Integer = -1
        Private _name As String = [String].Empty
        Private _description As String = [String].Empty
        Private _category As String = [String].Empty
        Private _attributes As List(Of String)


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

        Public ReadOnly Property Category() As String
            Get
                Return _category
            End Get
        End Property

        Public ReadOnly Property Attributes() As List(Of String)
            Get
                Return _attributes
            End Get
        End Property


        Public Sub New(ByVal bpi As Integer, ByVal name As String, ByVal description As String, ByVal category As String, ByVal attributes As List(Of String))

            Me._bpi = bpi
            Me._name = name
            Me._description = description
            Me._category = category
            Me._attributes = attributes

        End Sub
    End Class

    ''' <summary>
    ''' Binary point names (the AllBinaryPoints table's names) a device plug-in reads through GetBPI.
    ''' </summary>
    Public NotInheritable Class SettingKeys
        Public Const GensetController_EngineRunning As String = "GENSETCONTROLLER_ENGINE_RUNNING"
        Public Const VrmControllerSettings_StopRegulator As String = "VRMCONTROLLERSETTINGS_STOP_REGULATOR"
    End Class

End Class
