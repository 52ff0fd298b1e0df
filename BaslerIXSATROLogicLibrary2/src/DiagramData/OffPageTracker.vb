' Keeps a case-insensitive registry of off-page connector names, where each entry holds one output
' location and any number of inputs spread over layers. Entries are keyed by the upper-cased name,
' so every public lookup upper-cases its argument before reaching the dictionary, while OutputName
' keeps the casing it was first given. AddInput and AddOutput can arrive in either order:
' whichever comes first creates the entry and the other fills in its half. Each entry owns an
' OPWhereUsedTracker that counts how many inputs sit on each layer, and RemoveInput undoes one
' AddInput by decrementing both the entry's count and that layer's count.
Imports System.Xml.Serialization

Namespace DiagramData

<Serializable()> _
Friend Class OffPageTracker
    ''' <summary>
    ''' Maps the upper-cased off-page name to its entry; Add and Remove derive the key by
    ''' upper-casing, so any casing of a name finds the same entry.
    ''' </summary>
    Private ReadOnly _offPages As Dictionary(Of String, OffPageItem)

#Region " Properties "

    Public ReadOnly Property Count() As Integer
        Get
            Return _offPages.Count
        End Get
    End Property

    ''' <summary>
    ''' Throws a plain Exception for a missing name and also for Nothing, because ContainsKey
    ''' reports False for Nothing rather than letting ToUpper fail.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal offPageName As String) As OffPageItem
        Get
            If ContainsKey(offPageName) Then
                Return _offPages(offPageName.ToUpper)
            Else
                Throw New Exception(String.Format("Key '{0}' does not exist.", offPageName))
            End If
        End Get
    End Property

    ''' <summary>
    ''' Exposes the dictionary's live value collection rather than a snapshot, so adding or removing
    ''' entries while enumerating it throws.
    ''' </summary>
    Public ReadOnly Property OffPageItems() As ICollection
        Get
            Return _offPages.Values
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list of the entries' original-cased names on each read, sorted with ArrayList's
    ''' default comparer; any failure while building or sorting yields Nothing instead of an
    ''' exception, so callers must handle Nothing.
    ''' </summary>
    Public ReadOnly Property OffPageNames() As ArrayList
        Get
            Try
                Dim nameList As New ArrayList

                For Each OP As OffPageItem In _offPages.Values
                    nameList.Add(OP.OutputName)
                Next

                nameList.Sort()
                Return nameList
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

#End Region
#Region " Construction "

    Public Sub New()
        _offPages = New Dictionary(Of String, OffPageItem)
    End Sub

