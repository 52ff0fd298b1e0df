' Loads the ObjectCompatibility table into two in-memory lookups that stay in step. Each control
' ID maps to a CompatibilityObject holding its list of object items, and each object ID maps back
' to its control ID. This lets ItemByObjectID resolve an object to its group with two dictionary
' lookups. Add and LoadCompatabilityObjects are the only code here that writes to the
' dictionaries. The nested item type also splits each object ID to expose its second ';'-separated
' field.
Imports System.Collections.Generic
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

<Serializable()> _
Public Class CompatibilityObjectCollection

#Region " CompatibilityObjectItem Class "

    <Serializable()>
    Public Class CompatibilityObjectItem

#Region " Member Variables "

        Private _objectID As String
        Private _ccField As String

#End Region

#Region " Public Properties "

        Public ReadOnly Property ObjectID() As String
            Get
                Return _objectID
            End Get
        End Property

        Public ReadOnly Property CCField() As String
            Get
                Return _ccField
            End Get
        End Property

#End Region

#Region " Constructor "

        Public Sub New(ByVal objectID As String)

            _objectID = objectID
            ' Takes the second ';'-separated field, so "A;B;C" gives CCField "B". An ID without
            ' any ';' makes the index out of range, and the constructor throws.
            _ccField = objectID.Split(";"c)(1)

        End Sub

#End Region

    End Class

#End Region

#Region " CompatibilityObject Class "

    <Serializable()>
    Public Class CompatibilityObject

#Region " Member Variables "

        Private _controlID As String
        ''' <summary>
        ''' Starts with exactly the one item passed to the constructor. LoadCompatabilityObjects
        ''' appends further items through ObjectIDs.
        ''' </summary>
        Private _objectIDs As List(Of CompatibilityObjectItem)

#End Region

#Region " Public Properties "

        Public ReadOnly Property ControlID() As String
            Get
                Return _controlID
            End Get
        End Property

        ''' <summary>
        ''' Returns the field itself, so callers can add items. Items added that way get no entry in
        ''' the collection's object-ID lookup.
        ''' </summary>
        Public ReadOnly Property ObjectIDs() As List(Of CompatibilityObjectItem)
            Get
                Return _objectIDs
            End Get
        End Property

#End Region

#Region " Constructor "

        Public Sub New(ByVal controlID As String, ByVal objectID As String)

            _controlID = controlID
            _objectIDs = New List(Of CompatibilityObjectItem)()
            _objectIDs.Add(New CompatibilityObjectItem(objectID))

        End Sub

#End Region

    End Class

#End Region

#Region " Member Variables "

    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.CompatibilityObjectCollection")
    ''' <summary>
    ''' Keyed by control ID. Each value groups every object ID loaded for that control.
    ''' </summary>
    Private ReadOnly _controlIDDictionary As Dictionary(Of String, CompatibilityObject)
    ''' <summary>
    ''' Reverse index from object ID to control ID. An object ID can map to only one control,
    ''' because Dictionary.Add rejects a repeated key.
    ''' </summary>
    Private ReadOnly _objectIDDictionary As Dictionary(Of String, String)

#End Region

#Region " Public Properties "

    Public ReadOnly Property CompatibilityObjects() As Dictionary(Of String, CompatibilityObject).ValueCollection
        Get
            Return _controlIDDictionary.Values
        End Get
    End Property

    ''' <summary>
    ''' Default property, so collection(controlID) works. An unknown control ID throws
    ''' KeyNotFoundException.
    ''' </summary>
    Default Public ReadOnly Property ItemByControlID(ByVal controlID As String) As CompatibilityObject
        Get
            Return _controlIDDictionary.Item(controlID)
        End Get
    End Property

    Public ReadOnly Property ItemByObjectID(ByVal objectID As String) As CompatibilityObject
        Get
            ' Two-step lookup: object ID to control ID, then control ID to its group. A missing
            ' key at either step throws KeyNotFoundException.
            Dim controlID As String = _objectIDDictionary.Item(objectID)

            Return _controlIDDictionary.Item(controlID)
        End Get
    End Property

#End Region

#Region " Constructor "

    Public Sub New()

        _controlIDDictionary = New Dictionary(Of String, CompatibilityObject)()
        _objectIDDictionary = New Dictionary(Of String, String)()

    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Creates a new group for a control ID. A control ID or object ID that is already present
    ''' throws ArgumentException. The control entry is added before the object entry.
    ''' </summary>
    Public Sub Add(ByVal controlID As String, ByVal objectID As String)

        Dim newCompatabilityObject As New CompatibilityObject(controlID, objectID)

        _controlIDDictionary.Add(controlID, newCompatabilityObject)
        _objectIDDictionary.Add(objectID, controlID)

    End Sub

    Public Function ContainsControlIDKey(ByVal controlID As String) As Boolean

        Return _controlIDDictionary.ContainsKey(controlID)

    End Function

    Public Function ContainsObjectIDKey(ByVal objectID As String) As Boolean

        Return _objectIDDictionary.ContainsKey(objectID)

    End Function

    Public Sub LoadCompatabilityObjects(ByVal mainDatabase As MainDatabase)

        Dim controlID As String = String.Empty
        Dim objectID As String = String.Empty

        Try

            ' Both lookups are emptied before reading, so a reload replaces earlier content
            ' instead of merging with it. If reading then fails, the rows already read remain.
            _objectIDDictionary.Clear()
            _controlIDDictionary.Clear()

            Using drData As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand("ObjectCompatibility"))

                While drData.Read() = True

                    controlID = drData("ControlID").ToString()
                    objectID = drData("ObjectID").ToString()

                    ' A row for a control already seen appends to that control's existing group.
                    ' The first row for a control creates the group through Add.
                    If _controlIDDictionary.ContainsKey(controlID) Then

                        _controlIDDictionary.Item(controlID).ObjectIDs.Add(New CompatibilityObjectItem(objectID))
                        ' Registers the extra object in the reverse index. A duplicate object ID
                        ' throws here and ends the load at that row.
                        _objectIDDictionary.Add(objectID, controlID)

                    Else

                        Add(controlID, objectID)

                    End If

                End While

            End Using

        Catch ex As Exception

            ' Errors are logged and not rethrown, so the method returns normally. The IDs logged
            ' belong to the last row read before the failure.
            log.Error("An error was encountered in LoadCompatabilityObjects.")
            log.ErrorFormat("The last item read was ControlID - {0}, ObjectID - {1}", controlID, objectID)
            log.Error(ex)

        End Try

    End Sub

#End Region

End Class
