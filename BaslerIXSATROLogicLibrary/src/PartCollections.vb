' Keeps bookkeeping tables for a logic diagram, where repeated adds of the same part, name or
' layer are counted rather than stored twice. Multi-port gate entries are keyed by part ID and are
' created the first time they are read. Node tracker entries count placements per name, and
' off-page inputs and outputs get prefixed upper-case keys. Output connectors map an output ID
' either to the part it watches or to the port it links. Each off-page entry pairs one named
' output with its inputs and owns an OPWhereUsedCollection that reference-counts the layers those
' inputs sit on. The where-used and off-page tables upper-case their keys, so names that differ
' only in case share one entry.
Imports Basler.IXSATRO.LogicLibrary.LogicInOuts
<Serializable()> _
Public Class MultiPortGateCollection
  Inherits DictionaryBase

  ''' <summary>
  ''' One entry per multi-port gate part; InputPortConnections starts at 0 and the part ID at -1
  ''' until Add stores the key in it.
  ''' </summary>
  <Serializable()> _
  Public Class MultiPortGateItem
    Private _inputPortConnections As Integer
    Private _mulitPortGatePartID As Integer
    Public Property InputPortConnections() As Integer
      Get
        Return _inputPortConnections
      End Get
      Set(ByVal value As Integer)
        _inputPortConnections = value
      End Set
    End Property
    Public Property MulitPortGatePartID() As Integer
      Get
        Return _mulitPortGatePartID
      End Get
      Set(ByVal value As Integer)
        _mulitPortGatePartID = value
      End Set
    End Property
    Public Sub New()
      _inputPortConnections = 0
      _mulitPortGatePartID = -1
    End Sub
  End Class

  ''' <summary>
  ''' Reading an unknown part ID never throws: the getter calls Add to create a fresh item (0
  ''' connections, ID set to the key) and returns it, so a read also grows the collection; use
  ''' Contains to test without that side effect.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal partID As Integer) As MultiPortGateItem
    Get
      If Me.Dictionary.Contains(partID) Then
        Return DirectCast(Me.Dictionary.Item(partID), MultiPortGateItem)
      End If
      Add(partID)
      Return DirectCast(Me.Dictionary.Item(partID), MultiPortGateItem)
    End Get
  End Property
  Public ReadOnly Property MultiPortGateItems() As System.Collections.ICollection
    Get
      Return Me.Dictionary.Values
    End Get
  End Property
  ''' <summary>
  ''' Throws ArgumentException if the part ID is already present, since the inner hashtable rejects
  ''' duplicate keys; the Item getter is the way to add only when missing.
  ''' </summary>
  Public Sub Add(ByVal partID As Integer)
    Dim newItem As New MultiPortGateItem()
    newItem.MulitPortGatePartID = partID
    Me.Dictionary.Add(partID, newItem)
    newItem = Nothing
  End Sub
  Public Function Contains(ByVal partID As Integer) As Boolean
    Return Me.Dictionary.Contains(partID)
  End Function