#End Region
#Region " Methods "

    ''' <summary>
    ''' An existing entry gains one input and the layer; otherwise a new entry is created with one
    ''' input.
    ''' </summary>
    Public Sub AddInput(ByVal offPageName As String, _
                        ByVal layerName As String, _
                        ByVal layerDisplayName As String, _
                        ByVal layerViewNumber As Integer)

        If ContainsKey(offPageName) Then
            Me(offPageName).InputCount += 1
            Me(offPageName).WhereUsed.Add(layerName, layerDisplayName, layerViewNumber)
            Return
        End If

        ' A new entry made here has no output layer, so ContainsOutput stays False for it until
        ' AddOutput runs. Example: AddInput("Trip", "L1", ...) twice leaves InputCount 2 and
        ' WhereUsed("L1").Count 2.
        Dim item As New OffPageItem With {.OutputName = offPageName, .InputCount = 1}
        Add(item)

        item.WhereUsed.Add(layerName, layerDisplayName, layerViewNumber)
        item = Nothing
    End Sub

    ''' <summary>
    ''' Records where a name's output is placed. An existing entry, possibly created earlier by
    ''' AddInput, keeps its InputCount, WhereUsed and OutputName and only has its output fields
    ''' overwritten, so a second call moves the output rather than adding another; a new entry
    ''' starts with InputCount 0, which UnLinkedOffPageOutputs counts as unlinked.
    ''' </summary>
    Public Sub AddOutput(ByVal offPageName As String, _
                          ByVal invisiblePortPartID As Integer, _
                          ByVal layerName As String, _
                          ByVal layerDisplayName As String, _
                          ByVal layerViewNumber As Integer)

        If ContainsKey(offPageName) Then
            Dim op As OffPageItem = _offPages(offPageName.ToUpper)
            op.InvisiblePortPartID = invisiblePortPartID
            op.OutputLayerName = layerName
            op.OutputLayerDisplayName = layerDisplayName
            op.OutputLayerViewNumber = layerViewNumber
        Else
            Dim item As New OffPageItem With {.OutputName = offPageName, .InvisiblePortPartID = invisiblePortPartID, _
                                              .OutputLayerName = layerName, .OutputLayerDisplayName = layerDisplayName, _
                                              .OutputLayerViewNumber = layerViewNumber}

            Add(item)
            item = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Nothing is treated as absent instead of being passed to ToUpper, which would throw
    ''' NullReferenceException.
    ''' </summary>
    Public Function ContainsKey(ByVal offPageName As String) As Boolean
        If offPageName Is Nothing Then
            Return False
        End If
        Return _offPages.ContainsKey(offPageName.ToUpper)
    End Function

    ''' <summary>
    ''' An entry counts as having an output only when OutputLayerName is non-empty; entries made by
    ''' AddInput alone keep the empty default, which separates inputs still waiting for an output
    ''' from placed outputs.
    ''' </summary>
    Public Function ContainsOutput(ByVal offPageName As String) As Boolean
        If offPageName Is Nothing Then
            Return False
        End If

        If ContainsKey(offPageName) AndAlso _offPages(offPageName.ToUpper).OutputLayerName <> String.Empty Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Shows the OffPageConnectorInfo dialog modally in EnterName mode, handing it this tracker,
    ''' and returns whatever its OffPageName holds once the dialog closes; the dialog result itself
    ''' is not checked.
    ''' </summary>
    Public Function GetOffPageName() As String
        Using offPageForm As New OffPageConnectorInfo(OffPageConnectorInfo.OPCFormMode.EnterName, Me)
            offPageForm.ShowDialog()
            Return offPageForm.OffPageName
        End Using
    End Function

    ''' <summary>
    ''' Re-keys an entry under a new name. The old key is removed before re-adding, so a change of
    ''' case only (Trip to TRIP) succeeds; if the new name collides with another entry, Add throws
    ''' ArgumentException, the entry is put back under its old name and the exception is rethrown.
    ''' Item throws first if oldName is absent. Input count and where-used records move with the
    ''' entry unchanged.
    ''' </summary>
    Public Sub RenameOffPageItem(ByVal newName As String, ByVal oldName As String)
        Dim OP As OffPageItem = Item(oldName)
        Dim oldOutputName As String = OP.OutputName
        OP.OutputName = newName
        Remove(oldName)
        Try
            Add(OP)
        Catch ex As ArgumentException
            OP.OutputName = oldOutputName
            Add(OP)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Undoes one AddInput: InputCount drops by one and the layer's where-used count drops by one,
    ''' the layer record being deleted once its last reference goes. The entry itself stays even at
    ''' InputCount 0, so UnLinkedOffPageOutputs then counts it.
    ''' </summary>
    Public Sub RemoveInput(ByVal offPageName As String, ByVal layerName As String)
        If ContainsKey(offPageName) = False Then
            Throw New Exception(String.Format("Off-Page name '{0}' not found.", offPageName))
        End If

        Dim OP As OffPageItem = _offPages(offPageName.ToUpper)
        OP.InputCount -= 1
        OP.WhereUsed.Remove(layerName)
    End Sub

    ''' <summary>
    ''' Deletes the whole entry, including its input count and where-used records, not just its
    ''' output fields.
    ''' </summary>
    Public Sub RemoveOutput(ByVal offPageName As String)
        If ContainsKey(offPageName) = False Then
            Throw New Exception(String.Format("Off-Page name '{0}' not found.", offPageName))
        End If

        Try
            Remove(offPageName)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts entries with no inputs. The default "**EMPTY**" marker means any layer; otherwise
    ''' only entries whose OutputLayerName equals layerName by case-sensitive comparison, unlike the
    ''' upper-cased keys. The function name serves as the accumulator, starting at 0. Example:
    ''' entries with InputCount 0, 0, 2 on output layers A, B, A give 2 by default and 1 for
    ''' layerName "A".
    ''' </summary>
    Public Function UnLinkedOffPageOutputs(Optional ByVal layerName As String = "**EMPTY**") As Integer
        For Each OP As OffPageItem In _offPages.Values
            If OP.InputCount = 0 Then
                If layerName = "**EMPTY**" Then
                    UnLinkedOffPageOutputs += 1
                Else
                    If OP.OutputLayerName = layerName Then UnLinkedOffPageOutputs += 1
                End If
            End If
        Next
    End Function

#End Region
#Region " Private "

    Private Sub Add(ByVal item As OffPageItem)
        ' Dictionary.Add throws ArgumentException on a duplicate upper-cased name;
        ' RenameOffPageItem relies on that to detect collisions.
        _offPages.Add(item.OutputName.ToUpper, item)
    End Sub

    Private Sub Remove(ByVal offPageName As String)
        ' Dictionary.Remove does nothing for an absent key, so callers test ContainsKey first
        ' wherever absence must be reported.
        _offPages.Remove(offPageName.ToUpper)
    End Sub

#End Region

    ''' <summary>
    ''' One off-page name's state: its output location, how many inputs refer to it and on which
    ''' layers. String fields start empty, which ContainsOutput reads as no output placed yet.
    ''' </summary>
    <Serializable()> _
    Public Class OffPageItem
        Private _InputCount As Integer
        Private _InvisiblePortPartID As Integer
        Private _OutputName As String = String.Empty
        Private _OutputLayerName As String = String.Empty
        Private _OutputLayerDisplayName As String = String.Empty
        Private _OutputLayerViewNumber As Integer
        ''' <summary>
        ''' Created once per item and never replaced, so a reference obtained through WhereUsed
        ''' stays tied to this item for its lifetime.
        ''' </summary>
        Private ReadOnly _whereUsed As OPWhereUsedTracker

#Region " Properties "

        Public Property InputCount() As Integer
            Get
                Return _InputCount
            End Get
            Set(ByVal value As Integer)
                _InputCount = value
            End Set
        End Property

        Public Property InvisiblePortPartID() As Integer
            Get
                Return _InvisiblePortPartID
            End Get
            Set(ByVal value As Integer)
                _InvisiblePortPartID = value
            End Set
        End Property

        Public Property OutputName() As String
            Get
                Return _OutputName
            End Get
            Set(ByVal value As String)
                _OutputName = value
            End Set
        End Property

        Public Property OutputLayerName() As String
            Get
                Return _OutputLayerName
            End Get
            Set(ByVal value As String)
                _OutputLayerName = value
            End Set
        End Property

        Public Property OutputLayerDisplayName() As String
            Get
                Return _OutputLayerDisplayName
            End Get
            Set(ByVal value As String)
                _OutputLayerDisplayName = value
            End Set
        End Property

        Public Property OutputLayerViewNumber() As Integer
            Get
                Return _OutputLayerViewNumber
            End Get
            Set(ByVal value As Integer)
                _OutputLayerViewNumber = value
            End Set
        End Property

#End Region
#Region " Construction "

        Public Sub New()
            _whereUsed = New OPWhereUsedTracker
        End Sub

#End Region
#Region " Properties "

        Public ReadOnly Property WhereUsed() As OPWhereUsedTracker
            Get
                Return _whereUsed
            End Get
        End Property

#End Region
    End Class

End Class

''' <summary>
''' Per-layer reference counts for one off-page name: each Add for a layer increments its record and
''' each Remove decrements it, deleting the record when the last reference goes.
''' </summary>
<Serializable()> _
Friend Class OPWhereUsedTracker
    ''' <summary>
    ''' Keyed by upper-cased layer name, while each item's LayerName keeps the casing given on its
    ''' first Add.
    ''' </summary>
    Private ReadOnly _opWhereUsed As Dictionary(Of String, OPWhereUsedItem)

#Region " Properties "

    Public ReadOnly Property Count() As Integer
        Get
            Return _opWhereUsed.Count
        End Get
    End Property

    ''' <summary>
    ''' Throws a plain Exception for an absent layer; a Nothing name fails earlier at ToUpper.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal layerName As String) As OPWhereUsedItem
        Get
            If _opWhereUsed.ContainsKey(layerName.ToUpper) = False Then
                Throw New Exception(String.Format("Key '{0}' does not exist.", layerName))
            End If

            Return _opWhereUsed(layerName.ToUpper)
        End Get
    End Property

    Public ReadOnly Property WhereUsedItems() As ICollection
        Get
            Return _opWhereUsed.Values
        End Get
    End Property

    ''' <summary>
    ''' Returns a fresh list on every read, ordered by LayerDisplayName through WhereUsedSort;
    ''' reordering or trimming the list leaves the tracker unchanged, though the items in it are the
    ''' tracker's own objects.
    ''' </summary>
    Public ReadOnly Property WhereUsedItemsSorted() As List(Of OPWhereUsedItem)
        Get
            Dim sortedItems As List(Of OPWhereUsedItem) = New List(Of OPWhereUsedItem)
            For Each WU As OPWhereUsedItem In _opWhereUsed.Values
                sortedItems.Add(WU)
            Next

            sortedItems.Sort(New WhereUsedSort)

            Return sortedItems
        End Get
    End Property

