' Loads a device's logic element catalogue from three database tables when constructed, and keeps
' it for lookup and enabling. Elements are stored in a dictionary keyed "name:version". A parallel
' list keeps their load order, and another list holds the distinct element names. The elements
' table must be read first, because the definitions table attaches title lines, inputs and outputs
' to elements already in the dictionary and fails on any it cannot find. The tree list table is
' read last and refers to elements only by name and version. After loading, EnableAllElements sets
' every element's enabled status from a PLC code CC value.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2.DeviceData.LogicElementData
Imports Basler.TracerX

Namespace DeviceData

    <Serializable> _
    Public Class LogicElements

        <NonSerialized()> _
        Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.LogicLibrary2.DeviceData.LogicElements")

#Region "Member Variables"

        ''' <summary>
        ''' Keyed "name:version", so element "AND" version 2 is stored under "AND:2". Item, Contains
        ''' and Add each build the key the same way, so a change to the format must be made in all
        ''' three.
        ''' </summary>
        Private _logicElements As Dictionary(Of String, LogicElement) = New Dictionary(Of String, LogicElement)
        ''' <summary>
        ''' Distinct element names with no version, so an element loaded in several versions appears
        ''' here once.
        ''' </summary>
        Private _elementsSupported As List(Of String) = New List(Of String)
        ''' <summary>
        ''' One entry per added element in the order Add was called. That order follows the elements
        ''' table, which is read ordered by ViewIDField then PalettePosition.
        ''' </summary>
        Private _elementOrder As List(Of LogicElementOrderItem) = New List(Of LogicElementOrderItem)
        ''' <summary>
        ''' Replaced with a new list by LoadLogicElementsTreeListTable.
        ''' </summary>
        Private _elementsTreeList As List(Of LogicElementTreeListItem) = New List(Of LogicElementTreeListItem)

#End Region