End Class
<Serializable()> _
Public Class NodeTrackerCollection
  Inherits DictionaryBase

  ''' <summary>
  ''' Counts how many times a node name has been added; a new item starts at 1 because it is only
  ''' created on the first add.
  ''' </summary>
  <Serializable()> _
  Public Class NodeTrackerItem
    Private _nodeName As String
    Private _nodeCount As Integer
    Public Property NodeName() As String
      Get
        Return _nodeName
      End Get
      Set(ByVal value As String)
        _nodeName = value
      End Set
    End Property
    Public Property NodeCount() As Integer
      Get
        Return _nodeCount
      End Get
      Set(ByVal value As Integer)
        _nodeCount = value
      End Set
    End Property
    Public Sub New()
      _nodeName = String.Empty
      _nodeCount = 1
    End Sub
    Public Sub New(ByVal name As String)
      _nodeName = name
      _nodeCount = 1
    End Sub
  End Class

  ''' <summary>
  ''' Selects the key prefix used by AddOffPageNode and RemoveOffPageNode, so off-page inputs and
  ''' outputs with the same name keep separate counters.
  ''' </summary>
  Public Enum OffPageType
    OffPageInput
    OffPageOutput
  End Enum

  ''' <summary>
  ''' Unlike MultiPortGateCollection, a missing name throws here; the message comes from
  ''' MLString.ml_string with the quoted default text.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal nodeName As String) As NodeTrackerItem
    Get
      If Me.Dictionary.Contains(nodeName) Then
        Return DirectCast(Me.Dictionary.Item(nodeName), NodeTrackerItem)
      Else
        Throw New Exception(String.Format(MLString.ml_string(340, "Node Name '{0}' does not exist."), nodeName))
      End If
    End Get
  End Property
  Public ReadOnly Property TrackerItems() As System.Collections.ICollection
    Get
      Return Me.Dictionary.Values
    End Get
  End Property
  ''' <summary>
  ''' Reference-counts names: the first call stores an item with count 1, and each later call with
  ''' the same exact key adds 1. Keys are compared as given, so "And" and "AND" are counted apart.
  ''' </summary>
  Public Sub AddNode(ByVal nodeName As String)
    Dim newNode As NodeTrackerItem

    If Me.Dictionary.Contains(nodeName) Then
      With Me(nodeName)
        .NodeCount = .NodeCount + 1
      End With
    Else
      newNode = New NodeTrackerItem(nodeName)
      Me.Dictionary.Add(nodeName, newNode)
    End If
  End Sub
  ''' <summary>
  ''' Builds a prefixed upper-case key: an input named "trip" becomes "OPI - TRIP" and an output
  ''' "OPO - TRIP", so the case of the off-page name does not matter but the direction does. A
  ''' Nothing name fails on ToUpper.
  ''' </summary>
  Public Sub AddOffPageNode(ByVal nodeName As String, ByVal type As OffPageType)
    Dim key As String

    If type = OffPageType.OffPageInput Then
      key = "OPI - " & nodeName.ToUpper
    Else
      key = "OPO - " & nodeName.ToUpper
    End If

    AddNode(key)
  End Sub
  ''' <summary>
  ''' Returns 0 for a name that was never added or was removed down to zero, so callers need no
  ''' Contains check.
  ''' </summary>
  Public Function GetNodeCount(ByVal nodeName As String) As Integer
    If Me.Dictionary.Contains(nodeName) Then
      Return DirectCast(Me.Dictionary.Item(nodeName), NodeTrackerItem).NodeCount
    End If

    Return 0
  End Function
  ''' <summary>
  ''' Sums two node names, and an absent name contributes 0; for example, two set latches and one
  ''' reset latch give 3.
  ''' </summary>
  Public Function GetLogicLatchCount() As Integer
    'check for both types then (the driver clears the drop out or pick up
    'and the special case where it is already set in two places and the 
    'driver reset it so it will mess up the stuff in the tool bar because
    'it did not clear it from the other place) Bug 3444 - seperate timer and latch
    Return GetNodeCount("Set Priority Latch") + _
      GetNodeCount("Reset Priority Latch")
  End Function
  ''' <summary>
  ''' Same pattern as GetLogicLatchCount, applied to the two timer names.
  ''' </summary>
  Public Function GetLogicTimerCount() As Integer
    'check for both types then (the driver clears the drop out or pick up
    'and the special case where it is already set in two places and the 
    'driver reset it so it will mess up the stuff in the tool bar because
    'it did not clear it from the other place) Bug 3444 - seperate timer and latch
    Return GetNodeCount("Drop Out Timer") + _
     GetNodeCount("Pick Up Timer")
  End Function
  ''' <summary>
  ''' Undoes one AddNode: the count drops by one and the entry is deleted when it reaches 0. For
  ''' example, after two adds the first remove leaves 1 and the second removes the key, so
  ''' GetNodeCount reports 0. An unknown name is ignored.
  ''' </summary>
  Public Sub RemoveNode(ByVal nodeName As String)
    Dim existingNodeCount As Integer

    If Me.Dictionary.Contains(nodeName) Then
      existingNodeCount = Me(nodeName).NodeCount
      existingNodeCount -= 1

      If existingNodeCount = 0 Then
        Me.Dictionary.Remove(nodeName)
      Else
        Me(nodeName).NodeCount = existingNodeCount
      End If
    End If

  End Sub
  ''' <summary>
  ''' Must build the same key as AddOffPageNode; otherwise the matching counter would not be found
  ''' and RemoveNode would do nothing.
  ''' </summary>
  Public Sub RemoveOffPageNode(ByVal nodeName As String, ByVal type As OffPageType)
    Dim key As String

    If type = OffPageType.OffPageInput Then
      key = "OPI - " & nodeName.ToUpper
    Else
      key = "OPO - " & nodeName.ToUpper
    End If

    RemoveNode(key)
  End Sub

