Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Logic element information.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class LogicElementList
  'This holds the list of all logic elements supported by the device file.
  'This is not a reflection of what is in the editor.

  Private _dictionary As Dictionary(Of String, LogicElement)
  ''' <summary>
  ''' Holds names only, without versions, so an element loaded in several versions appears here
  ''' once.
  ''' </summary>
  Private _elementsSupported As List(Of String)
  ''' <summary>
  ''' Keeps elements in load order, because the dictionary's enumeration order is not guaranteed;
  ''' the load query sorts by ViewIDField, then PalettePosition.
  ''' </summary>
  Private _elementOrder As List(Of LogicElementOrderItem)
  Private _elementsTreeList As List(Of LogicElementTreeListItem)

  ''' <summary>
  ''' Gets the count of the logic element list
  ''' </summary>
  Public ReadOnly Property Count() As Integer
    Get
      ' Counts name and version pairs, so two versions of one element count as two.
      Return _dictionary.Count
    End Get
  End Property

  ''' <summary>
  ''' This is the order of the logic functions.
  ''' </summary>
  Public ReadOnly Property ElementOrder() As List(Of LogicElementOrderItem)
    Get
      Return _elementOrder
    End Get
  End Property

  ''' <summary>
  ''' Gets the elements tree list.
  ''' </summary>
  ''' <value>The elements tree list.</value>
  Public ReadOnly Property ElementsTreeList() As List(Of LogicElementTreeListItem)
    Get
      Return _elementsTreeList
    End Get
  End Property

  ''' <summary>
  ''' Enumerates the _Dictionary to return each Logic Element
  ''' </summary>
  Public ReadOnly Property Elements() As System.Collections.ICollection
    Get
      ' Returns the dictionary's live value collection, in no guaranteed order; use ElementOrder
      ' when order matters.
      Return _dictionary.Values
    End Get
  End Property

  ''' <summary>
  ''' Gets a Logic Element matching the element 'ElementName' in the Dictionary.
  ''' </summary>
  ''' <value>ElementName</value>
  Default Public ReadOnly Property Item(ByVal elementName As String, ByVal version As Integer) As LogicElement
    Get
      ' The key must be built exactly as in Add and Contains, e.g. element "AND" version 2 gives
      ' "AND:2".
      Dim key As String = String.Format("{0}:{1}", elementName, version)
      If (_dictionary.ContainsKey(key)) Then
        Return _dictionary.Item(key)
      Else

        ' An unknown name and version throws instead of returning Nothing, so callers that may
        ' miss should call Contains first.
        Throw New System.Exception(String.Format(MLString.ml_string(261, "Logic Element '{0}' with version '{1}' does not exist."), elementName, version))
      End If
    End Get
  End Property

  ''' <summary>
  ''' Store the logic element object in the __Dictionary so it can be retrieved by its name.
  ''' </summary>
  ''' <param name="logicElement">LogicElement Object</param>
  ''' <remarks>Name and version of the LogicElement are used as the key</remarks>
  Public Sub Add(ByVal logicElement As LogicElement)
    ' Dictionary.Add throws on a duplicate name and version before the order and supported lists
    ' are touched, so a repeated row aborts the whole load.
    _dictionary.Add(String.Format("{0}:{1}", logicElement.ElementName, logicElement.Version), logicElement)
    Dim element As New LogicElementOrderItem(logicElement.ElementName, logicElement.Version)
    Me._elementOrder.Add(element)

    ' Only the first version of a name adds it, keeping the supported list free of duplicates.
    If (_elementsSupported.Contains(logicElement.ElementName) = False) Then
      _elementsSupported.Add(logicElement.ElementName)
    End If
  End Sub

  ''' <summary>
  ''' Determines whether the specified name and version contains key.
  ''' </summary>
  ''' <param name="elementName">Name of the element.</param>
  ''' <param name="version">The element version.</param>
  ''' <returns>
  '''   <c>true</c> if the specified key contains key; otherwise, <c>false</c>.
  ''' </returns>
  Public Function Contains(ByVal elementName As String, ByVal version As Integer) As Boolean
    If (_dictionary.ContainsKey(String.Format("{0}:{1}", elementName, version))) Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Determines if the element with the passed name is supported by the Device File.
  ''' </summary>
  ''' <param name="elementName">Name of the element.</param>
  ''' <returns>
  '''   <c>true</c> if the specified key contains key; otherwise, <c>false</c>.
  ''' </returns>
  Public Function ElementSupported(ByVal elementName As String) As Boolean
    If (_elementsSupported.Contains(elementName) = True) Then
      Return True
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' Enables all elements.
  ''' </summary>
  ''' <param name="currentPLCCodeCC">The current PLCCodeCC value.</param>
  Public Sub EnableAllElements(ByVal currentPLCCodeCC As Integer)
    Dim le As LogicElementList.LogicElement
    Dim status As LogicHelpers.LogicElementEnabledStatusEnum
    For Each le In _dictionary.Values
      ' Every element starts as Enabled and is downgraded only by the two checks below.
      status = LogicElementEnabledStatusEnum.Enabled

      ' The range is compared as the exact text "-1", which disables the element whatever the
      ' current code is.
      If le.LogicPLCCodeCCRange = "-1" Then
        status = LogicElementEnabledStatusEnum.Disabled
      ElseIf PLCCCIsIncludedInPLCCCRange(le.LogicPLCCodeCCRange, currentPLCCodeCC) = False Then
        status = LogicElementEnabledStatusEnum.DisabledByPLCCCValue
      End If
      ' Passing False clears any earlier HideFunctionBlock setting on every element.
      le.SetEnabledStatus(status, False)
    Next
  End Sub

  ''' <summary>
  ''' Routine to load the Logic Element List from the database after the device File is loaded
  ''' </summary>
  ''' <param name="mainDatabase">The database.</param>
  Public Sub LoadLogicElements(ByVal mainDatabase As MainDatabase, ByVal logicStrings As IDatabaseStrings)
    ' The order matters: definitions look up their element through Item, which throws unless the
    ' elements table has already been loaded.
    LoadLogicElementsTable(mainDatabase, logicStrings)
    LoadLogicElementDefinitionsTable(mainDatabase, logicStrings)
    LoadLogicElementsTreeListTable(mainDatabase, logicStrings)
  End Sub

  ''' <summary>
  ''' Loads the logic elements table.
  ''' </summary>
  ''' <param name="mainDatabase">The main database.</param>
  ''' <param name="databaseStrings">The database strings.</param>
  Private Sub LoadLogicElementsTable(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)

    ' Each load replaces the previous collections, so reloading does not merge with an earlier
    ' device file; a failed load leaves them partly filled.
    _dictionary = New Dictionary(Of String, LogicElement)()
    Me._elementOrder = New List(Of LogicElementOrderItem)
    Me._elementsSupported = New List(Of String)
    'Will be used to load the logic elements
    Dim lLogicElement As LogicElementList.LogicElement
    Dim lTextName As String
    Dim lPointData As LogicElementData.ElementPointData
    Dim lElementName As String
    Dim lDescriptionID As Integer
    Dim lUserChangeableName As Boolean
    Dim lViewCodeField As String
    Dim lVersion As Integer
    Dim lSettingName As String
    Dim lLogicPLCCodeCCRange As String

    Try
      Using dr As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicElements", "ViewIDField, PalettePosition"))
        While dr.Read
          'Read the current record
          lElementName = dr("ElementName").ToString
          ' Relies on implicit string-to-Integer conversion, so an empty or non-numeric value
          ' throws and is rewrapped as the load error below.
          lVersion = dr("Version").ToString
          lViewCodeField = dr("ViewIDField").ToString
          ' The text must convert to Boolean, such as "True", "False" or a number; any other
          ' value throws.
          lUserChangeableName = dr("UserChangeableDescription").ToString
          lSettingName = dr("SettingName").ToString
          lLogicPLCCodeCCRange = dr("LogicPLCCodeCCRange").ToString

          lDescriptionID = dr("DescriptionID").ToString

          'Get the description text, assign a default first
          If lDescriptionID <> -1 Then
            lTextName = databaseStrings.GetMLString(lDescriptionID)
          Else
            lTextName = dr("Description").ToString
          End If

          lLogicElement = New LogicElement(lElementName, lTextName, lVersion, lViewCodeField, lUserChangeableName, lSettingName, lLogicPLCCodeCCRange)
          ' The name and version are copied into the element data so that copies taken by
          ' function blocks still carry the element's identity.
          lLogicElement.LogicElementData.ElementName = lLogicElement.ElementName
          lLogicElement.LogicElementData.Version = lLogicElement.Version

          lLogicElement.LogicElementData.MaxInOutPositions = dr("MaxInOutPositions").ToString

          lPointData = New LogicElementData.ElementPointData
          ' The element's own title is always the first title line at position 0; title rows
          ' from the definitions table are added after it.
          lPointData.SetupTitleLine(lLogicElement.ElementName, lLogicElement.ElementName, lLogicElement.Description, 0, lLogicElement.UserChangeableDescription, lLogicElement.SettingName)
          lLogicElement.LogicElementData.TitleLines.Add(lPointData)
          Me.Add(lLogicElement)

        End While
      End Using
    Catch ex As Exception
      ' Any failure, including a bad conversion or a duplicate key, surfaces as this one message
      ' with the cause kept as the inner exception.
      Throw New System.Exception(MLString.ml_string(318, "Error Loading Logic Elements"), ex)
    End Try
  End Sub

  ''' <summary>
  ''' Loads the logic element definitions table.
  ''' </summary>
  ''' <param name="mainDatabase">The main database.</param>
  ''' <param name="databaseStrings">The database strings.</param>
  Private Sub LoadLogicElementDefinitionsTable(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)

    Dim pointData As LogicElementData.ElementPointData
    Dim pointType As Integer
    Dim elementName As String
    Dim version As Integer
    Dim lAttribute As Integer

    Try
      ' Ordering by ID fixes the order in which titles, inputs and outputs are appended to each
      ' element.
      Using drPointData As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicElementDefinitions", "ID"))
        While drPointData.Read
          elementName = drPointData("ElementName").ToString
          version = drPointData("Version").ToString

          'Create new Pointdata object and set to defaults which will
          'prevent the need for null checks in the reading and also
          'fix the problem with pointnames.
          pointData = New LogicElementData.ElementPointData

          With pointData
            .PointName = drPointData("PointName").ToString
            ' These assignments convert column text implicitly, so a non-numeric or non-Boolean
            ' value throws and ends the whole load.
            .BinaryPointIndex = drPointData("BinaryPointIndex").ToString
            .UserChangeableDescription = drPointData("UserChangeableDescription").ToString
            .SettingName = drPointData("SettingName").ToString
            .PointPosition = drPointData("PointPosition").ToString
            .HasGoPort = drPointData("HasGoPort").ToString
            .AutoLogic0 = drPointData("AutoLogic0").ToString
            .CompileOrder = drPointData("CompileOrder").ToString
            ' PartID stays -1 until the block is placed on a document or restored from a file.
            .PartID = -1

            ' Get the PointDisplayName
            lAttribute = drPointData("PointDisplayNameID").ToString
            ' As in the elements table, -1 selects the literal column and any other value is a
            ' string ID.
            If lAttribute = -1 Then
              .PointDisplayName = CType(drPointData("PointDisplayName").ToString, String)
            Else
              .PointDisplayName = databaseStrings.GetMLString(lAttribute)
            End If

            ' Get the Description:
            lAttribute = drPointData("DescriptionID").ToString
            If lAttribute = -1 Then
              .Description = CType(drPointData("Description").ToString, String)
            Else
              .Description = databaseStrings.GetMLString(lAttribute)
            End If
          End With

          pointType = CInt(drPointData("PointType").ToString)

          ' A definition row naming an element and version absent from LogicElements makes Item
          ' throw and aborts the entire load.
          With Item(elementName, version).LogicElementData
            ' A PointType other than Title, Input or Output is read but silently dropped.
            If pointType = LogicElementData.PointTypeEnum.Title Then
              .TitleLines.Add(pointData)
            ElseIf pointType = LogicElementData.PointTypeEnum.Input Then
              .InputList.Add(pointData)
            ElseIf pointType = LogicElementData.PointTypeEnum.Output Then
              .OutputList.Add(pointData)
            End If
          End With

        End While
      End Using
    Catch ex As Exception
      ' This reuses the element-table message, so only the inner exception shows which table
      ' failed.
      Throw New System.Exception(MLString.ml_string(318, "Error Loading Logic Elements"), ex)
    End Try
  End Sub

  ''' <summary>
  ''' Loads the logic elements tree list table from the database after the device file is loaded.
  ''' </summary>
  ''' <param name="mainDatabase">The database.</param>
  ''' <param name="databaseStrings"></param>
  Private Sub LoadLogicElementsTreeListTable(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
    Me._elementsTreeList = New List(Of LogicElementTreeListItem)

    Try
      ' TreeAddress is sorted as text, which sets the order of the palette items.
      Using dr As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableOrderedCommand("LogicElementsTreeList", "TreeAddress"))
        While dr.Read()
          Dim treeAddress As String = dr("TreeAddress").ToString
          ' The -1 convention is the same as in the other tables: -1 uses the literal
          ' TreeNodeName column.
          Dim lAttribute As Integer = CInt(dr("TreeNodeNameID").ToString)
          Dim treeNodeName As String

          If lAttribute <> -1 Then
            treeNodeName = databaseStrings.GetMLString(lAttribute)
          Else
            treeNodeName = CType(dr("TreeNodeName").ToString, String)
          End If

          ' Get the element name
          Dim elementName As String
          elementName = CType(dr("ElementName").ToString, String)

          ' Get the version
          Dim version As Integer
          version = CInt(dr("Version").ToString)

          ' Add the item to the list.
          Dim treeListItem As New LogicElementTreeListItem(treeAddress, treeNodeName, elementName, version)
          Me._elementsTreeList.Add(treeListItem)
        End While
      End Using
    Catch ex As Exception
      Throw New System.Exception("Error Loading Logic Elements Tree List Table", ex)
    End Try
  End Sub

