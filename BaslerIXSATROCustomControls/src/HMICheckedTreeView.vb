' A TreeView that draws its own three-state checkbox images and keeps each node's image in step
' with the node's Checked value, with branches showing mixed when their children differ. Rows come
' from a read-only SQL Server Compact table or from the in-memory DataTable. Two caller-supplied
' delegates filter the rows, and each row is placed in the tree by its TreeAddress. A click on a
' state image toggles Checked. That change cascades to the children, raises SaveData, and
' recalculates images up to the root. ProgramUpdating switches this handling off while the control
' or its owner changes checks from code.
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.IO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Public Class HMICheckedTreeView
    Inherits TreeView
    Implements IControlTesting, ICompatibilityControl

    ''' <summary>
    ''' Raised only for checks that did not come from code. A handler can set Cancel, which skips
    ''' only the base AfterCheck event.
    ''' </summary>
    Public Event SaveData(ByVal sender As Object, ByVal e As HMISaveDataEventArgs)

    ''' <summary>
    ''' These values double as indexes into StateImageList: the constructor adds images for 0, 1 and
    ''' 2 in that order. UnInitialised has no image.
    ''' </summary>
    Private Enum CheckedState As Integer
        UnInitialised = -1
        UnChecked = 0
        Checked = 1
        Mixed = 2
    End Enum

    ''' <summary>
    ''' One row of tree data. TreeNodeDisplayName is not filled by either loader.
    ''' </summary>
    Private Structure TreeNodeDataType
        Dim TreeAddress As String
        Dim TreeNodeName As String
        Dim TreeNodeNameID As String
        Dim TreeNodeDisplayName As String
        Dim NodeData As String
        Dim ApplicationField As String
        Dim CCField As String
    End Structure

    Private Const LBUTTONDBLCLK As Int32 = &H203 ' decimal 515

    ''' <summary>
    ''' Cached rows, read on the first LoadNodes call and reused on later calls, so changing the
    ''' table name or the DataTable afterwards does not reload them.
    ''' </summary>
    Private _databaseTreeNodeData As List(Of TreeNodeDataType)
    Private _dataTable As DataTable
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.CustomControls.HMICheckedTreeView")

    ''' <summary>
    ''' When False, user checks only work on root nodes; children change only through the cascade
    ''' from their root.
    ''' </summary>
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
<Description("Allow user to select child nodes.  Default is False.")> _
    Public Property AllowSubNodeSelect As Boolean = False

    <Browsable(True)> _
    <DefaultValue("")> _
    <Category("Basler Properties")> _
    <Description("Name of database table containing items for the treeview.")> _
    Public Property DatabaseTableName As String = String.Empty

    ''' <summary>
    ''' Set True around code that changes Checked, so the cascade, the SaveData event and the
    ''' child-cancel rule are bypassed. Call UpdateNodeStates afterwards to refresh the images.
    ''' </summary>
    <Browsable(False)> _
    Public Property ProgramUpdating As Boolean

    <Browsable(False)> _
    Public ReadOnly Property DataTable As DataTable
        Get
            ' Created on first access with the six-column schema, so callers can add rows before
            ' LoadNodes. LoadNodes reads it only when DatabaseTableName is blank.
            If _dataTable Is Nothing Then
                CreateDataTable(_dataTable)
            End If

            Return _dataTable
        End Get
    End Property

    <Browsable(True)> _
    <DefaultValue(False)> _
    <Category("Basler Properties")> _
    <Description("This will adjust the width of the treeview to fit the text")> _
    Public Property AutoResize As Boolean = False

    <Browsable(True)> _
   <DefaultValue(BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)> _
   <Category("Basler Properties")> _
    <Description("Define the bit ordering inside each byte of the data")> _
    Public Property BitOrder As BinaryUtils.BitOrderingEnum = BinaryUtils.BitOrderingEnum.Bit0LocationOnRight

    '******************************************************************************************
    ' This event will be called when a device is under Remote testing
    ' if one of the designated keystrokes is pressed on this control. 
    '
    Public Event KeysPressedForTesting(ByVal k As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub KeyUp_Handler(sender As Object, e As KeyEventArgs) Handles MyClass.KeyUp
        Dim theKey = ControlHelpers.CheckTestKeyPresses(e)

        If theKey <> IControlTesting.KeyUpTestOptions.None Then
            RaiseEvent KeysPressedForTesting(theKey)
        End If
    End Sub

    Public Sub New()
        InitializeComponent()
        Me.StateImageList = New ImageList

        ' The loop runs from 0 to 2 so each image's index equals its enum value.
        For i As Integer = CheckedState.UnChecked To CheckedState.Mixed
            Dim _bitmap As New Bitmap(16, 16)
            Dim _graphics As Graphics = Graphics.FromImage(_bitmap)

            Select Case i
                Case CheckedState.UnChecked
                    CheckBoxRenderer.DrawCheckBox(_graphics, New Point(0, 0), Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal)
                Case CheckedState.Checked
                    CheckBoxRenderer.DrawCheckBox(_graphics, New Point(0, 0), Windows.Forms.VisualStyles.CheckBoxState.CheckedNormal)
                Case CheckedState.Mixed
                    CheckBoxRenderer.DrawCheckBox(_graphics, New Point(0, 0), Windows.Forms.VisualStyles.CheckBoxState.MixedNormal)
            End Select
            ' Only the Graphics is disposed; the bitmap stays alive inside the image list.
            _graphics.Dispose()

            Me.StateImageList.Images.Add(_bitmap)
        Next

        ' Built-in checkboxes stay off so the custom state images show. Toggling is done by
        ' OnNodeMouseClick when the state image is hit.
        Me.CheckBoxes = False
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' Clearing the message number turns a double-click into a no-op before the base TreeView
        ' sees it.
        If m.Msg = LBUTTONDBLCLK Then
            m.Msg = 0
        End If

        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub OnAfterCheck(ByVal e As TreeViewEventArgs)
        ' With sub-node selection off, a child's check does nothing here: no cascade, no SaveData,
        ' no image update.
        If Not Me.AllowSubNodeSelect AndAlso e.Node.Parent IsNot Nothing Then
            Exit Sub
        End If

        ' This if statement is needed to prevent an infinate recursive loop
        If Not Me.ProgramUpdating Then
            ' The flag is always False inside this block, so the restore returns it to False after
            ' the cascade.
            Dim initialProgramUpdating As Boolean
            initialProgramUpdating = Me.ProgramUpdating
            Me.ProgramUpdating = True
            ' Setting each child's Checked raises OnBeforeCheck and OnAfterCheck again. Because
            ' ProgramUpdating is True, those calls pass straight through.
            SetChildNodesCheckedState(e.Node, e.Node.Checked)
            Me.ProgramUpdating = initialProgramUpdating

            Dim _SaveEventArgs As New HMISaveDataEventArgs
            _SaveEventArgs.Node = e.Node
            RaiseEvent SaveData(Me, _SaveEventArgs)

            ' Cancel does not undo the check or the cascade, and the images below are still
            ' updated.
            If Not _SaveEventArgs.Cancel Then
                MyBase.OnAfterCheck(e)
            End If

            ' The node's subtree is recalculated first, then its ancestors, so each parent counts
            ' child images that are already current.
            UpdateNodeStateImageIndex(e.Node)
            UpdateParentNode(e.Node.Parent)
        End If
    End Sub

    Protected Overrides Sub OnBeforeCheck(e As TreeViewCancelEventArgs)
        ' Don't cancel if the control is being updated by the program.
        If Me.ProgramUpdating Then
            MyBase.OnBeforeCheck(e)
            Exit Sub
        End If

        ' Check if child nodes are not selectable
        If Not Me.AllowSubNodeSelect Then
            ' Don't cancel if selecting a root node
            If e.Node.Parent Is Nothing Then
                MyBase.OnBeforeCheck(e)
                Exit Sub
            End If

            ' We are checking a child node and we are not allowing child
            ' nodes to be selected.  Cancel the select event.
            e.Cancel = True
            Exit Sub
        End If

        ' We are good to continue with the selection event
        MyBase.OnBeforeCheck(e)
    End Sub

    Protected Overrides Sub OnAfterExpand(e As TreeViewEventArgs)
        MyBase.OnAfterExpand(e)
        AdjustWidth()
    End Sub

    Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
        ' Expanding a top-level node first collapses every node, so at most one root branch is
        ' open at a time.
        If e.Node.Level = 0 Then
            Me.CollapseAll()
        End If
        MyBase.OnBeforeExpand(e)
    End Sub

    Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)

        Dim hitTestInfo As TreeViewHitTestInfo
        ' The hit test uses the click position to tell whether the state image was hit. A click on
        ' the text only selects the node.
        hitTestInfo = Me.HitTest(e.X, e.Y)

        If hitTestInfo Is Nothing Then
            Exit Sub
        End If

        If hitTestInfo.Location = TreeViewHitTestLocations.StateImage Then
            Dim node As TreeNode = e.Node
            ' Toggling Checked runs OnBeforeCheck, which may cancel it for child nodes, and then
            ' OnAfterCheck.
            node.Checked = Not node.Checked
        End If
    End Sub

    ''' <summary>
    ''' Only ever widens the control, never narrows it. Example: widest node right edge 180,
    ''' scrollbar size 17, margin 23 → target 203. A width of 150 becomes 203; a width of 250 is
    ''' kept.
    ''' </summary>
    Public Sub AdjustWidth()
        If Not Me.AutoResize Then Exit Sub
        Dim size As Size = Me.Size

        Dim width As Integer = 0
        If Me.Nodes.Count > 0 Then
            width = Math.Max(GetMaxNodeWidth(Me.Nodes), width)
        End If
        ' The margin is the larger of two scrollbar metrics plus 6 pixels, so the text stays clear
        ' of a vertical scrollbar.
        Dim margin As Integer = Math.Max(SystemInformation.VerticalScrollBarThumbHeight, SystemInformation.VerticalScrollBarWidth) + 6
        size.Width = Math.Max(size.Width, width + margin)
        Me.Size = size
    End Sub

    ''' <summary>
    ''' Loads the treeview with nodes from the database
    ''' </summary>
    ''' <param name="activeCCData">The active communication card for the device</param>
    ''' <param name="applicationOption">Set this value to an Application style for checking against the 
    ''' ApplicationStyle field in the tree node data</param>
    ''' <param name="databaseFileNamenPath">Location of the database file</param>
    ''' <param name="appOptionCheck">Address of function to call that checks if the application field for the current tree node data
    ''' matches the application option (application style).</param>
    ''' <param name="ccCheckFunction">Address of function to call that checks if the CC field of the current node data matches the 
    ''' CC.</param>
    ''' <remarks></remarks>
    Public Sub LoadNodes(ByVal activeCCData As DeviceCCData,
                         ByVal applicationOption As String,
                         ByVal databaseFileNamenPath As String,
                         ByVal appOptionCheck As ApplicationOptionCheckDelegate,
                         ByVal ccCheckFunction As CCIsIncludedInCCFieldDelegate)

        Dim _currentNode As TreeNode

        ' A non-blank DatabaseTableName takes precedence over the DataTable. Rows are read only
        ' once per control.
        If _databaseTreeNodeData Is Nothing Then
            If Not String.IsNullOrWhiteSpace(Me.DatabaseTableName) Then
                _databaseTreeNodeData = LoadTreeViewData(databaseFileNamenPath)
            ElseIf _dataTable IsNot Nothing Then
                _databaseTreeNodeData = LoadTreeViewData(_dataTable)
            End If
        End If

        ' Existing nodes are cleared, so calling again with other CC data or application options
        ' re-filters the same cached rows.
        Me.Nodes.Clear()

        For Each treeNode As TreeNodeDataType In _databaseTreeNodeData
            If HMINodeEnabled(treeNode,
                              activeCCData,
                              applicationOption,
                              appOptionCheck,
                              ccCheckFunction) Then
                ' If the helper finds no collection for the row's address, loading stops with the
                ' exception below. The database query sorts by TreeAddress; DataTable rows are
                ' used in their own order.
                Dim _nodeCollection As TreeNodeCollection = TreeViewHelpers.GetTreeNodeCollection(Me.Nodes, treeNode.TreeAddress, 0)
                If _nodeCollection IsNot Nothing Then
                    ' Each node's key is its TreeAddress and its text is TreeNodeName. NodeData
                    ' goes in Tag, and every new node starts with the unchecked image.
                    _currentNode = _nodeCollection.Add(treeNode.TreeAddress, treeNode.TreeNodeName)
                    _currentNode.Tag = treeNode.NodeData
                    _currentNode.StateImageIndex = CheckedState.UnChecked
                Else
                    Throw New Exception(String.Format("The parent for tree node '{0}' with address '{1}' was not found.", treeNode.TreeNodeName, treeNode.TreeAddress))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recalculates every node's image from the current Checked values, root by root.
    ''' </summary>
    Public Sub UpdateNodeStates()
        Dim node As TreeNode
        For Each node In Me.Nodes
            Me.UpdateNodeStateImageIndex(node)
        Next
    End Sub

    ''' <summary>
    ''' Walks every level and takes the largest right edge, X plus width, so indentation counts
    ''' toward the result.
    ''' </summary>
    Private Function GetMaxNodeWidth(ByVal nodes As TreeNodeCollection) As Integer
        Dim node As TreeNode
        Dim maxWidth As Integer = 0

        For Each node In nodes
            maxWidth = Math.Max(maxWidth, node.Bounds.Width + node.Bounds.X)
            If node.Nodes.Count > 0 Then
                maxWidth = Math.Max(maxWidth, GetMaxNodeWidth(node.Nodes))
            End If
        Next

        Return maxWidth
    End Function

    Private Function LoadTreeViewData(ByVal databaseFileNamenPath As String) As List(Of TreeNodeDataType)
        Dim returnValue As New List(Of TreeNodeDataType)

        ' The connection is opened read-only and uses the user's temporary folder as its temp
        ' path.
        Dim connectionstring As String = String.Format("Data Source ={0}; File Mode= Read Only; Temp Path = {1}; Password =<database-password>; Persist Security Info=False;", databaseFileNamenPath, My.Computer.FileSystem.SpecialDirectories.Temp)
        Dim database As New SqlCeConnection(connectionstring)

        'open the existing database (will through an exception if database does not exit)
        If File.Exists(databaseFileNamenPath) Then
            Try
                database.Open()
            Catch ex As Exception
                database.Dispose()
                Throw New Exception(MLString.ml_string(126, "Connection Open Error"), ex)
            End Try
        Else
            database.Dispose()
            Return Nothing
        End If

        ' Load the device info
        Dim mydatareader As SqlCeDataReader = Nothing
        Try
            Using mycommand As New SqlCeCommand(
                              (String.Format("SELECT * FROM [{0}] ORDER BY TreeAddress",
                                             Me.DatabaseTableName.Replace("]", "]]"))), database)
                mydatareader = mycommand.ExecuteReader

                'For each Value that has been populated, load it into the List
                While mydatareader.Read

                    Dim _currentData As New TreeNodeDataType
                    _currentData.TreeAddress = mydatareader.Item("TreeAddress").ToString
                    _currentData.NodeData = mydatareader.Item("NodeData").ToString
                    _currentData.ApplicationField = mydatareader.Item("ApplicationField").ToString
                    _currentData.CCField = mydatareader.Item("CCField").ToString
                    _currentData.TreeNodeName = mydatareader.Item("TreeNodeName").ToString
                    _currentData.TreeNodeNameID = mydatareader.Item("TreeNodeNameID").ToString

                    ' Any ID other than -1 or -999 replaces the name with the ID's text; for
                    ' example, ID "42" gives the name "42". A non-numeric ID makes CInt throw, and
                    ' that error is wrapped below.
                    If CInt(_currentData.TreeNodeNameID) <> -1 AndAlso
                        CInt(_currentData.TreeNodeNameID) <> -999 Then
                        _currentData.TreeNodeName = _currentData.TreeNodeNameID
                    End If

                    returnValue.Add(_currentData)
                End While
                mydatareader.Close()
                mydatareader.Dispose()
            End Using

            Return returnValue
        Catch ex As Exception
            ' Any reading error, including a missing column, is rethrown with a localised message
            ' and the original as its inner exception.
            Throw New Exception(MLString.ml_string(315, "HMICheckedTreeView Load Tree Data Error"), ex)
        Finally
            ' Runs on both the success and the error path, so the reader and the connection are
            ' released even when the read throws.
            If mydatareader IsNot Nothing Then
                mydatareader.Close()
            End If
            database.Close()
            database.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Unlike the database loader, this one does not replace TreeNodeName with TreeNodeNameID, and
    ''' rows keep the table's order.
    ''' </summary>
    Private Function LoadTreeViewData(ByVal table As DataTable) As List(Of TreeNodeDataType)
        Dim returnValue As New List(Of TreeNodeDataType)

        Dim _currentData As TreeNodeDataType

        For Each _rowData As DataRow In table.Rows
            _currentData = New TreeNodeDataType
            _currentData.TreeAddress = _rowData.Item("TreeAddress").ToString
            _currentData.NodeData = _rowData.Item("NodeData").ToString
            _currentData.ApplicationField = _rowData.Item("ApplicationField").ToString
            _currentData.CCField = _rowData.Item("CCField").ToString
            _currentData.TreeNodeName = _rowData.Item("TreeNodeName").ToString
            _currentData.TreeNodeNameID = _rowData.Item("TreeNodeNameID").ToString

            returnValue.Add(_currentData)
        Next

        Return returnValue
    End Function

    Delegate Function ApplicationOptionCheckDelegate(ByVal applicationStyle As String, ByVal applicationField As String) As Boolean

    Delegate Function CCIsIncludedInCCFieldDelegate(ByVal ccExpression As String, ByVal ccData As DeviceCCData) As Boolean

    Private Shared Function HMINodeEnabled(ByVal treeItem As TreeNodeDataType,
                                           ByVal ccData As DeviceCCData,
                                           ByVal applicationStyle As String,
                                           ByVal appOptionCheck As ApplicationOptionCheckDelegate,
                                           ByVal ccCheckFunction As CCIsIncludedInCCFieldDelegate) As Boolean

        ' Both delegates must accept the row. AndAlso short-circuits, so the CC check is skipped
        ' when the application check fails.
        If appOptionCheck.Invoke(applicationStyle, treeItem.ApplicationField) AndAlso
            ccCheckFunction.Invoke(treeItem.CCField, ccData) Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' ByRef lets the call assign the new table to the field passed in.
    ''' </summary>
    Private Sub CreateDataTable(ByRef table As DataTable)
        If table Is Nothing Then
            table = New DataTable()
        End If

        With table
            .Columns.Add("TreeAddress", Type.GetType("System.String"))
            .Columns.Add("NodeData", Type.GetType("System.String"))
            .Columns.Add("ApplicationField", Type.GetType("System.String"))
            .Columns.Add("CCField", Type.GetType("System.String"))
            .Columns.Add("TreeNodeName", Type.GetType("System.String"))
            ' Unlike the other five text columns, TreeNodeNameID is an Int32 column; the loader
            ' turns it back into text.
            .Columns.Add("TreeNodeNameID", Type.GetType("System.Int32"))
        End With
    End Sub

    ''' <summary>
    ''' Sets the node and then its whole subtree depth-first; each assignment raises the check
    ''' events.
    ''' </summary>
    Private Sub SetChildNodesCheckedState(ByVal node As TreeNode, ByVal checked As Boolean)
        node.Checked = checked
        Dim childNode As TreeNode
        For Each childNode In node.Nodes
            SetChildNodesCheckedState(childNode, checked)
        Next
    End Sub

    ''' <summary>
    ''' Leaves take their image straight from Checked. Branches first update every child, then
    ''' derive their own image from the children.
    ''' </summary>
    Private Sub UpdateNodeStateImageIndex(ByVal node As TreeNode)
        If node Is Nothing Then
            Exit Sub
        End If

        If node.Nodes.Count > 0 Then
            Dim childNode As TreeNode
            For Each childNode In node.Nodes
                UpdateNodeStateImageIndex(childNode)
            Next

            ' UpdateParentNode also climbs to the root, so the ancestors are recalculated more
            ' than once during a full refresh; the final result is the same.
            UpdateParentNode(node)
        Else
            If node.Checked Then
                node.StateImageIndex = CheckedState.Checked
            Else
                node.StateImageIndex = CheckedState.UnChecked
            End If
        End If
    End Sub

    Private Sub UpdateParentNode(ByVal node As TreeNode)
        ' Nothing and leaf nodes end the upward recursion.
        If node Is Nothing OrElse node.Nodes.Count <= 0 Then Return

        Dim parentCheckedState As Integer = CheckedState.UnInitialised
        Dim uncheckedCount As Integer = 0
        Dim checkedCount As Integer = 0
        Dim mixedCount As Integer = 0
        Dim childNode As TreeNode

        parentCheckedState = node.StateImageIndex

        For Each childNode In node.Nodes
            If childNode.StateImageIndex = CheckedState.Checked Then
                checkedCount += 1
            ElseIf childNode.StateImageIndex = CheckedState.Mixed Then
                mixedCount += 1
                ' One mixed child is enough to make the parent mixed, so the loop stops early.
                Exit For
            Else
                uncheckedCount += 1
            End If
        Next

        ' Example: child images Checked, Checked, UnChecked give checkedCount 2 and uncheckedCount
        ' 1, so the parent is Mixed. All checked gives Checked; none checked gives UnChecked.
        If mixedCount > 0 Then
            node.StateImageIndex = CheckedState.Mixed
        ElseIf checkedCount > 0 AndAlso uncheckedCount = 0 Then
            node.StateImageIndex = CheckedState.Checked
        ElseIf checkedCount > 0 Then
            node.StateImageIndex = CheckedState.Mixed
        Else
            node.StateImageIndex = CheckedState.UnChecked
        End If

        ' Continues upward until the root's Parent, which is Nothing, ends the recursion.
        UpdateParentNode(node.Parent)
    End Sub