End Class
<Serializable()> _
Public Class OutputConnectorsCollection
  Inherits DictionaryBase

  ''' <summary>
  ''' Every field starts at -1, so any field not filled by the AddOutputConnector overload that
  ''' built the connector reads -1.
  ''' </summary>
  <Serializable()> _
  Public Class OutputConnector
    Private _observedOutputPartID As Integer
    Private _outputID As Integer
    Private _outputPortID As Integer
    Private _partID As Integer

    Public Property ObservedOutputPartID() As Integer
      Get
        Return _observedOutputPartID
      End Get
      Set(ByVal value As Integer)
        _observedOutputPartID = value
      End Set
    End Property
    Public Property OutputID() As Integer
      Get
        Return _outputID
      End Get
      Set(ByVal value As Integer)
        _outputID = value
      End Set
    End Property
    Public Property OutputPortID() As Integer
      Get
        Return _outputPortID
      End Get
      Set(ByVal value As Integer)
        _outputPortID = value
      End Set
    End Property
    Public Property PartID() As Integer
      Get
        Return _partID
      End Get
      Set(ByVal value As Integer)
        _partID = value
      End Set
    End Property
    Public Sub New()
      _observedOutputPartID = -1
      _outputID = -1
      _outputPortID = -1
      _partID = -1
    End Sub
  End Class

  ''' <summary>
  ''' Keyed by output ID. A missing ID throws, which also makes each UpdateOutputConnector overload
  ''' throw for an output that was never added.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal outputID As Integer) As OutputConnector
    Get
      If Me.Dictionary.Contains(outputID) Then
        Return DirectCast(Dictionary.Item(outputID), OutputConnector)
      End If
      Throw New Exception(String.Format(MLString.ml_string(356, "Output ID '{0}' does not exist."), outputID.ToString))
    End Get
  End Property
  Public ReadOnly Property Connectors() As System.Collections.ICollection
    Get
      Return Dictionary.Values
    End Get
  End Property
  ''' <summary>
  ''' Returns whichever value the inner hashtable enumerates first, which need not be the earliest
  ''' added, or Nothing when the collection is empty; the loop returns on its first pass.
  ''' </summary>
  Public ReadOnly Property GetFirstConnector() As OutputConnector
    Get
      If Dictionary.Count > 0 Then
        For Each OCTemp As OutputConnector In Me.Connectors
          Return OCTemp
        Next
        Return Nothing
      Else
        Return Nothing
      End If
    End Get
  End Property

  ''' <summary>
  ''' The four overloads for concrete output types record only the observed part ID. The connector's
  ''' own OutputID, OutputPortID and PartID stay -1, and the output ID is held only in the key. A
  ''' repeated output ID throws ArgumentException from the hashtable.
  ''' </summary>
  Public Sub AddOutputConnector(ByVal output As PhysicalOutput)
    Dim connector As New OutputConnector()
    connector.ObservedOutputPartID = output.PartID
    Dictionary.Add(output.OutputID, connector)
  End Sub
  Public Sub AddOutputConnector(ByVal output As RemoteOutput)
    Dim connector As New OutputConnector()
    connector.ObservedOutputPartID = output.PartID
    Dictionary.Add(output.OutputID, connector)
  End Sub
  Public Sub AddOutputConnector(ByVal output As CtrlRelayOutput)
    Dim connector As New OutputConnector()
    connector.ObservedOutputPartID = output.PartID
    Dictionary.Add(output.OutputID, connector)
  End Sub
  Public Sub AddOutputConnector(ByVal output As _61850Output)
    Dim connector As New OutputConnector()
    connector.ObservedOutputPartID = output.PartID
    Dictionary.Add(output.OutputID, connector)
  End Sub
  ''' <summary>
  ''' This overload copies the link fields instead and leaves ObservedOutputPartID at -1, so a
  ''' connector is filled either as an observer or as a port link, depending on which overload built
  ''' it.
  ''' </summary>
  Public Sub AddOutputConnector(ByVal outputConnector As IOutputConnectorInfo)
    Dim connector As New OutputConnector()
    connector.PartID = outputConnector.PartID
    connector.OutputID = outputConnector.OutputID
    connector.OutputPortID = outputConnector.OutputPortID
    Dictionary.Add(outputConnector.OutputID, connector)
  End Sub
  Public Function Contains(ByVal outputID As Integer) As Boolean
    Return Dictionary.Contains(outputID)
  End Function
  ''' <summary>
  ''' Unlike RemoveNode in NodeTrackerCollection, a missing ID here throws instead of doing nothing.
  ''' </summary>
  Public Sub Remove(ByVal outputID As Integer)
    If Dictionary.Contains(outputID) Then
      Dictionary.Remove(outputID)
    Else
      Throw New Exception(String.Format(MLString.ml_string(357, "Output ID '{0}' does not exist."), outputID.ToString))
    End If

  End Sub
  ''' <summary>
  ''' The Update overloads mirror the Add overloads field for field, changing the stored connector
  ''' in place rather than replacing it.
  ''' </summary>
  Public Sub UpdateOutputConnector(ByVal output As PhysicalOutput)
    Dim outputConnector As OutputConnector
    outputConnector = Item(output.OutputID)
    outputConnector.ObservedOutputPartID = output.PartID
  End Sub
  Public Sub UpdateOutputConnector(ByVal output As RemoteOutput)
    Dim outputConnector As OutputConnector
    outputConnector = Item(output.OutputID)
    outputConnector.ObservedOutputPartID = output.PartID
  End Sub
  Public Sub UpdateOutputConnector(ByVal output As CtrlRelayOutput)
    Dim outputConnector As OutputConnector
    outputConnector = Item(output.OutputID)
    outputConnector.ObservedOutputPartID = output.PartID
  End Sub
  Public Sub UpdateOutputConnector(ByVal output As _61850Output)
    Dim outputConnector As OutputConnector
    outputConnector = Item(output.OutputID)
    outputConnector.ObservedOutputPartID = output.PartID
  End Sub
  Public Sub UpdateOutputConnector(ByVal outputConnector As IOutputConnectorInfo)
    Dim connector As OutputConnector
    connector = Item(outputConnector.OutputID)
    connector.PartID = outputConnector.PartID
    connector.OutputID = outputConnector.OutputID
    connector.OutputPortID = outputConnector.OutputPortID
  End Sub