#Region "LogicElement Class"

  <Serializable()> _
  Public Class LogicElement
    ''' <summary>
    ''' Each element owns one LogicElementData; function blocks take clones of it rather than
    ''' sharing it.
    ''' </summary>
    Private _logicElementData As LogicElementData = New LogicElementData()
    Private _elementName As String = String.Empty
    Private _description As String = String.Empty
    Private _settingName As String = String.Empty
    Private _version As Integer = -1
    Private _userChangeableDescription As Boolean
    Private _enabledStatus As LogicElementEnabledStatusEnum
    Private _hideFunctionBlock As Boolean
    Private _viewIDField As String = "0"
    Private _logicPLCCodeCCRange As String

    ''' <summary>
    ''' Gets the description of this LogicElement object.
    ''' </summary>
    ''' <value>The description.</value>
    Public ReadOnly Property Description() As String
      Get
        Return Me._description
      End Get
    End Property

    ''' <summary>
    ''' Gets the element name of this LogicElement object.
    ''' </summary>
    ''' <value>The name of the element.</value>
    Public ReadOnly Property ElementName() As String
      Get
        Return Me._elementName
      End Get
    End Property

    ''' <summary>
    ''' Gets the enabled status of the current element.
    ''' </summary>
    ''' <value>The enabled status.</value>
    Public ReadOnly Property EnabledStatus() As LogicElementEnabledStatusEnum
      Get
        Return Me._enabledStatus
      End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether hide the function block.
    ''' </summary>
    Public ReadOnly Property HideFunctionBlock() As Boolean
      Get
        Return Me._hideFunctionBlock
      End Get
    End Property

    Public ReadOnly Property LogicElementData() As LogicElementData
      Get
        Return Me._logicElementData
      End Get
    End Property

    ''' <summary>
    ''' Gets the logic PLCCodeCC.
    ''' </summary>
    ''' <value>
    ''' The logic PLCCodeCC range.
    ''' </value>
    Public ReadOnly Property LogicPLCCodeCCRange() As String
      Get
        Return Me._logicPLCCodeCCRange
      End Get
    End Property

    Public ReadOnly Property SettingName() As String
      Get
        Return Me._settingName
      End Get
    End Property

    ''' <summary>
    ''' Gets the user changeable description of this LogicElement object.
    ''' </summary>
    ''' <value><c>true</c> if user changeable description; otherwise, <c>false</c>.</value>
    Public ReadOnly Property UserChangeableDescription() As Boolean
      Get
        Return Me._userChangeableDescription
      End Get
    End Property

    ''' <summary>
    ''' Gets the view ID field.
    ''' </summary>
    ''' <value>
    ''' The view ID field.
    ''' </value>
    Public ReadOnly Property ViewIDField() As String
      Get
        Return Me._viewIDField
      End Get
    End Property

    ''' <summary>
    ''' Gets the version of this LogicElement object.
    ''' </summary>
    ''' <value>The version.</value>
    Public ReadOnly Property Version() As Integer
      Get
        Return Me._version
      End Get
    End Property

    ''' <summary>
    ''' Initializes a new instance of the <see cref="LogicElement"/> class.
    ''' </summary>
    ''' <param name="elementName">Name of the element.</param>
    ''' <param name="description">The description.</param>
    ''' <param name="version">The element version.</param>
    ''' <param name="viewIDField">The view ID field.</param>
    ''' <param name="userChangeableDescription">if set to <c>true</c> [user changeable description].</param>
    ''' <param name="settingName">Name of the setting.</param>
    ''' <param name="logicPLCCodeCCRange">The logic PLCCodeCC range.</param>
    Public Sub New(ByVal elementName As String, ByVal description As String, ByVal version As Integer, ByVal viewIDField As String, ByVal userChangeableDescription As Boolean, ByVal settingName As String, ByVal logicplCCodeCCRange As String)
      Me._elementName = elementName
      Me._description = description
      Me._version = version
      Me._viewIDField = viewIDField
      Me._userChangeableDescription = userChangeableDescription
      Me._settingName = settingName
      Me._logicPLCCodeCCRange = logicplCCodeCCRange
    End Sub

    ''' <summary>
    ''' Sets the enabled status.
    ''' </summary>
    ''' <param name="status">The status.</param>
    ''' <param name="hideFunctionBlock">if set to <c>true</c> [hide function block].</param>
    Public Sub SetEnabledStatus(ByVal status As LogicElementEnabledStatusEnum, Optional ByVal hideFunctionBlock As Boolean = False)
      ' Status and hide flag are always set together, and the hide flag defaults to False when
      ' omitted.
      Me._enabledStatus = status

      Me._hideFunctionBlock = hideFunctionBlock
    End Sub
  End Class

