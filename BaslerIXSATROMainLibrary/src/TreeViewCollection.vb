Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' The screens of one explorer tree (settings or metering), read from the main database table
''' SettingsTreeView or MeteringTreeView in TreeAddress order. A tree address is a dotted path
''' ("1", "1.2", "1.2.3"): a screen's parent is the address before its last dot.
''' </summary>
<Serializable()>
Public Class TreeViewCollection

    ''' <summary>Which tree a collection (or a view opened from it) belongs to.</summary>
    Public Enum TreeViewLoadType
        Settings
        Metering
        ' Names the plug-ins give the settings tree when they open their control view from it
        ' (OpenNewView(CONTROL_VIEW_TREE_ADDR, ..., DockRight)) and when they load it (InitTreeView).
        Base = Metering ' BaslerIXSATROIEM2020 opens its control view (a metering screen) from the metering tree at start
        Defined = Settings
        Edit = Metering ' BaslerIXSATRODECS150 opens its control panel (a metering screen) from the metering tree at start
        FunctionBlockLogic = Settings
        LiveMode = Metering ' BaslerIXSATRODGC2020HD opens its control panel (a metering screen) from the metering tree at start
        Protection = Settings
        UserTree = Metering ' BaslerIXSATRODGC2020 opens its control view (a metering screen) from the metering tree at start
    End Enum

    ''' <summary>One screen of the tree.</summary>
    <Serializable()>
    Public Class TreeViewItem
        Public Property TreeAddress As String = String.Empty
        ''' <summary>The name as stored, before {name} tokens are replaced.</summary>
        Public Property TreeNodeNameTemplate As String = String.Empty
        Public Property TreeNodeName As String = String.Empty
        ''' <summary>The names from the top of the tree down to this one, joined with "\".</summary>
        Public Property TreeNodeFullPath As String = String.Empty
        Public Property ViewName As String = String.Empty
        Public Property ViewNameSuffix As String = String.Empty
        Public Property ControllerName As String = String.Empty
        Public Property CCField As String = String.Empty
        Public Property ApplicationField As String = String.Empty
        ''' <summary>True when the node opens a screen (it names a view).</summary>
        Public Property IsValidScreen As Boolean
        Public Property IsScreenReady As Boolean = True
        Public Property PrintScreen As Boolean = True
        Public Property UsesSettingGroups As Boolean
        ''' <summary>Added to a view's workspace name to tell apart views opened from this node.</summary>
        Public Property WorkspaceNameAdder As String = String.Empty

        ''' <summary>
        ''' Gives the node newName when its stored name is oldName (a plug-in's wording for its
        ''' operating mode); UpdateTreeNodeNames then rebuilds the shown names and paths.
        ''' </summary>
        Public Sub ReplaceTreeNodeName(ByVal oldName As String, ByVal newName As String)
            If TreeNodeNameTemplate = oldName Then
                TreeNodeNameTemplate = newName
                TreeNodeName = newName
            End If
        End Sub
    End Class

    Private Shared ReadOnly NameToken As New Regex("\{(?<name>[^{}]+)\}")

    Private ReadOnly _items As New List(Of TreeViewItem)
    Private ReadOnly _byAddress As New Dictionary(Of String, TreeViewItem)

    ''' <summary>The screens in tree order (parents before their children).</summary>
    Public ReadOnly Property Values As IList(Of TreeViewItem)
        Get
            Return _items.AsReadOnly()
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return _items.Count
        End Get
    End Property

    ''' <summary>The screen at a tree address; throws KeyNotFoundException for an unknown address.</summary>
    Default Public ReadOnly Property Item(ByVal treeAddress As String) As TreeViewItem
        Get
            Return _byAddress(treeAddress)
        End Get
    End Property

    Public Function ContainsKey(ByVal treeAddress As String) As Boolean
        Return _byAddress.ContainsKey(treeAddress)
    End Function

    Public Sub Add(ByVal item As TreeViewItem)
        _items.Add(item)
        _byAddress(item.TreeAddress) = item
    End Sub

    Public Sub Clear()
        _items.Clear()
        _byAddress.Clear()
    End Sub

    ''' <summary>
    ''' Reads the tree of the given type. Columns: TreeAddress, TreeNodeName, TreeNodeNameID (a
    ''' string ID, or negative for the literal name), ViewName, ViewNameSuffix, ControllerName,
    ''' CCField, ApplicationField and, where present, IsScreenReady, PrintScreen, UsesSettingGroups.
    ''' </summary>
    Public Sub LoadTreeView(ByVal mainDatabase As MainDatabase, ByVal loadType As TreeViewLoadType, ByVal databaseStrings As IDatabaseStrings)
        Clear()
        Dim table As String = If(loadType = TreeViewLoadType.Metering, "MeteringTreeView", "SettingsTreeView")
        If Not mainDatabase.CheckIfTableExists(table) Then Return

        Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand(table, "TreeAddress"))
            Dim columns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To reader.FieldCount - 1
                columns.Add(reader.GetName(i))
            Next
            Dim text = Function(name As String) If(columns.Contains(name), reader(name).ToString(), String.Empty)
            Dim flag = Function(name As String, missing As Boolean) As Boolean
                           Dim value As String = text(name).Trim()
                           If value = String.Empty Then Return missing
                           Return value = "1" OrElse value.Equals("True", StringComparison.OrdinalIgnoreCase)
                       End Function

            While reader.Read()
                Dim item As New TreeViewItem
                item.TreeAddress = text("TreeAddress").Trim()
                Dim nameId As Integer = -1
                Integer.TryParse(text("TreeNodeNameID"), nameId)
                If nameId >= 0 AndAlso databaseStrings IsNot Nothing AndAlso columns.Contains("TreeNodeNameID") Then
                    item.TreeNodeNameTemplate = databaseStrings.GetMLString(nameId)
                Else
                    item.TreeNodeNameTemplate = text("TreeNodeName")
                End If
                item.TreeNodeName = item.TreeNodeNameTemplate
                item.ViewName = text("ViewName")
                item.ViewNameSuffix = text("ViewNameSuffix")
                item.ControllerName = text("ControllerName")
                item.CCField = text("CCField")
                item.ApplicationField = text("ApplicationField")
                item.IsValidScreen = item.ViewName <> String.Empty
                item.IsScreenReady = flag("IsScreenReady", True)
                item.PrintScreen = flag("PrintScreen", True)
                item.UsesSettingGroups = flag("UsesSettingGroups", False)
                Add(item)
            End While
        End Using
        UpdateFullPaths()
    End Sub

    ''' <summary>
    ''' Replaces each {name} token in the stored node names with the value of that setting (the
    ''' settings file for the settings tree, the device data for the metering tree), leaving a
    ''' token whose setting does not exist or is empty as it is, then rebuilds the full paths.
    ''' </summary>
    Public Sub UpdateTreeNodeNames(ByVal app As IApplication, ByVal loadType As TreeViewLoadType)
        Dim collection As SettingsCollection = If(loadType = TreeViewLoadType.Metering AndAlso app.IsConnected,
                                                  app.Dac.RTSettings, app.Dac.SettingsFileData.Settings)
        For Each item As TreeViewItem In _items
            item.TreeNodeName = NameToken.Replace(item.TreeNodeNameTemplate,
                Function(m As Match)
                    Dim name As String = m.Groups("name").Value
                    If collection IsNot Nothing AndAlso collection.ContainsKey(name) AndAlso
                        Not String.IsNullOrEmpty(collection.Item(name).Data) Then
                        Return collection.Item(name).Data
                    End If
                    Return m.Value
                End Function)
        Next
        UpdateFullPaths()
    End Sub

    Private Sub UpdateFullPaths()
        For Each item As TreeViewItem In _items
            Dim path As String = item.TreeNodeName
            Dim address As String = item.TreeAddress
            While address.Contains(".")
                address = address.Substring(0, address.LastIndexOf("."c))
                Dim parent As TreeViewItem = Nothing
                If _byAddress.TryGetValue(address, parent) Then path = parent.TreeNodeName & "\" & path
            End While
            item.TreeNodeFullPath = path
        Next
    End Sub

End Class