End Class
<Serializable()> _
Public Class OPWhereUsedCollection
  Inherits DictionaryBase

  ''' <summary>
  ''' Counts how many inputs reference one layer; LayerName keeps the caller's casing while the
  ''' dictionary key is upper-cased.
  ''' </summary>
  <Serializable()> _
  Public Class OPWhereUsedItem
    Private _count As Integer
    Private _layerDisplayName As String = String.Empty
    Private _layerName As String = String.Empty
    Private _logicViewNumber As Integer
    Public Property Count() As Integer
      Get
        Return _count
      End Get
      Set(ByVal value As Integer)
        _count = value
      End Set
    End Property
    Public Property layerDisplayName() As String
      Get
        Return _layerDisplayName
      End Get
      Set(ByVal Value As String)
        If _layerDisplayName = Value Then Return
        _layerDisplayName = Value
      End Set
    End Property
    Public Property LayerName() As String
      Get
        Return _layerName
      End Get
      Set(ByVal value As String)
        _layerName = value
      End Set
    End Property
    Public Property LogicViewNumber() As Integer
      Get
        Return _logicViewNumber
      End Get
      Set(ByVal value As Integer)
        _logicViewNumber = value
      End Set
    End Property

  End Class
  ''' <summary>
  ''' Orders where-used items by display name using String.Compare's culture-sensitive rule, for
  ''' WhereUsedItemsSorted.
  ''' </summary>
  Private Class WhereUsedSort
    Implements System.Collections.IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
      Return String.Compare(DirectCast(x, OPWhereUsedItem).layerDisplayName, DirectCast(y, OPWhereUsedItem).layerDisplayName)
    End Function
  End Class

  ''' <summary>
  ''' Keys are upper-cased on every access, so "Page1" and "PAGE1" find the same entry.
  ''' </summary>
  Default Public ReadOnly Property Item(ByVal layerName As String) As OPWhereUsedItem
    Get
      If Me.Dictionary.Contains(layerName.ToUpper) Then
        Return DirectCast(Me.Dictionary.Item(layerName.ToUpper), OPWhereUsedItem)
      End If
      Throw New Exception(String.Format(MLString.ml_string(354, "Key '{0}' does not exist."), layerName))
    End Get
  End Property
  Public ReadOnly Property WhereUsedItems() As System.Collections.ICollection
    Get
      Return Me.Dictionary.Values
    End Get
  End Property
  ''' <summary>
  ''' Copies the values into a new ArrayList before sorting, so the caller can reorder or edit the
  ''' list without touching the dictionary.
  ''' </summary>
  Public ReadOnly Property WhereUsedItemsSorted() As System.Collections.ArrayList
    Get
      Dim arlSearch As New ArrayList()
      Dim oi As OPWhereUsedItem

      For Each oi In WhereUsedItems
        arlSearch.Add(oi)
      Next

      arlSearch.Sort(New WhereUsedSort)

      Return arlSearch

    End Get
  End Property
  ''' <summary>
  ''' A repeated layer only increments Count; the display name and view number from the first add
  ''' are kept and later values are ignored. For example, adding "p1" and then "P1" gives one item
  ''' with Count 2.
  ''' </summary>
  Public Sub Add(ByVal layerName As String, ByVal layerDisplayName As String, ByVal logicViewNumber As Integer)
    Dim wuItem As OPWhereUsedItem

    If Me.Dictionary.Contains(layerName.ToUpper) Then
      wuItem = DirectCast(Me.Dictionary.Item(layerName.ToUpper), OPWhereUsedItem)
      With wuItem
        .Count = .Count + 1
      End With
    Else
      wuItem = New OPWhereUsedItem()
      With wuItem
        .LayerName = layerName
        .layerDisplayName = layerDisplayName
        .LogicViewNumber = logicViewNumber
        .Count = 1
      End With
      Me.Dictionary.Add(layerName.ToUpper, CType(wuItem, OPWhereUsedItem))
    End If

  End Sub
  Public Function Contains(ByVal layerName As String) As Boolean
    Return Me.Dictionary.Contains(layerName.ToUpper)
  End Function
  ''' <summary>
  ''' Reverses one Add: an entry with Count 1 is dropped, and a higher count is decremented. Unlike
  ''' NodeTrackerCollection.RemoveNode, an unknown layer throws.
  ''' </summary>
  Public Sub Remove(ByVal layerName As String)
    Dim item As OPWhereUsedItem

    If Me.Dictionary.Contains(layerName.ToUpper) Then
      item = DirectCast(Me.Dictionary.Item(layerName.ToUpper), OPWhereUsedItem)
      If item.Count = 1 Then
        Me.Dictionary.Remove(layerName.ToUpper)
      Else
        With item
          .Count = .Count - 1
        End With
      End If
    Else
      Throw New Exception(String.Format(MLString.ml_string(355, "Layer name '{0}' not found."), layerName))
    End If

  End Sub