#Region "Properties"

        Public ReadOnly Property Count As Integer
            Get
                Return _logicElements.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the live list rather than a copy, so a caller that adds or removes entries
        ''' changes what this object holds.
        ''' </summary>
        Public ReadOnly Property ElementOrder As List(Of LogicElementOrderItem)
            Get
                Return _elementOrder
            End Get
        End Property

        ''' <summary>
        ''' Also the live list. Its entries are not checked against the loaded elements, so one may
        ''' name a name/version pair that Item would reject.
        ''' </summary>
        Public ReadOnly Property ElementsTreeList As List(Of LogicElementTreeListItem)
            Get
                Return _elementsTreeList
            End Get
        End Property

        ''' <summary>
        ''' A live view of the dictionary's values. Use ElementOrder when load order matters, since
        ''' dictionary enumeration order is not guaranteed.
        ''' </summary>
        Public ReadOnly Property Elements As ICollection
            Get
                Return _logicElements.Values
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal elementName As String, ByVal version As Integer) As LogicElement
            Get
                ' Builds the same key as Add, so ("OR", 1) gives "OR:1". A missing key throws
                ' instead of returning Nothing, so a definitions row for an unknown element fails
                ' the whole load.
                Dim elementKey As String = String.Format("{0}:{1}", elementName, version)
                If _logicElements.ContainsKey(elementKey) Then
                    Return _logicElements.Item(elementKey)
                Else
                    Throw New Exception(String.Format("Logic Element '{0}' with version '{1}' does not exist.", elementName, version))
                End If
            End Get
        End Property

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Loads all tables immediately, so any failure surfaces as an exception from the
        ''' constructor and no instance is returned.
        ''' </summary>
        Friend Sub New(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            LoadLogicElements(mainDatabase, databaseStrings)
        End Sub

        Public Function Contains(ByVal elementName As String, ByVal version As Integer) As Boolean
            ' Matches an exact name and version. ElementSupported tests the name alone.
            Return If(_logicElements.ContainsKey(String.Format("{0}:{1}", elementName, version)), True, False)
        End Function

        Public Function ElementSupported(ByVal elementName As String) As Boolean
            ' True if any version of the element was loaded.
            Return If(_elementsSupported.Contains(elementName), True, False)
        End Function

        ''' <summary>
        ''' Each element starts from Enabled on every call, so a status set earlier is overwritten.
        ''' A range of "-1" disables it outright, before any range test is made. Any other range
        ''' leaves the element enabled only when LogicHelpers finds currentPLCCodeCC inside it.
        ''' </summary>
        Public Sub EnableAllElements(ByVal currentPLCCodeCC As Integer)

            For Each element As LogicElement In _logicElements.Values
                Dim enableStatus As LogicHelpers.EnabledStatusEnum = LogicHelpers.EnabledStatusEnum.Enabled
                If element.LogicPLCCodeCCRange = "-1" Then
                    enableStatus = LogicHelpers.EnabledStatusEnum.Disabled
                Else
                    If Not LogicHelpers.PLCCCIsIncludedInPLCCCRange(element.LogicPLCCodeCCRange, currentPLCCodeCC) Then
                        enableStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
                    End If
                End If

                element.SetEnabledStatus(enableStatus)
            Next

        End Sub

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' Dictionary.Add throws on a duplicate name and version before the order and supported
        ''' lists are touched. A duplicate row therefore fails the load without leaving an extra
        ''' entry in those lists.
        ''' </summary>
        Private Sub Add(ByVal logicElement As LogicElement)
            ' Add the new logic element.
            _logicElements.Add(String.Format("{0}:{1}", logicElement.ElementName, logicElement.Version), logicElement)

            ' Add the New Element to the Logic Element Order List.
            Dim newOrderElement As New LogicElementOrderItem(logicElement.ElementName, logicElement.Version)
            _elementOrder.Add(newOrderElement)

            ' If a Custom Logic Element it is not in the list of elements supported, add the element to the list.
            If Not _elementsSupported.Contains(logicElement.ElementName) Then
                _elementsSupported.Add(logicElement.ElementName)
            End If
        End Sub

#End Region

#Region "Database Loading Functions"

        ''' <summary>
        ''' Order matters: the definitions loader looks up each row's element through Item, so it
        ''' must run after LoadLogicElementsTable.
        ''' </summary>
        Private Sub LoadLogicElements(ByVal mainDatabase As MainDatabase, ByVal logicStrings As IDatabaseStrings)
            LoadLogicElementsTable(mainDatabase, logicStrings)
            LoadLogicElementDefinitionsTable(mainDatabase, logicStrings)
            LoadLogicElementsTreeListTable(mainDatabase, logicStrings)
        End Sub


        ''' <summary>
        ''' Reads the elements table ordered by ViewIDField then PalettePosition, which fixes the
        ''' order recorded in ElementOrder.
        ''' </summary>
        Private Sub LoadLogicElementsTable(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            With mainDatabase
                Try
                    ' Load Records
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicElements", "ViewIDField, PalettePosition"))

                        ' Read Records
                        While reader.Read

                            ' Get generic Logic Element parameters.
                            Dim name As String = reader("ElementName").ToString
                            ' Version and DescriptionID are assigned from text and converted to
                            ' Integer implicitly, so non-numeric text throws and is wrapped by the
                            ' Catch below.
                            Dim version As Integer = reader("Version").ToString
                            Dim viewIDField As String = reader("ViewIDField").ToString
                            Dim logicPLCCodeCCRange As String = reader("LogicPLCCodeCCRange").ToString
                            Dim applicationField As String = reader("ApplicationField").ToString

                            Dim descriptionStringID As Integer = reader("DescriptionID").ToString
                            Dim descriptionString As String
                            ' A non-negative DescriptionID selects a translated string from
                            ' databaseStrings. A negative one falls back to the literal
                            ' Description column.
                            If descriptionStringID >= 0 Then
                                descriptionString = databaseStrings.GetMLString(descriptionStringID)
                            Else
                                descriptionString = reader("Description").ToString
                            End If
                            ' Any description containing the "{LS_" marker is flagged, and the
                            ' flag is passed to both the element and its title line.
                            Dim hasUserDescription As Boolean = descriptionString.Contains("{LS_")

                            ' Create the new logic element.
                            Dim newElement As New LogicElement(name, descriptionString, version, viewIDField, hasUserDescription, logicPLCCodeCCRange, applicationField)

                            ' Create the object that contains the display and Go object name information for the title line.
                            Dim titleLineData As ElementPointData = ElementPointData.SetupTitleLine(name, name, descriptionString, 0, hasUserDescription)
                            ' Add the user supplied title line information to the new logic element.
                            newElement.LogicElementData.TitleLines.Add(titleLineData)

                            Add(newElement)
                        End While
                    End Using

                Catch ex As Exception
                    ' Uses the same message as the definitions loader; the original error is kept
                    ' as the inner exception.
                    Throw New Exception("Error Loading Logic Elements", ex)
                End Try
            End With
        End Sub

        ''' <summary>
        ''' Reads point definitions ordered by ID and attaches each to an element that is already
        ''' loaded. A row whose name and version are not in the dictionary makes Item throw, which
        ''' aborts the load.
        ''' </summary>
        Private Sub LoadLogicElementDefinitionsTable(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            Dim stringID As Integer

            With mainDatabase
                Try
                    ' Load Records
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicElementDefinitions", "ID"))

                        ' Read Records
                        While reader.Read

                            ' Get generic Logic Element parameters.
                            Dim name As String = reader("ElementName").ToString
                            Dim version As Integer = reader("Version").ToString
                            ' CType from a String to an enum goes through the enum's integer type,
                            ' so PointType must hold the member's number, not its name.
                            Dim pointType As ElementPointType = CType(reader("PointType").ToString, ElementPointType)

                            stringID = reader("PointDisplayNameID").ToString()
                            Dim pointDisplayName As String
                            ' The test is written the other way round from the elements loader,
                            ' but the rule is the same: a negative ID means the literal column,
                            ' otherwise a translated string.
                            If stringID < 0 Then
                                pointDisplayName = reader("PointDisplayName").ToString()
                            Else
                                pointDisplayName = databaseStrings.GetMLString(stringID)
                            End If

                            stringID = reader("DescriptionID").ToString()
                            Dim pointDescription As String
                            If stringID < 0 Then
                                pointDescription = reader("Description").ToString()
                            Else
                                pointDescription = databaseStrings.GetMLString(stringID)
                            End If
                            Dim hasUserDescription As Boolean = pointDescription.Contains("{LS_")

                            ' A TitleLine row adds a title line. Every other row goes to the
                            ' inputs when its type is Input and to the outputs otherwise, so any
                            ' further point type would be treated as an output.
                            Select Case pointType
                                Case ElementPointType.TitleLine
                                    ' Create the object that contains the display and Go object name information for the title line.
                                    Dim titleLineData As ElementPointData = ElementPointData.SetupTitleLine(reader("PointName").ToString, pointDisplayName, pointDescription, reader("PointPosition").ToString, hasUserDescription)
                                    ' Add the user supplied title line information to the new logic element.
                                    Me.Item(name, version).LogicElementData.TitleLines.Add(titleLineData)

                                Case Else
                                    ' Create the object that contains the display and Go object name information for the input or output of the logic element.
                                    Dim inOutItem As ElementPointData = ElementPointData.SetupInOutItem(reader("PointName").ToString, pointDisplayName, reader("PointPosition").ToString, reader("HasGoPort").ToString, reader("AutoLogic0").ToString, -1, reader("BinaryPointIndex").ToString, pointDescription, False, False)

                                    With Me.Item(name, version).LogicElementData
                                        ' Inputs and outputs both feed their position to the same
                                        ' AdjustMaxInOutPositions call on the element's data.
                                        If pointType = ElementPointType.Input Then
                                            .InputList.Add(inOutItem)
                                            .AdjustMaxInOutPositions(inOutItem.PointPosition)
                                        Else
                                            .OutputList.Add(inOutItem)
                                            .AdjustMaxInOutPositions(inOutItem.PointPosition)
                                        End If
                                    End With
                            End Select
                        End While
                    End Using

                Catch ex As Exception
                    Throw New Exception("Error Loading Logic Elements", ex)
                End Try
            End With
        End Sub

        ''' <summary>
        ''' Builds a fresh list ordered by TreeAddress. Each item names its element by name and
        ''' version only, with no check that the element exists.
        ''' </summary>
        Private Sub LoadLogicElementsTreeListTable(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
            Dim stringID As Integer
            _elementsTreeList = New List(Of LogicElementTreeListItem)
            With mainDatabase
                Try
                    ' Load Records
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicElementsTreeList", "TreeAddress"))

                        ' Read Records
                        While reader.Read
                            Dim treeAddress As String = reader("TreeAddress").ToString

                            stringID = reader("TreeNodeNameID").ToString
                            Dim treeNodeName As String
                            ' A non-negative TreeNodeNameID selects a translated string; a
                            ' negative one uses the literal TreeNodeName column.
                            If stringID >= 0 Then
                                treeNodeName = databaseStrings.GetMLString(stringID)
                            Else
                                treeNodeName = reader("TreeNodeName").ToString
                            End If
                            Dim treeNodeHasUserLogicString As Boolean = treeNodeName.Contains("{LS_")

                            Dim elementName As String = reader("ElementName").ToString
                            Dim version As Integer = reader("Version").ToString

                            ' Create the new tree list item.
                            Dim treeItem As New LogicElementTreeListItem(treeAddress, treeNodeName, elementName, version, treeNodeHasUserLogicString)

                            _elementsTreeList.Add(treeItem)
                        End While
                    End Using

                Catch ex As Exception
                    Throw New Exception("Error Loading Logic Elements Tree List Table", ex)
                End Try

            End With
        End Sub

#End Region

#Region "Internal Classes"

        ''' <summary>
        ''' One element version. It holds fixed identity and display data set in the constructor,
        ''' its point data, and an enabled status and hide flag that change only through
        ''' SetEnabledStatus.
        ''' </summary>
        <Serializable()> _
        Public Class LogicElement

#Region "Member Variables"

            Private ReadOnly _applicationField As String = String.Empty
            Private ReadOnly _description As String = String.Empty
            Private ReadOnly _elementName As String = String.Empty
            ''' <summary>
            ''' Holds the enum's zero value until SetEnabledStatus is first called.
            ''' </summary>
            Private _enabledStatus As LogicHelpers.EnabledStatusEnum
            Private _hideFunctionBlock As Boolean
            Private ReadOnly _logicElementData As LogicElementData
            Private ReadOnly _logicPLCCodeCCRange As String
            Private ReadOnly _hasUserDescription As Boolean
            ''' <summary>
            ''' The constructor overwrites each of these initial values.
            ''' </summary>
            Private ReadOnly _viewIDField As String = "0"
            Private ReadOnly _version As Integer = -1

#End Region

#Region "Properties"

            Public ReadOnly Property ApplicationField As String
                Get
                    Return _applicationField
                End Get
            End Property

            Public ReadOnly Property Description As String
                Get
                    Return _description
                End Get
            End Property

            Public ReadOnly Property ElementName As String
                Get
                    Return _elementName
                End Get
            End Property

            Public ReadOnly Property EnabledStatus As LogicHelpers.EnabledStatusEnum
                Get
                    Return _enabledStatus
                End Get
            End Property

            Public ReadOnly Property HideFunctionBlock As Boolean
                Get
                    Return _hideFunctionBlock
                End Get
            End Property

            Public ReadOnly Property LogicElementData As LogicElementData
                Get
                    Return _logicElementData
                End Get
            End Property

            Public ReadOnly Property LogicPLCCodeCCRange As String
                Get
                    Return _logicPLCCodeCCRange
                End Get
            End Property

            Public ReadOnly Property HasUserDescription As Boolean
                Get
                    Return _hasUserDescription
                End Get
            End Property

            Public ReadOnly Property ViewIDField As String
                Get
                    Return _viewIDField
                End Get
            End Property

            Public ReadOnly Property Version As Integer
                Get
                    Return _version
                End Get
            End Property

#End Region

#Region "Public Methods"

            ''' <summary>
            ''' The LogicElementData is created empty with the same name and version. The loaders
            ''' then fill its title lines, inputs and outputs.
            ''' </summary>
            Friend Sub New(ByVal elementName As String, ByVal description As String, ByVal version As Integer, ByVal viewIDField As String, ByVal hasUserDescription As Boolean, ByVal logicplCCodeCCRange As String, ByVal applicationField As String)
                _elementName = elementName
                _description = description
                _version = version
                _viewIDField = viewIDField
                _hasUserDescription = hasUserDescription
                _logicPLCCodeCCRange = logicplCCodeCCRange
                _applicationField = applicationField

                ' Create the new Logic Element data object.
                _logicElementData = New LogicElementData(elementName, version)
            End Sub

            ''' <summary>
            ''' Both values are set together, so leaving out hideFunctionBlock clears any earlier
            ''' hide. CCValue_Required keeps the status EnableAllElements gave from the CC range.
            ''' </summary>
            Public Sub SetEnabledStatus(ByVal status As LogicHelpers.EnabledStatusEnum, Optional ByVal hideFunctionBlock As Boolean = False)
                If status <> LogicHelpers.EnabledStatusEnum.CCValue_Required Then _enabledStatus = status
                _hideFunctionBlock = hideFunctionBlock
            End Sub

#End Region

        End Class

        ''' <summary>
        ''' A name/version pair recorded in load order. It identifies the element by the parts of
        ''' its dictionary key instead of holding the element itself.
        ''' </summary>
        <Serializable()> _
        Public Class LogicElementOrderItem

            Private ReadOnly _elementName As String
            Private ReadOnly _version As Integer

            Public ReadOnly Property ElementName As String
                Get
                    Return _elementName
                End Get
            End Property

            Public ReadOnly Property Version As Integer
                Get
                    Return _version
                End Get
            End Property

            Friend Sub New(ByVal elementName As String, ByVal version As Integer)
                _elementName = elementName
                _version = version
            End Sub

        End Class

        ''' <summary>
        ''' One row of the element tree. It holds a tree address, the node text (translated or
        ''' literal), the flag for the "{LS_" marker, and the name and version of the element it
        ''' points to.
        ''' </summary>
        <Serializable()>
        Public Class LogicElementTreeListItem

            Private ReadOnly _treeAddress As String
            Private ReadOnly _treeNodeName As String
            Private ReadOnly _elementName As String
            Private ReadOnly _version As Integer
            Private ReadOnly _treeNodeHasUserLogicString As Boolean

            Public ReadOnly Property TreeAddress As String
                Get
                    Return _treeAddress
                End Get
            End Property

            Public ReadOnly Property TreeNodeName As String
                Get
                    Return _treeNodeName
                End Get
            End Property

            Public ReadOnly Property ElementName As String
                Get
                    Return _elementName
                End Get
            End Property

            Public ReadOnly Property Version As Integer
                Get
                    Return _version
                End Get
            End Property

            Public ReadOnly Property TreeNodeHasUserLogicString As Boolean
                Get
                    Return _treeNodeHasUserLogicString
                End Get
            End Property

            Friend Sub New(ByVal treeAddress As String, ByVal treeNodeName As String, ByVal elementName As String, ByVal version As Integer, ByVal treeNodeHasUserLogicString As Boolean)
                _treeAddress = treeAddress
                _treeNodeName = treeNodeName
                _elementName = elementName
                _version = version
                _treeNodeHasUserLogicString = treeNodeHasUserLogicString
            End Sub

        End Class

#End Region

    End Class

End Namespace