#End Region

#Region "LogicElementOrderItem Class"

  <Serializable()> _
  Public Class LogicElementOrderItem

    Private ReadOnly _elementName As String
    Private ReadOnly _version As Integer

    ''' <summary>
    ''' Get the name of the element of this class
    ''' </summary>
    Public ReadOnly Property ElementName() As String
      Get
        Return Me._elementName
      End Get
    End Property

    ''' <summary>
    ''' Gets the version of the logic element.
    ''' </summary>
    Public ReadOnly Property Version() As Integer
      Get
        Return Me._version
      End Get
    End Property

    ''' <summary>
    ''' Initializes a new instance of the <see cref="LogicElementOrderItem"/> class.
    ''' </summary>
    ''' <param name="elementName">Name of the element.</param>
    ''' <param name="version">The element version</param>
    Public Sub New(ByVal elementName As String, ByVal version As Integer)
      Me._elementName = elementName
      Me._version = version
    End Sub

  End Class

#End Region

#Region "LogicElementTreeListItem Class"

  ''' <summary>
  ''' Represents an item in the TreeList which populates the LogicElement tree control of the LogicForm
  ''' </summary>
  ''' <remarks></remarks>
  <Serializable()> _
  Public Class LogicElementTreeListItem
    Private ReadOnly _treeAddress As String
    Private ReadOnly _treeNodeName As String
    Private ReadOnly _elementName As String
    Private ReadOnly _version As Integer

    ''' <summary>
    ''' Gets the tree address.
    ''' </summary>
    Public ReadOnly Property TreeAddress() As String
      Get
        Return Me._treeAddress
      End Get
    End Property

    ''' <summary>
    ''' Gets the tree node name.
    ''' </summary>
    Public ReadOnly Property TreeNodeName() As String
      Get
        Return Me._treeNodeName
      End Get
    End Property

    ''' <summary>
    ''' Gets the name of the element that corresponds to this tree list item.
    ''' </summary>
    Public ReadOnly Property ElementName() As String
      Get
        Return Me._elementName
      End Get
    End Property

    ''' <summary>
    ''' Gets the version of the element.
    ''' </summary>
    Public ReadOnly Property Version() As Integer
      Get
        Return Me._version
      End Get
    End Property

    ''' <summary>
    ''' Initializes a new instance of the <see cref="LogicElementTreeListItem"/> class.
    ''' </summary>
    ''' <param name="treeAddress">The tree address.</param>
    ''' <param name="treeNodeName">Name of the tree node.</param>
    ''' <param name="elementName">Name of the element.</param>
    ''' <param name="version">The element version.</param>
    Public Sub New(ByVal treeAddress As String, ByVal treeNodeName As String, ByVal elementName As String, ByVal version As Integer)
      Me._treeAddress = treeAddress
      Me._treeNodeName = treeNodeName
      Me._elementName = elementName
      Me._version = version
    End Sub
  End Class