End Class
<Serializable()> _
Public Class OffPageCollection

  ''' <summary>
  ''' Pairs one named off-page output (its port part and layer) with the inputs that refer to it.
  ''' InputCount and WhereUsed track those inputs, and the Output* fields stay empty until AddOutput
  ''' runs.
  ''' </summary>
  <Serializable()> _
  Public Class OffPageItem
    Private _inputCount As Integer
    Private _invisiblePortPartID As Integer
    Private _outputName As String = String.Empty
    Private _outputLayerName As String = String.Empty
    Private _outputLayerDisplayName As String = String.Empty
    Private _outputLayerViewNumber As Integer
    ''' <summary>
    ''' Created once in the constructor and never replaced, so a reference returned by WhereUsed
    ''' stays the item's live collection.
    ''' </summary>
    Private ReadOnly _whereUsed As OPWhereUsedCollection
    Public Property InputCount() As Integer
      Get
        Return _inputCount
      End Get
      Set(ByVal value As Integer)
        _inputCount = value
      End Set
    End Property
    Public Property InvisiblePortPartID() As Integer
      Get
        Return _invisiblePortPartID
      End Get
      Set(ByVal value As Integer)
        _invisiblePortPartID = value
      End Set
    End Property
    Public Property OutputName() As String
      Get
        Return _outputName
      End Get
      Set(ByVal value As String)
        _outputName = value
      End Set
    End Property
    Public Property OutputLayerName() As String
      Get
        Return _outputLayerName
      End Get
      Set(ByVal value As String)
        _outputLayerName = value
      End Set
    End Property
    Public Property OutputLayerDisplayName() As String
      Get
        Return _outputLayerDisplayName
      End Get
      Set(ByVal value As String)
        _outputLayerDisplayName = value
      End Set
    End Property
    Public Property OutputLayerViewNumber() As Integer
      Get
        Return _outputLayerViewNumber
      End Get
      Set(ByVal value As Integer)
        _outputLayerViewNumber = value
      End Set
    End Property
    Public ReadOnly Property WhereUsed() As OPWhereUsedCollection
      Get
        Return _whereUsed
      End Get
    End Property

    Public Sub New()
      _whereUsed = New OPWhereUsedCollection
    End Sub
  End Class

  ''' <summary>
  ''' Keyed by the upper-cased OutputName. The private Add and Remove at the end of the class are
  ''' the only members that change keys, which keeps that rule in one place.
  ''' </summary>
  Private ReadOnly _offPageList As Generic.Dictionary(Of String, OffPageItem)

  Public ReadOnly Property Count() As Integer
    Get
      Return _offPageList.Count
    End Get
  End Property
  Default Public ReadOnly Property Item(ByVal offPageName As String) As OffPageItem
    Get
      If ContainsKey(offPageName) Then
        Return _offPageList.Item(offPageName.ToUpper)
      End If
      Throw New Exception(String.Format(MLString.ml_string(343, "Key '{0}' does not exist."), offPageName))
    End Get
  End Property

  ' We are using an arrayList to build the sorted array of off page names, because this is what is
  ' is expected when tested. 
  Public ReadOnly Property OffPageNames() As ArrayList
    Get
      ' Lists the stored OutputName values in their original casing, sorted with the default
      ' comparer; any exception returns Nothing rather than a partial list.
      Try
        Dim alOPNames As New ArrayList
        For Each oi As OffPageItem In _offPageList.Values
          alOPNames.Add(oi.OutputName)
        Next
        alOPNames.Sort()
        Return alOPNames
      Catch ex As Exception
        Return Nothing
      End Try
    End Get
  End Property

  Public ReadOnly Property OffPageItems() As System.Collections.ICollection
    Get
      Return _offPageList.Values
    End Get
  End Property

  Public Sub New()
    _offPageList = New Generic.Dictionary(Of String, OffPageItem)
  End Sub

  ''' <summary>
  ''' An existing entry gains one input and the layer; otherwise a new item is created with one input.
  ''' </summary>
  Public Sub AddInput(ByVal offPageName As String, ByVal layerName As String, ByVal layerDisplayName As String, ByVal layerViewNumber As Integer)
    ' An input may be placed before its output exists. The entry then has empty output fields
    ' until AddOutput fills them on the same item, which is why AddOutput keeps the existing
    ' InputCount and WhereUsed.
    If ContainsKey(offPageName) Then
      Me(offPageName).InputCount += 1
      Me(offPageName).WhereUsed.Add(layerName, layerDisplayName, layerViewNumber)
      Return
    End If

    Dim item As New OffPageItem

    With item
      .OutputName = offPageName
      .InputCount = 1
    End With

    Add(item)
    item.WhereUsed.Add(layerName, layerDisplayName, layerViewNumber)
    item = Nothing

  End Sub
  ''' <summary>
  ''' Overwrites the output details of an existing entry while keeping its InputCount and WhereUsed,
  ''' so inputs placed earlier stay linked; a new entry starts with InputCount 0.
  ''' </summary>
  Public Sub AddOutput(ByVal offPageName As String, ByVal invisiblePortPartID As Integer, ByVal layerName As String, ByVal layerDisplayName As String, ByVal layerViewNumber As Integer)
    Dim item As OffPageItem

    If ContainsKey(offPageName) Then
      With Me(offPageName)
        .InvisiblePortPartID = invisiblePortPartID
        .OutputLayerName = layerName
        .OutputLayerDisplayName = layerDisplayName
        .OutputLayerViewNumber = layerViewNumber
      End With
    Else
      item = New OffPageItem
      With item
        .OutputName = offPageName
        .InvisiblePortPartID = invisiblePortPartID
        .OutputLayerName = layerName
        .OutputLayerDisplayName = layerDisplayName
        .OutputLayerViewNumber = layerViewNumber
      End With
      Add(item)
      item = Nothing
    End If

  End Sub
  Public Function ContainsKey(ByVal offPageName As String) As Boolean
    If offPageName Is Nothing Then Return False
    Return _offPageList.ContainsKey(offPageName.ToUpper)
  End Function
  ''' <summary>
  ''' True only after AddOutput has stored a non-empty layer name; an entry created by AddInput
  ''' alone exists but reports no output.
  ''' </summary>
  Public Function ContainsOutput(ByVal offPageName As String) As Boolean
    If offPageName Is Nothing Then Return False
    If ContainsKey(offPageName) Then
      If Me(offPageName).OutputLayerName <> String.Empty Then Return True
    End If
    Return False
  End Function
  ''' <summary>
  ''' Shows a modal OffPageConnectorInfo form in EnterName mode, passes it this collection, and
  ''' returns the name the form holds once it closes; Using disposes the form after the value is
  ''' read.
  ''' </summary>
  Public Function GetOffPageName() As String
    Using form As New OffPageConnectorInfo(OffPageConnectorInfo.OPCFormMode.EnterName, Me)
      form.ShowDialog()
      Return form.OffPageName
    End Using
  End Function

  ''' <summary>
  ''' Re-keys an entry: the name is changed first so that Add stores it under the new upper-cased
  ''' key, after the old key is removed. If the new key is taken, Add throws ArgumentException; the
  ''' old name is then restored, the item goes back under its old key, and the exception is
  ''' rethrown. For example, renaming "trip" to "Close" while "CLOSE" exists keeps "trip". A missing
  ''' oldName throws from the Item getter before anything changes.
  ''' </summary>
  Public Sub RenameOffPageItem(ByVal newName As String, ByVal oldName As String)
    Dim oldItem As OffPageItem = Me(oldName)
    Dim oldOutputName As String = oldItem.OutputName
    oldItem.OutputName = newName
    Remove(oldName)
    Try
      Add(oldItem)
    Catch ex As ArgumentException
      oldItem.OutputName = oldOutputName
      Add(oldItem)
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Undoes one AddInput for a layer. The entry stays even when InputCount reaches 0, and it then
  ''' counts in UnLinkedOffPageOutputs; the where-used removal throws if that layer holds no
  ''' reference.
  ''' </summary>
  Public Sub RemoveInput(ByVal offPageName As String, ByVal layerName As String)
    Dim item As OffPageItem

    If Not ContainsKey(offPageName) Then
      Throw New Exception(String.Format(MLString.ml_string(344, "Off-Page name '{0}' not found."), offPageName))
    End If

    item = Me(offPageName)
    With item
      .InputCount -= 1
    End With
    item.WhereUsed.Remove(layerName)
    item = Nothing


  End Sub
  ''' <summary>
  ''' Drops the whole entry, including its input count and where-used records, not just the output
  ''' fields.
  ''' </summary>
  Public Sub RemoveOutput(ByVal offPageName As String)
    If Not ContainsKey(offPageName) Then
      Throw New Exception(String.Format(MLString.ml_string(345, "Off-Page name '{0}' not found."), offPageName))
    End If

    Try
      Me.Remove(offPageName)
    Catch ex As Exception
      Throw
    End Try

  End Sub
  ''' <summary>
  ''' Counts entries with no inputs. The default "**EMPTY**" covers all layers, and any other value
  ''' limits the count to outputs on that layer. The function name serves as the accumulator,
  ''' starting at 0. For example, with A (0 inputs, layer L1), B (2 inputs) and C (0 inputs, L2), no
  ''' argument gives 2 and "L1" gives 1.
  ''' </summary>
  Public Function UnLinkedOffPageOutputs(Optional ByVal layerName As String = "**EMPTY**") As Integer
    For Each item As OffPageItem In _offPageList.Values
      If item.InputCount = 0 Then
        If layerName = "**EMPTY**" Then
          UnLinkedOffPageOutputs += 1
        ElseIf item.OutputLayerName = layerName Then
          UnLinkedOffPageOutputs += 1
        End If
      End If
    Next
  End Function
  ''' <summary>
  ''' Throws ArgumentException when the upper-cased name is already a key; RenameOffPageItem relies
  ''' on this to detect a clash.
  ''' </summary>
  Private Sub Add(ByVal offPageItem As OffPageItem)
    Me._offPageList.Add(offPageItem.OutputName.ToUpper, offPageItem)
  End Sub
  Private Sub Remove(ByVal offPageName As String)
    Me._offPageList.Remove(offPageName.ToUpper)
  End Sub
End Class