#End Region
#Region " Construction "

    Public Sub New()
        _opWhereUsed = New Dictionary(Of String, OPWhereUsedItem)
    End Sub

#End Region
#Region " Methods "

    ''' <summary>
    ''' A repeat layer only bumps Count; the display name and view number from the first Add are
    ''' kept. Example: Add("L1", "Main", 3) then Add("l1", "Other", 4) leaves one record with Count
    ''' 2, display name Main and view 3.
    ''' </summary>
    Public Sub Add(ByVal layerName As String, ByVal layerDisplayName As String, ByVal logicViewNumber As Integer)
        If _opWhereUsed.ContainsKey(layerName.ToUpper) Then
            Dim WU As OPWhereUsedItem = _opWhereUsed(layerName.ToUpper)
            WU.Count += 1
        Else
            Dim WU As New OPWhereUsedItem With {.LayerName = layerName, .LayerDisplayName = layerDisplayName, _
                                                .LogicViewNumber = logicViewNumber, .Count = 1}

            _opWhereUsed.Add(layerName.ToUpper, WU)
        End If
    End Sub

    Public Function Contains(ByVal layerName As String) As Boolean
        Return _opWhereUsed.ContainsKey(layerName.ToUpper)
    End Function

    ''' <summary>
    ''' Deletes the record when this was its last reference (Count 1), otherwise decrements; an
    ''' unknown layer throws, so each call must pair with an earlier Add. Example: Count 2 becomes
    ''' 1, and the next Remove deletes the record.
    ''' </summary>
    Public Sub Remove(ByVal layerName As String)
        If _opWhereUsed.ContainsKey(layerName.ToUpper) Then
            Dim WU As OPWhereUsedItem = _opWhereUsed(layerName.ToUpper)

            If WU.Count = 1 Then
                _opWhereUsed.Remove(layerName.ToUpper)
            Else
                WU.Count -= 1
            End If
        Else
            Throw New Exception(String.Format("Layer name '{0}' not found.", layerName))
        End If
    End Sub