#End Region

End Class

''' <summary>
''' Both constructors start the node as Disabled, so it stays disabled until EnabledStatus is
''' assigned.
''' </summary>
Public Class LogicElementTreeNodeData
  Private ReadOnly _elementName As String = String.Empty
  Private ReadOnly _version As Integer
  Private _enabledStatus As LogicElementEnabledStatusEnum

  ''' <summary>
  ''' Gets the name of the current element.
  ''' </summary>
  ''' <value>Name of the element.</value>
  Public ReadOnly Property ElementName() As String
    Get
      Return Me._elementName
    End Get
  End Property

  ''' <summary>
  ''' Gets the current version.
  ''' </summary>
  ''' <value>The version.</value>
  Public ReadOnly Property Version() As Integer
    Get
      Return Me._version
    End Get
  End Property

  Public Property EnabledStatus() As LogicElementEnabledStatusEnum
    Get
      Return Me._enabledStatus
    End Get
    Set(ByVal value As LogicElementEnabledStatusEnum)
      Me._enabledStatus = value
    End Set
  End Property

  ''' <summary>
  ''' Initializes a new instance of the <see cref="LogicElementTreeNodeData"/> class.
  ''' </summary>
  Public Sub New()
    ' The parameterless form uses the name "NA" and version 1.
    Me._elementName = "NA"
    Me._version = 1
    Me._enabledStatus = LogicElementEnabledStatusEnum.Disabled
  End Sub

  ''' <summary>
  ''' Initializes a new instance of the <see cref="LogicElementTreeNodeData"/> class.
  ''' </summary>
  ''' <param name="elementName">Name of the element.</param>
  ''' <param name="version">The element version.</param>
  Public Sub New(ByVal elementName As String, ByVal version As Integer)
    Me._elementName = elementName
    Me._version = version
    Me._enabledStatus = LogicElementEnabledStatusEnum.Disabled
  End Sub
End Class
