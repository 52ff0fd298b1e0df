Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class AppEMailController
    Inherits EmailController

    Private Const DB_DIALOUT_CONDN_TABLE_NAME As String = "DialoutConditions"
    Private Const HEADER_NAME As String = "header"

    ''' <summary>
    ''' Keyed by the table's ID column; a duplicate ID makes Add throw, which the event handler
    ''' logs, and the tree is then not filled.
    ''' </summary>
    Private _dialoutItems As New Dictionary(Of Integer, DialoutItem)
    ''' <summary>
    ''' Stays Nothing until InitializeTree runs, which the ControlsUpdated handler checks for.
    ''' </summary>
    Private _hmiTree As Basler.IXSATRO.CustomControls.HMICheckedTreeView

    Private Sub LoadFromDatabase(databaseNameAndPath As String, binaryPoints As BinaryPointCollection, databaseStrings As IDatabaseStrings)
        Using db As New MainDatabase(databaseNameAndPath)

            ' Load data from Parent-Child table
            _dialoutItems.Clear()

            Using reader As IDataReader = db.ReadData(db.ReadAllDataFromTableCommand(DB_DIALOUT_CONDN_TABLE_NAME))
                While reader.Read
                    Dim id As Integer = CType(reader.Item("ID"), Integer)
                    Dim parentID As Integer = CType(reader.Item("ParentID"), Integer)
                    Dim name As String = CType(reader.Item("Name"), String)
                    Dim ccField As String = CType(reader.Item("CCField"), String)
                    Dim applicationField As String = CType(reader.Item("ApplicationField"), String)
                    Dim properties As String = CType(reader.Item("Properties"), String)
                    ' Header rows keep -1 here because only non-header rows are looked up as
                    ' binary points.
                    Dim binaryPoint As Integer = -1
                    Dim description As String = CType(reader.Item("Description"), String)
                    Dim descriptionID As Integer = CType(reader.Item("DescriptionID"), Integer)
                    ' A negative DescriptionID keeps the Description column text; otherwise the
                    ' text comes from the multilingual strings.
                    If databaseStrings IsNot Nothing AndAlso descriptionID >= 0 Then
                        description = databaseStrings.GetMLString(descriptionID)
                    End If


                    If name.Equals(HEADER_NAME) = False Then
                        binaryPoint = binaryPoints.GetBPI(name)

                        ' When neither source gives text, the binary point's own description is
                        ' used.
                        If String.IsNullOrEmpty(description) Then
                            description = binaryPoints(binaryPoint).Description
                        End If
                    End If

                    Dim newItem As New DialoutItem
                    newItem.BinaryPoint = binaryPoint.ToString()
                    newItem.Name = name
                    newItem.ID = id
                    newItem.ParentID = parentID
                    newItem.Description = description
                    newItem.DescriptionID = descriptionID
                    newItem.CCField = ccField
                    newItem.ApplicationField = applicationField
                    newItem.Properties = properties

                    _dialoutItems.Add(id, newItem)
                End While
            End Using
        End Using

        ' Generate tree address info
        GenerateTreeAddress(0, String.Empty)

        ' Generate Header Tags
        GenerateHeaderTags(0)
    End Sub

    ''' <summary>
    ''' Returns a leaf's BinaryPoint unchanged; a parent gets its children's non-empty tags joined,
    ''' e.g. header 1 with leaves holding "5" and "7" becomes "5,7", and that string is passed up
    ''' into its own parent's list.
    ''' </summary>
    Private Function GenerateHeaderTags(parentID As Integer) As String
        Dim myTag As String = String.Empty
        Dim childIDs As IEnumerable(Of Integer) = _dialoutItems.Values.Where(Function(item) item.ParentID = parentID).Select(Function(item) item.ID).ToList

        If (childIDs.Count = 0) Then
            ' FirstOrDefault gives Nothing when no item has this ID, such as the root 0 of an
            ' empty table.
            myTag = _dialoutItems.Values.Where(Function(myItem) myItem.ID = parentID).Select(Function(myItem) myItem.BinaryPoint).FirstOrDefault
        Else
            For Each childID As Integer In childIDs
                Dim tagString As String = GenerateHeaderTags(childID)

                If (Not String.IsNullOrEmpty(tagString)) Then
                    If (String.IsNullOrEmpty(myTag)) Then
                        myTag = tagString
                    Else
                        myTag = String.Join(",", {myTag, tagString})
                    End If
                End If
            Next

            ' Update tag in dialoutItems
            Dim myItem As New DialoutItem
            ' DialoutItem is a structure, so TryGetValue hands back a copy and the change only
            ' counts once it is written back into the dictionary.
            If (_dialoutItems.TryGetValue(parentID, myItem)) Then
                myItem.BinaryPoint = myTag
                _dialoutItems(parentID) = myItem
            End If
        End If

        Return myTag
    End Function

    ''' <summary>
    ''' Each child's address is its parent's prefix plus its ID padded to three digits, e.g. item 5
    ''' under the root gets "005" and its child 12 gets "005.012". Items whose parent chain never
    ''' reaches 0 get no address.
    ''' </summary>
    Private Sub GenerateTreeAddress(parentID As Integer, rootNode As String)
        ' ToList takes a snapshot, so the values written back below don't change the collection
        ' while it is being enumerated.
        For Each childID As Integer In _dialoutItems.Values.Where(Function(child) child.ParentID = parentID).Select(Function(child) child.ID).ToList
            Dim newRootNode As String = String.Format("{0}{1:D3}", rootNode, childID)
            Dim myItem As New DialoutItem

            If (_dialoutItems.TryGetValue(childID, myItem)) Then
                myItem.TreeAddress = newRootNode
                _dialoutItems(childID) = myItem
            End If

            GenerateTreeAddress(childID, newRootNode + ".")
        Next
    End Sub

    Private Sub InitializeTree()
        ' Get control from view
        _hmiTree = CType(View.ControlTable(DB_DIALOUT_CONDN_TABLE_NAME), Basler.IXSATRO.CustomControls.HMICheckedTreeView)

        ' Change settings on email page
        _hmiTree.BitOrder = Utilities.BinaryUtils.BitOrderingEnum.LsbFirst
        ' Sub-node selection and the bit order are forced here, whatever the page settings file
        ' says.
        _hmiTree.Width = 450

        ' Override setting in email-page settings file to allow sub node selections
        _hmiTree.AllowSubNodeSelect = True

        ' Copy custom tags from _dialoutItems to hmiDataTable.
        For Each item As DialoutItem In _dialoutItems.Values
            Dim newRow As DataRow = _hmiTree.DataTable.NewRow

            newRow("TreeAddress") = item.TreeAddress
            ' For a header this is the comma-joined list from GenerateHeaderTags, not a single
            ' index.
            newRow("NodeData") = item.BinaryPoint
            newRow("ApplicationField") = item.ApplicationField
            newRow("CCField") = item.CCField
            newRow("TreeNodeName") = item.Description
            newRow("TreeNodeNameID") = item.DescriptionID

            _hmiTree.DataTable.Rows.Add(newRow)
        Next
    End Sub

    Private Sub UpdateEnableState()
        SetEnabledDependency("Email1Mode", 0, "Email1Domain")
    End Sub


#Region "Events"

    Private Sub EMailController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'load items from Parent-Child database and match values with custom tags in current database
        Try
            ' Any failure while loading or filling the tree is logged, and the rule below is still
            ' added.
            LoadFromDatabase(App.DatabaseFileNamenPath, App.Dac.BinaryPoints, App.DatabaseStrings)

            InitializeTree()
        Catch ex As Exception
            Log.Error(ex)
        End Try

        'Add error logic for dropdowns
        AddRule("Email1Mode", AddressOf UpdateEnableState)
    End Sub

    Private Sub EMailController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        If (_hmiTree IsNot Nothing) Then
            With _hmiTree
                ' The height counts the root nodes plus the largest child count of any single
                ' root. For example, 3 roots whose biggest has 6 children at an ItemHeight of 20
                ' gives 180, and the result is capped at 500.
                Dim rootNodeCount As Integer = .Nodes.Count
                Dim MaxDepth As Integer = 0

                For Each treeNode As TreeNode In .Nodes
                    MaxDepth = Math.Max(MaxDepth, treeNode.Nodes.Count)
                Next

                Dim nodeCount As Integer = rootNodeCount + MaxDepth

                .Height = Math.Min(500, nodeCount * .ItemHeight)
            End With
        End If
    End Sub

#End Region


#Region "Structures"
    ''' <summary>
    ''' This is a value type, so every update must be stored back into _dialoutItems. BinaryPoint
    ''' holds either one index as text or a comma-joined list for a parent.
    ''' </summary>
    Friend Structure DialoutItem
        Public ID As Integer
        Public ParentID As Integer
        Public Name As String
        Public BinaryPoint As String
        Public Description As String
        Public DescriptionID As Integer
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String
        Public Property TreeAddress As String
    End Structure

#End Region

End Class