#End Region

    <Serializable()> _
    Public Class OPWhereUsedItem
        Private _Count As Integer
        Private _LayerDisplayName As String = String.Empty
        Private _LayerName As String = String.Empty
        Private _LogicViewNumber As Integer

#Region " Properties "

        Public Property Count() As Integer
            Get
                Return _Count
            End Get
            Set(ByVal value As Integer)
                _Count = value
            End Set
        End Property

        Public Property LayerDisplayName() As String
            Get
                Return _LayerDisplayName
            End Get
            Set(ByVal value As String)
                _LayerDisplayName = value
            End Set
        End Property

        Public Property LayerName() As String
            Get
                Return _LayerName
            End Get
            Set(ByVal value As String)
                _LayerName = value
            End Set
        End Property

        Public Property LogicViewNumber() As Integer
            Get
                Return _LogicViewNumber
            End Get
            Set(ByVal value As Integer)
                _LogicViewNumber = value
            End Set
        End Property

#End Region
    End Class

    ''' <summary>
    ''' Orders by display name with String.Compare, which is culture-sensitive and case-sensitive;
    ''' items with equal display names have no fixed relative order because List.Sort is not stable.
    ''' </summary>
    Private Class WhereUsedSort
        Implements IComparer(Of OPWhereUsedItem)

        Public Function Compare(ByVal x As OPWhereUsedItem, ByVal y As OPWhereUsedItem) As Integer Implements IComparer(Of OPWhereUsedItem).Compare
            Return String.Compare(x.LayerDisplayName, y.LayerDisplayName)
        End Function
    End Class
End Class
End Namespace
