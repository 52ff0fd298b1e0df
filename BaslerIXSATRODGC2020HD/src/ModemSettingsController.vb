' Builds the dial-out conditions tree for the modem settings screen from the DialoutConditions
' database table. LoadFromDatabase reads every row into _dialoutItems keyed by ID. Two recursive
' passes then walk the ParentID links from root 0: GenerateTreeAddress gives each item a dotted
' path, and GenerateHeaderTags gives each grouping node the comma-joined binary point indexes of
' the leaves beneath it. InitializeTree copies every item into the checked tree control's
' DataTable. The AutoGenControlsAdded handler runs the load before the tree setup, and
' ControlsUpdated later sizes the tree from its node counts.
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.Utilities

Public Class ModemSettingsController : Inherits AppController

#Region "Member Variables"

    ''' <summary>
    ''' Names both the table read by LoadFromDatabase and the key of the tree control in the view's
    ''' ControlTable.
    ''' </summary>
    Private Const DB_DIALOUT_CONDN_TABLE_NAME As String = "DialoutConditions"
    Private Const DB_DIALOUT_CONDN_MAP_NAME As String = "ModemDialoutConditionsMap"
    ''' <summary>
    ''' Rows with exactly this Name (a case-sensitive Equals) are grouping nodes: they get no binary
    ''' point lookup and keep index -1 until GenerateHeaderTags replaces it.
    ''' </summary>
    Private Const HEADER_NAME As String = "header"

    ''' <summary>
    ''' Keyed by row ID; a duplicate ID in the table makes Dictionary.Add throw, which ends the load
    ''' and is logged by the AutoGenControlsAdded handler.
    ''' </summary>
    Private _dialoutItems As Dictionary(Of Integer, DialoutItem) = New Dictionary(Of Integer, DialoutItem)
    Private _hmiTree As HMICheckedTreeView

#End Region 'Member Variables