#Region "ICompatibility Implementation"

    ''' <summary>
    ''' The helper is given the base-class handlers, so enable changes go through it instead of
    ''' straight to the TreeView.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    <Browsable(False)> _
    <DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        ' The base handler is not called here; the helper holds the base methods passed in at
        ' construction.
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' The helper raises SetEnabled when it decides the control's Enabled value.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

#End Region


    ''' <summary>
    ''' Pre-order collection: a node is added before its descendants. Children are always visited,
    ''' even when their parent is left out.
    ''' </summary>
    Private Function GetNodes(node As TreeNode, leafsOnly As Boolean, checkedOnly As Boolean) As List(Of TreeNode)
        Dim treeNodes As New List(Of TreeNode)

        ' Does the current node meet the leafsOnly and the checkedOnly conditions
        If (node.Nodes.Count = 0 OrElse Not leafsOnly) AndAlso (node.Checked OrElse Not checkedOnly) Then
            treeNodes.Add(node)
        End If

        For Each child As TreeNode In node.Nodes
            treeNodes.AddRange(GetNodes(child, leafsOnly, checkedOnly))
        Next

        Return treeNodes
    End Function

    ''' <summary>
    ''' Return a list of the TreeView's nodes that are part of a branch that is checked.
    ''' </summary>
    ''' <param name="leafsOnly">Set to True to only return childs.  False to return all branch nodes</param>
    ''' <returns>List of tree nodes.</returns>
    Public Function CheckedItems(Optional leafsOnly As Boolean = True) As List(Of TreeNode)
        Dim treeNodes As New List(Of TreeNode)

        For Each child As TreeNode In Me.Nodes
            treeNodes.AddRange(GetNodes(child, leafsOnly, True))
        Next

        Return treeNodes
    End Function

    ''' <summary>
    ''' Return a list of all nodes
    ''' </summary>
    ''' <param name="leafsOnly">Set to True to only return childs.  False to return all branch nodes</param>
    ''' <returns>List of tree nodes.</returns>
    Public Function GetListOfAllNodes(Optional leafsOnly As Boolean = True) As List(Of TreeNode)
        Dim treeNodes As New List(Of TreeNode)

        For Each child As TreeNode In Me.Nodes
            treeNodes.AddRange(GetNodes(child, leafsOnly, False))
        Next

        Return treeNodes
    End Function
End Class
