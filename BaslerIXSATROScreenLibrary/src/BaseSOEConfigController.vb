Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class BaseSOEConfigController
    Inherits BaseSettingsController

    ''' <summary>
    ''' Table read in full by LoadFromDatabase. Its rows carry ID, ParentID, Name, Description,
    ''' DescriptionID, CCField, ApplicationField and Properties columns.
    ''' </summary>
    Private Const TABLE_NAME = "SOEFilterList"
    ''' <summary>
    ''' Name value that marks a header row. Header rows get no binary point lookup;
    ''' GenerateHeaderTags later replaces their BinaryPoint with the list of their descendants'
    ''' indices.
    ''' </summary>
    Private Const HEADER_NAME = "header"
    ''' <summary>
    ''' Keyed by row ID. FilterItem is a structure, so reading an entry gives a copy, and any change
    ''' must be written back through the indexer.
    ''' </summary>
    Private _filterItems As New Dictionary(Of Integer, FilterItem)

    Private _hmiTree As HMICheckedTreeView
    Private _treeAddresses As New Dictionary(Of Integer, String)
    Protected _view As SOEConfigView
#Region "Structures"
    ''' <summary>
    ''' Value type. BinaryPoint holds a leaf's index as text, while a header holds "-1" until
    ''' GenerateHeaderTags stores a comma-separated index list.
    ''' </summary>
    Friend Structure FilterItem
        Public ID As Integer
        Public ParentID As Integer
        Public Name As String       'ActiveText column
        Public BinaryPoint As String    'the setting
        Public Description As String    'default mlString from XML
        Public DescriptionID As Integer 'MLStringID - used for language translation
        Public ApplicationField As String
        Public CCField As String
        Public Properties As String
        Public Property TreeAddress As String
    End Structure
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Initializes the controller and its view.
    ''' </summary>
    ''' <param name="app">The current application.</param>
    ''' <param name="viewNameSuffix">The site name.</param>
    ''' <param name="viewText">The view text.</param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String,
                                       ByVal viewText As String)
        ' The view and tree are captured before the base Initialize is called, so _hmiTree is set
        ' before any base event can reach ControlsUpdated.
        _view = View
        _hmiTree = _view.uiSOEPoints

        'Calling the base class' version of Initialize()
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Runs after the base initialization so the style check applies to controls the base has
        ' already set up.
        SetEnabledStates()

    End Sub

    Protected Overridable Sub SetEnabledStates()    'updates the enabled state for all controls
        ' If the SER function is disabled by style, every control is disabled and a message is
        ' shown. Nothing in this class re-enables them.
        If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.SER) Then
            SetEnabledAllControls(False)
            View.ShowFunctionDisabledMessage(FDApp.DeviceNameWithApplication)
        End If
    End Sub

    Private Sub LoadFromDatabase(ByVal databaseNameAndPath As String, ByVal binaryPoints As BinaryPointCollection,
                                 ByVal databaseStrings As IDatabaseStrings)
        Dim bpi As Integer      'binary point index

        Using databaseFile As New MainDatabase(databaseNameAndPath)

            ' Cleared first so a reload does not hit Dictionary.Add's duplicate-key exception. A
            ' table that repeats an ID still throws, and the caller logs it.
            _filterItems.Clear()
            Using myReader As IDataReader = databaseFile.ReadData(databaseFile.ReadAllDataFromTableCommand(TABLE_NAME))
                Dim ccField As String
                Dim appField As String
                Dim properties As String
                Dim description As String
                Dim descriptionID As Integer

                While myReader.Read()
                    Dim ID As Integer = myReader("ID")
                    Dim parentID As Integer = myReader("ParentID")
                    Dim activeText As String = myReader("Name")
                    ccField = myReader("CCField")
                    appField = myReader("ApplicationField")
                    properties = myReader("Properties")
                    ' Reset on each row so header rows are stored with BinaryPoint "-1".
                    bpi = -1
                    description = myReader("Description")
                    descriptionID = myReader("DescriptionID")
                    'get the translated string if one is available
                    If databaseStrings IsNot Nothing AndAlso descriptionID >= 0 Then
                        description = databaseStrings.GetMLString(descriptionID)
                    End If
                    ' Only non-header rows are looked up by their Name in the binary point
                    ' collection.
                    If Not activeText.Equals(HEADER_NAME) Then
                        bpi = binaryPoints.GetBPI(activeText)
                        'if the description is not set, use the binary point's description
                        If String.IsNullOrEmpty(description) Then
                            ' If both the table and the translation give an empty description, the
                            ' binary point's own description is used.
                            description = binaryPoints.Item(bpi).Description
                        End If
                    End If
                    'now add everything to the dictionary
                    Dim myItem As New FilterItem
                    myItem.BinaryPoint = bpi.ToString()
                    myItem.Name = activeText
                    myItem.ID = ID
                    myItem.ParentID = parentID
                    myItem.Description = description
                    myItem.DescriptionID = descriptionID
                    myItem.CCField = ccField
                    myItem.ApplicationField = appField
                    myItem.Properties = properties
                    _filterItems.Add(ID, myItem)
                End While
            End Using
        End Using

        'now generate the tree
        'first, generate the NodeAddress for each item based on its ParentID
        GenerateTreeAddress(0, String.Empty)
        'now set the headers
        GenerateHeaderTags(0)
    End Sub

    ''' <summary>
    ''' Post-order recursion. A leaf returns its own BinaryPoint. A parent joins its children's
    ''' non-empty results with commas, in child order, and stores that list on itself. For example,
    ''' header 5 with leaves of bpi 12 and 40 becomes "12,40". A header above it with another leaf
    ''' of bpi 3 becomes "12,40,3".
    ''' </summary>
    Private Function GenerateHeaderTags(ByVal parentID As Integer) As String
        Dim myList As String = String.Empty

        'first, do I have children?
        Dim ChildList As IEnumerable(Of Integer) = (From item In _filterItems.Values Where item.ParentID = parentID Select item.ID).ToList
        ' An ID with no children is a leaf. If no item has that ID, FirstOrDefault gives Nothing,
        ' which the parent skips as empty.
        If ChildList.Count = 0 Then
            'i am a leaf
            myList = (From myItem In _filterItems.Values Where myItem.ID = parentID Select myItem.BinaryPoint).FirstOrDefault
        Else
            For Each ChildID In ChildList
                Dim bpiList As String = GenerateHeaderTags(ChildID)
                ' Empty child results are skipped, so no stray commas appear.
                If Not String.IsNullOrEmpty(bpiList) Then
                    If String.IsNullOrEmpty(myList) Then
                        myList = bpiList
                    Else
                        myList = String.Join(",", {myList, bpiList})
                    End If
                End If
            Next
            'set my binary points to the list. Leaves return their bpi values instead
            Dim myItem As New FilterItem
            ' The root call uses ID 0, which stores nothing unless a row actually has ID 0.
            If _filterItems.TryGetValue(parentID, myItem) Then
                myItem.BinaryPoint = myList
                _filterItems(parentID) = myItem
            End If
        End If

        Return myList
    End Function

    ''' <summary>
    ''' Depth-first. Each child's address is its parent's address, then a dot, then the child ID
    ''' padded to at least three digits. Root child 4 becomes "004", and its child 12 becomes
    ''' "004.012".
    ''' </summary>
    Private Sub GenerateTreeAddress(ByVal parentID As Integer, ByVal rootNode As String)
        ' The IDs are put into a list first, so the dictionary can be written inside the loop
        ' without changing what is being enumerated.
        For Each childID In (From child In _filterItems.Values Where child.ParentID = parentID Select child.ID).ToList
            'each child gets the current node appended with the zero-filled ID of this child
            Dim myNode As String = $"{rootNode}{childID:D3}"
            Dim myItem As New FilterItem
            If _filterItems.TryGetValue(childID, myItem) Then
                myItem.TreeAddress = myNode
                _filterItems(childID) = myItem
            End If

            GenerateTreeAddress(childID, myNode + ".")
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when the CC field check passes and either ignoreAppOption is set or the
    ''' application option check passes.
    ''' </summary>
    Private Function IncludeThisItem(ByVal setting As FilterItem, ByVal appOption As String,
                                     ByVal ccData As DeviceCCData, Optional ByVal ignoreAppOption As Boolean = False) As Boolean
        Dim result As Boolean = False
        If App.CustomAppRules.CCIsIncludedInCCField(setting.CCField, ccData) Then
            If ignoreAppOption OrElse App.CustomAppRules.ApplicationOptionCheck(appOption, setting.ApplicationField) Then
                result = True
            End If
        End If
        Return result
    End Function

    Private Sub InitializeTree()
        _hmiTree.BitOrder = Utilities.BinaryUtils.BitOrderingEnum.ZeroIsMSB
        _hmiTree.Width = 450
        _hmiTree.AllowSubNodeSelect = True

        ' Adds one data table row per item, headers included. NodeData carries either a single
        ' index or a comma list, and the node text is the possibly translated Description.
        For Each item In _filterItems.Values
            Dim newRow As DataRow = _hmiTree.DataTable.NewRow()
            newRow("TreeAddress") = item.TreeAddress
            newRow("NodeData") = item.BinaryPoint
            newRow("ApplicationField") = item.ApplicationField
            newRow("CCField") = item.CCField

            newRow("TreeNodeName") = item.Description
            newRow("TreeNodeNameID") = item.DescriptionID
            _hmiTree.DataTable.Rows.Add(newRow)
        Next

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Loading must finish before InitializeTree, which reads the dictionary. Any exception is
    ''' logged rather than raised, so the tree may be left partly filled.
    ''' </summary>
    Private Sub SOEConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Try
            LoadFromDatabase(App.DatabaseFileNamenPath, App.Dac.BinaryPoints, App.DatabaseStrings)
            InitializeTree()
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The height allows rows for every top-level node plus the largest child count, capped at 500.
    ''' For example, 3 top nodes, a largest child count of 10 and ItemHeight 16 give 13 × 16 = 208.
    ''' </summary>
    Private Sub SOEConfigController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        If _hmiTree IsNot Nothing Then
            With _hmiTree
                Dim topL As Integer = .Nodes.Count
                Dim secondL As Integer = 0
                For Each myTop As TreeNode In .Nodes
                    secondL = Math.Max(secondL, myTop.Nodes.Count)
                Next
                .Height = Math.Min(500, (topL + secondL) * .ItemHeight)
            End With
        End If

        ' Applied again after each update so a style-disabled function keeps its controls
        ' disabled.
        SetEnabledStates()

    End Sub

#End Region

End Class