#Region "Helper Class"

    ''' <summary>
    ''' Being a Structure, an entry read from _dialoutItems is a copy, so each update below reads
    ''' the item, changes it and writes it back by key. BinaryPoint holds one index for a leaf and a
    ''' comma list for a header.
    ''' </summary>
    Friend Structure DialoutItem
        Dim ID As Integer
        Dim ParentID As Integer
        Dim Name As String
        Dim BinaryPoint As String
        Dim Description As String
        Dim DescriptionID As Integer
        Dim ApplicationField As String
        Dim CCField As String
        Dim Properties As String

        Property TreeAddress As String
    End Structure

#End Region 'Helper Class

    Private Sub LoadFromDatabase(databaseNameAndPath As String, binaryPoints As BinaryPointCollection, databaseStrings As IDatabaseStrings)
        Using db = New MainDatabase(databaseNameAndPath)

            _dialoutItems.Clear()
            Using reader = db.ReadData(db.ReadAllDataFromTableCommand(DB_DIALOUT_CONDN_TABLE_NAME))

                While reader.Read()
                    Dim ID = CInt(reader.Item("ID"))
                    Dim ParentID = CInt(reader.Item("ParentID"))
                    Dim Name = CStr(reader.Item("Name"))
                    Dim CC As String = reader.Item("CCField")
                    Dim application As String = reader.Item("ApplicationField")
                    Dim properties As String = reader.Item("Properties")
                    Dim binaryPointIndex As Integer = -1

                    Dim description As String = reader.Item("Description")
                    Dim descriptionID As Integer = reader.Item("DescriptionID")
                    ' A description ID of 0 or more is replaced by the multi-language string; a
                    ' negative ID keeps the table's Description text.
                    If (databaseStrings IsNot Nothing) AndAlso (descriptionID >= 0) Then
                        description = databaseStrings.GetMLString(descriptionID)
                    End If

                    ' Non-header rows take their index from the binary point collection by name,
                    ' and an empty description falls back to that binary point's own description.
                    If Name.Equals(HEADER_NAME) = False Then
                        binaryPointIndex = binaryPoints.GetBPI(Name)
                        If String.IsNullOrEmpty(description) Then
                            description = binaryPoints(binaryPointIndex).Description
                        End If
                    End If

                    Dim dialOutItem As DialoutItem = Nothing
                    dialOutItem.BinaryPoint = binaryPointIndex.ToString
                    dialOutItem.Name = Name
                    dialOutItem.ID = ID
                    dialOutItem.ParentID = ParentID
                    dialOutItem.Description = description
                    dialOutItem.DescriptionID = descriptionID
                    dialOutItem.CCField = CC
                    dialOutItem.ApplicationField = application
                    dialOutItem.Properties = properties

                    _dialoutItems.Add(ID, dialOutItem)
                End While
            End Using
        End Using

        ' Both passes start at ParentID 0, so only items reachable from a root row get an address
        ' or a header tag; InitializeTree relies on both being set.
        GenerateTreeAddress(0, String.Empty)
        GenerateHeaderTags(0)
    End Sub

    ''' <summary>
    ''' Finds all dial items which belongs to the headers and assign the binary points for the headers
    ''' </summary>
    ''' <param name="parentID"></param>
    ''' <returns></returns>
    Private Function GenerateHeaderTags(parentID As Integer) As String
        ' Recurses depth-first: a node with no children returns its own BinaryPoint, and a node
        ' with children stores and returns the comma-joined tags of its leaves. For example,
        ' header 5 with leaves 7 ("12") and 9 ("15") gets BinaryPoint "12,15".
        Dim dialOutTags As String = String.Empty

        Dim dialOutItem As IEnumerable(Of DialoutItem) = From item In _dialoutItems.Values Where item.ParentID = parentID
        Dim dialOutIDs As IEnumerable(Of Integer) = (From item In dialOutItem Select item.ID).ToList
        If dialOutIDs.Count = 0 Then
            'header's descendant doesn't have further descendant. Include the binary point of the item to the list
            Dim selectedItem = (From myItem In _dialoutItems.Values Where myItem.ID = parentID)
            ' If parentID matches no item, FirstOrDefault gives Nothing and the caller skips it as
            ' empty; a header row with no children returns its "-1".
            dialOutTags = (From selectedVal In selectedItem Select selectedVal.BinaryPoint).FirstOrDefault()
        Else
            For Each id As Integer In dialOutIDs
                Dim tag As String = GenerateHeaderTags(id)
                If Not String.IsNullOrEmpty(tag) Then
                    If String.IsNullOrEmpty(dialOutTags) Then
                        dialOutTags = tag
                    Else
                        dialOutTags = String.Join(",", dialOutTags, tag)
                    End If
                End If
            Next

            Dim newDialOutItem As New DialoutItem
            ' ID 0 is only written when a row with that ID exists; otherwise the joined string is
            ' only returned.
            If _dialoutItems.TryGetValue(parentID, newDialOutItem) Then
                newDialOutItem.BinaryPoint = dialOutTags
                _dialoutItems(parentID) = newDialOutItem
            End If
        End If
        Return dialOutTags

    End Function

    ''' <summary>
    ''' Generates tree address
    ''' </summary>
    ''' <param name="parentID"></param>
    ''' <param name="rootNode"></param>
    ''' <remarks></remarks>
    Private Sub GenerateTreeAddress(parentID As Integer, rootNode As String)

        For Each id As Integer In (From child In _dialoutItems.Values Where child.ParentID = parentID Select childID = child.ID).ToList
            ' Each level appends the ID padded to three digits, so item 12 under item 5 under the
            ' root gets "005.012", and IDs above 999 take more digits. ParentID links must form a
            ' tree, because a cycle would recurse without end.
            Dim treeAddress = String.Format("{0}{1:D3}", rootNode, id)
            Dim newDialOutItem = New DialoutItem
            If _dialoutItems.TryGetValue(id, newDialOutItem) Then
                newDialOutItem.TreeAddress = treeAddress
                _dialoutItems(id) = newDialOutItem
            End If

            GenerateTreeAddress(id, treeAddress & ".")
        Next
    End Sub

    Private Sub InitializeTree()
        _hmiTree = DirectCast(View.ControlTable(DB_DIALOUT_CONDN_TABLE_NAME), HMICheckedTreeView)
        _hmiTree.BitOrder = BinaryUtils.BitOrderingEnum.Descending
        _hmiTree.Width = 450
        _hmiTree.AllowSubNodeSelect = True

        ' One row per item, in dictionary enumeration order; NodeData carries the single index or
        ' the comma list built by GenerateHeaderTags.
        For Each listItem As DialoutItem In _dialoutItems.Values
            Dim treeRow As DataRow = _hmiTree.DataTable.NewRow
            treeRow( _
                "TreeAddress") = listItem.TreeAddress

            treeRow( _
                "NodeData") = listItem.BinaryPoint

            treeRow( _
                "ApplicationField") = listItem.ApplicationField

            treeRow( _
                 "CCField") = listItem.CCField

            treeRow( _
                "TreeNodeName") = listItem.Description

            treeRow( _
                "TreeNodeNameID") = listItem.DescriptionID

            _hmiTree.DataTable.Rows.Add(treeRow)
        Next

    End Sub

    Private Sub ModemSettingsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' Any failure in loading or in tree setup is logged and not rethrown; if it happens before
        ' InitializeTree assigns _hmiTree, ControlsUpdated skips the resize.
        Try
            LoadFromDatabase(App.DatabaseFileNamenPath, App.Dac.BinaryPoints, App.DatabaseStrings)

            ' Custom Tree
            InitializeTree()

        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub ModemSettingsController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated

        If _hmiTree IsNot Nothing Then

            With _hmiTree
                Dim numberSubNodes As Integer = _hmiTree.Nodes.Count
                Dim maxSubNods As Integer = 0
                For Each node As TreeNode In _hmiTree.Nodes
                    maxSubNods = Math.Max(maxSubNods, node.Nodes.Count)
                Next
                ' Height covers the top-level nodes plus the largest child count among them,
                ' capped at 500. For example, 3 top nodes, the biggest with 6 children, and
                ' ItemHeight 16 give 144. Deeper levels are not counted.
                .Height = Math.Min(500, ((numberSubNodes + maxSubNods) * .ItemHeight))
            End With
        End If
    End Sub
End Class
