' Loads a device's logic configuration from a database and exposes it, along with the output views
' and graph document the editor works with. It also passes editor requests on to listeners as
' events. Initialize opens the database once and fills the components, elements, descriptions,
' variable list, layer markers, digital points and the raw LogicSetupData rows. LogicSetupData
' keeps those rows until SetupLogicSetupData is called with a PLC code compatibility value. That
' call turns the matching rows into limits, which read as -1 when no row set them. Most
' notification methods raise their event only while a graph document is assigned.
Option Explicit On 
Option Strict On 

Imports Basler.IXSATRO.LogicLibrary.BaslerGoObjects
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceDataLibrary


''' <summary>
''' Shared hub between the editor views and the logic library: its properties hold the common state,
''' and its wrapper methods let callers fire events without holding a handler reference. Raising an
''' event that has no subscribers does nothing, so calling a notification method before the UI
''' subscribes has no effect.
''' </summary>
Public Class LogicSetup
    Public Delegate Sub ChangeDisplayedViewEventHandler(ByVal newViewNumber As Integer)
    Public Event ChangeDisplayedView As ChangeDisplayedViewEventHandler

    Public Delegate Sub ChangeLogicCompilerEventHandler()
    Public Event ChangeLogicCompiler As ChangeLogicCompilerEventHandler

    Public Delegate Sub CheckEditButtonsStateEventHandler(ByVal view As Northwoods.Go.GoView)
    Public Event CheckEditButtonsState As CheckEditButtonsStateEventHandler

    Public Delegate Sub CheckToolBarButtonsStateEventHandler(ByVal view As Northwoods.Go.GoView)
    Public Event CheckToolBarButtonsState As CheckToolBarButtonsStateEventHandler

    Public Delegate Sub DoPartialCompileEventHandler()
    Public Event DoPartialCompile As DoPartialCompileEventHandler

    Public Delegate Sub UpdateLogicGraphStatusEventHandler()
    Public Event UpdateLogicGraphStatus As UpdateLogicGraphStatusEventHandler

    Public Delegate Sub UpdateLogicTabNamesEventEventHandler()
    Public Event UpdateLogicTabNamesEvent As UpdateLogicTabNamesEventEventHandler

    Public Delegate Sub UpdateOPInputTreeNodeEventHandler()
    Public Event UpdateOPInputTreeNode As UpdateOPInputTreeNodeEventHandler

    Public Delegate Sub UpdateCounterTimerDataEventHandler(ByVal data As LogicCounterTimerData)
    Public Event UpdateCounterTimerData As UpdateCounterTimerDataEventHandler

    Public Delegate Sub UpdateXMLPicFileEventHandler(ByVal sender As Object, ByVal e As UpdateXMLPicFileEventArgs)
    Public Event UpdateXMLPicFile As UpdateXMLPicFileEventHandler

#Region "LogicSetup Variables"
    Private _61850OutputView As LogicLayerView
    ''' <summary>
    ''' Empty Go document created with the instance and returned by BlankLogicDocument; being
    ''' ReadOnly, the same object is returned for the life of this instance.
    ''' </summary>
    Private ReadOnly _blankGraphDoc As New Northwoods.Go.GoDocument
    ''' <summary>
    ''' Starts at the latest compiler version and changes only through the CompilerVersion setter.
    ''' </summary>
    Private _compilerVersion As ILogicCompiler.CompilerVersion = ILogicCompiler.CompilerVersion.LatestVersion
    Private ReadOnly _databasePathandName As String
    Private _deviceLogicVariableList As DeviceLogicVariableList
    Private _deviceName As String
    Private _viewLogicLibraryEnabled As Boolean
    ''' <summary>
    ''' Holds the product type whose underlying value is 0 until a caller sets DeviceType.
    ''' </summary>
    Private _deviceType As IDeviceData.ProductTypes = CType(0, IDeviceData.ProductTypes)
    Private _digitalPointsData As BPICollection
    Private _graphDoc As LogicGraphDocument
    Private _lcrOutputView As LogicLayerView
    Private _logicRoutines As IlogicRoutines
    Private ReadOnly _databaseStrings As IDatabaseStrings
    Private _physicalOutputView As LogicLayerView
    Private _remoteOutputView As LogicLayerView

    Private _logicComponents As LogicComponents.ComponentCollection
    Private _logicDescriptions As LogicDescriptionList
    Private _logicElements As LogicElementList
    Private _logicLayerMarkers As LogicLayersCollection
    Private _logicLibraryFileVersion As String
    Private _logicPLCCodeVersion As String
    Private _logicPLCCodeCCValue As Integer
    Private _logicSetupData As LogicSetupData
    Private _logicXMLFileVersion As String
    ''' <summary>
    ''' Starts at -1, the same value LogicSetupData uses as DATAVALUEDISABLED; the limit read from
    ''' the database is reported separately by LogicSetupData.OverallNodeCountLimit.
    ''' </summary>
    Private _overallNodeCountLimit As Integer = -1
    Private _plcCode As List(Of LogicPLCCodeDataItem)
    Private _testMode As Boolean
    Private _xmlLogicFileNames As List(Of String)

    ' Initial Graph Cell Size
    Private _gridCellSize As SizeF
    Public Property GridCellSize() As SizeF
        Get
            Return _gridCellSize
        End Get
        Set(ByVal value As SizeF)
            _gridCellSize = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Leaves _logicRoutines as Nothing, so GetLogicLibraryFileName, GetLastMRUPath and
    ''' UpdateDeviceMRU throw NullReferenceException on an instance built this way; no data is
    ''' loaded until Initialize runs.
    ''' </summary>
    Public Sub New(ByVal databaseStrings As IDatabaseStrings, ByVal databasePathandName As String)
        _databaseStrings = databaseStrings
        _databasePathandName = databasePathandName
    End Sub

    ''' <summary>
    ''' Chains to the two-argument constructor, then stores the routines object that the MRU and
    ''' library-file-name methods delegate to.
    ''' </summary>
    Public Sub New(ByVal databaseStrings As IDatabaseStrings, ByVal databasePathandName As String, ByVal logicRoutines As IlogicRoutines)
        Me.New(databaseStrings, databasePathandName)
        _logicRoutines = logicRoutines
    End Sub

#Region "Logic Setup Properties"
#Region "Logic Setup Properties -- Constant"
    Public ReadOnly Property OutputView61850() As LogicLayerView
        Get
            Return _61850OutputView
        End Get
    End Property

    Public ReadOnly Property BlankLogicDocument() As Northwoods.Go.GoDocument
        Get
            Return _blankGraphDoc
        End Get
    End Property

    ''' <summary>
    ''' Parameterized property: the setter stores the new version first and raises
    ''' ChangeLogicCompiler only when written as CompilerVersion(True) = value, so handlers that
    ''' read CompilerVersion already see the new value; the argument has no effect on the getter.
    ''' </summary>
    Public Property CompilerVersion(Optional ByVal forceCompilerChange As Boolean = False) As ILogicCompiler.CompilerVersion
        Get
            Return _compilerVersion
        End Get
        Set(ByVal value As ILogicCompiler.CompilerVersion)
            _compilerVersion = value

            If forceCompilerChange Then RaiseEvent ChangeLogicCompiler()
        End Set
    End Property

    Public ReadOnly Property DatabasePathandName() As String
        Get
            Return _databasePathandName
        End Get
    End Property

    Public ReadOnly Property DeviceLogicVariableList() As DeviceLogicVariableList
        Get
            Return _deviceLogicVariableList
        End Get
    End Property

    Public Property DeviceName() As String
        Get
            Return _deviceName
        End Get
        Set(ByVal value As String)
            _deviceName = value
        End Set
    End Property
    Public Property ViewLogicLibraryEnabled() As Boolean
        Get
            Return _viewLogicLibraryEnabled
        End Get
        Set(ByVal value As Boolean)
            _viewLogicLibraryEnabled = value
        End Set
    End Property

    Public Property DeviceType() As IDeviceData.ProductTypes
        Get
            Return _deviceType
        End Get
        Set(ByVal value As IDeviceData.ProductTypes)
            _deviceType = value
        End Set
    End Property

    Public ReadOnly Property DigitalPointsData() As BPICollection
        Get
            Return _digitalPointsData
        End Get
    End Property

    ''' <summary>
    ''' While this is Nothing, LogicDiagramPartialCompile, OffPageItemChange,
    ''' UpdateEditButtonsState, UpdateLogicStatus and UpdateToolBarButtonsState return without
    ''' raising their events.
    ''' </summary>
    Public Property GraphDoc() As LogicGraphDocument
        Get
            Return _graphDoc
        End Get
        Set(ByVal value As LogicGraphDocument)
            _graphDoc = value
        End Set
    End Property

    Public ReadOnly Property LCROutputView() As LogicLayerView
        Get
            Return _lcrOutputView
        End Get
    End Property

    Public ReadOnly Property LogicRoutines() As IlogicRoutines
        Get
            Return _logicRoutines
        End Get
    End Property

    Public ReadOnly Property DatabaseStrings() As IDatabaseStrings
        Get
            Return _databaseStrings
        End Get
    End Property

    Public ReadOnly Property PhysicalOutputView() As LogicLayerView
        Get
            Return _physicalOutputView
        End Get
    End Property

    Public ReadOnly Property RemoteOutputView() As LogicLayerView
        Get
            Return _remoteOutputView
        End Get
    End Property

#End Region

#Region "Logic Setup Database Related Properties"
    Public ReadOnly Property LogicComponents() As LogicComponents.ComponentCollection
        Get
            Return _logicComponents
        End Get
    End Property

    Public ReadOnly Property LogicDescriptions() As LogicDescriptionList
        Get
            Return _logicDescriptions
        End Get
    End Property

    Public ReadOnly Property LogicElements() As LogicElementList
        Get
            Return _logicElements
        End Get
    End Property

    Public ReadOnly Property LogicLayerMarkers() As LogicLayersCollection
        Get
            Return _logicLayerMarkers
        End Get
    End Property

    Public Property LogicLibraryFileVersion() As String
        Get
            Return _logicLibraryFileVersion
        End Get
        Set(ByVal value As String)
            _logicLibraryFileVersion = value
        End Set
    End Property

    Public Property LogicPLCCodeVersion() As String
        Get
            Return _logicPLCCodeVersion
        End Get
        Set(ByVal value As String)
            _logicPLCCodeVersion = value
        End Set
    End Property

    Public Property LogicPLCCodeCCValue() As Integer
        Get
            Return _logicPLCCodeCCValue
        End Get
        Set(ByVal value As Integer)
            _logicPLCCodeCCValue = value
        End Set
    End Property

    Public ReadOnly Property LogicSetupData() As LogicSetupData
        Get
            Return _logicSetupData
        End Get
    End Property

    Public Property LogicXMLFileVersion() As String
        Get
            Return _logicXMLFileVersion
        End Get
        Set(ByVal value As String)
            _logicXMLFileVersion = value
        End Set
    End Property

#End Region

    Public ReadOnly Property OverallNodeCountLimit() As Integer
        Get
            Return _overallNodeCountLimit
        End Get
    End Property

    Public ReadOnly Property PLCCode() As List(Of LogicPLCCodeDataItem)
        Get
            Return _plcCode
        End Get
    End Property

#Region "Logic Setup Test Properties"
    Public Property TestMode() As Boolean
        Get
            Return _testMode
        End Get
        Set(ByVal value As Boolean)
            _testMode = value
        End Set
    End Property

    Public ReadOnly Property XMLLogicFileNames() As List(Of String)
        Get
            Return _xmlLogicFileNames
        End Get
    End Property

#End Region
#End Region

#Region "Logic Setup Methods"
#Region "Logic Setup Method -- Partial Compile"

    ''' <summary>
    ''' The compile itself happens in whatever handles DoPartialCompile; this method only triggers
    ''' it.
    ''' </summary>
    Public Sub LogicDiagramPartialCompile()
        If GraphDoc Is Nothing Then Exit Sub

        RaiseEvent DoPartialCompile()
    End Sub

#End Region

#Region "Logic Setup Method -- Initialize Logic"
    ''' <summary>
    ''' The two lists are stored by reference before the database is opened, so they are set even if
    ''' loading fails, and later changes the caller makes to them show through XMLLogicFileNames and
    ''' PLCCode. The Using block disposes the database even when a load throws. Each collection
    ''' field is replaced with a new object just before its load, so after a failure the fields
    ''' loaded earlier hold fresh data while those after the failing step keep their previous
    ''' objects. The limits in LogicSetupData stay unset until the caller runs SetupLogicSetupData
    ''' on it.
    ''' </summary>
    Public Sub Initialize(ByVal xmlLogicFileNames As List(Of String), ByVal plcCode As List(Of LogicPLCCodeDataItem))
        _xmlLogicFileNames = xmlLogicFileNames
        _plcCode = plcCode

        Using database As MainDatabase = New MainDatabase(_databasePathandName)
            Try
                ' The rows must be loaded before SetupLogicSetupData is called, because on a
                ' never-loaded LogicSetupData its loop runs over Nothing and throws.
                _logicSetupData = New LogicSetupData()
                _logicSetupData.LoadLogicSetupData(database)

                ' Start by reading Logic Components
                _logicComponents = New LogicComponents.ComponentCollection()
                _logicComponents.LoadLogicComponents(database)

                ' Read in the allowable LogicElements Assignable to points.
                _logicElements = New LogicElementList()
                _logicElements.LoadLogicElements(database, _databaseStrings)

                ' Read in the Logic Descriptions Data
                _logicDescriptions = New LogicDescriptionList()
                _logicDescriptions.LoadChangeableDescriptions(database)

                ' Read in the Logic Variable List Data
                _deviceLogicVariableList = New DeviceLogicVariableList()
                _deviceLogicVariableList.LoadDeviceLogicVariableList(database, _databaseStrings)

                ' Read in the Logic Layer Marker Data
                _logicLayerMarkers = New LogicLayersCollection()
                _logicLayerMarkers.InitLogicLayerCollection(database, _databaseStrings)

                _digitalPointsData = New BPICollection()
                _digitalPointsData.ReadDataFromDatabase(database)
            Catch ex As Exception
                ' Wraps the failure in a new exception whose message comes from
                ' MLString.ml_string(181, ...), keeping the original as InnerException; an error
                ' in the MainDatabase constructor happens before the Try and propagates unwrapped.
                Throw New Exception(MLString.ml_string(181, "Logic Setup Initialization Error"), ex)
            End Try
        End Using
    End Sub
#End Region
#Region "Logic Setup Method -- Init Graph Layers"
    ''' <summary>
    ''' Each logical index i becomes a pair of Go layers with identifiers generated from 2*i and
    ''' 2*i+1. Index 0 reuses the document's default layer for the even identifier and creates the
    ''' document's LinksLayer for the odd one. Every other layer is created after the current top,
    ''' so new layers stack upward in creation order. Example with layerCount 2: the default layer
    ''' gets identifier 0, the links layer 1, then two new layers get 2 and 3. A layerCount of 0 or
    ''' less adds nothing. The method works on the passed document, not on GraphDoc.
    ''' </summary>
    Public Sub InitLogicDocumentLayers(ByVal layerCount As Integer, ByVal graphDoc As LogicGraphDocument)
        For layerIndex As Integer = 0 To layerCount - 1
            Dim layer As Northwoods.Go.GoLayer

            If layerIndex = 0 Then
                graphDoc.Layers.Default.Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier((layerIndex * 2))
            Else
                layer = graphDoc.Layers.CreateNewLayerAfter(graphDoc.Layers.Top)
                layer.Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier((layerIndex * 2))
            End If

            If layerIndex = 0 Then
                graphDoc.LinksLayer = graphDoc.Layers.CreateNewLayerAfter(graphDoc.Layers.Top)
                layer = graphDoc.LinksLayer
                layer.Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier((layerIndex * 2) + 1)
            Else
                layer = graphDoc.Layers.CreateNewLayerAfter(graphDoc.Layers.Top)
                layer.Identifier = BaslerMarkers.LayerMarker.GenerateLayerIdentifier((layerIndex * 2) + 1)
            End If
        Next
    End Sub
#End Region
#Region "Logic Setup Method -- Offpage Item Changes"
    Public Sub OffPageItemChange()
        If GraphDoc Is Nothing Then Exit Sub

        RaiseEvent UpdateOPInputTreeNode()
    End Sub
#End Region
#Region "Logic Setup Method -- SetLogicViewProperties"
    ''' <summary>
    ''' Stores the four views exactly as given, Nothing included; the read-only view properties
    ''' return Nothing until this runs.
    ''' </summary>
    Public Sub SetLogicViewProperties(ByVal physicalOutputView As LogicLayerView, ByVal remoteOutputView As LogicLayerView, ByVal lcrOutputView As LogicLayerView, ByVal outputView61850 As LogicLayerView)
        _physicalOutputView = physicalOutputView
        _remoteOutputView = remoteOutputView
        _lcrOutputView = lcrOutputView
        _61850OutputView = outputView61850
    End Sub
#End Region

#Region "Logic Setup Method -- TriggerViewChange"
    ''' <summary>
    ''' Raised unconditionally, unlike the GraphDoc-gated notifications; the meaning of
    ''' newViewNumber is left to the handler.
    ''' </summary>
    Public Sub TriggerViewChange(ByVal newViewNumber As Integer)
        RaiseEvent ChangeDisplayedView(newViewNumber)
    End Sub
#End Region
#Region "Logic Setup Method -- Update Edit Buttons"
    Public Sub UpdateEditButtonsState(ByVal view As Northwoods.Go.GoView)
        If GraphDoc Is Nothing Then Exit Sub

        RaiseEvent CheckEditButtonsState(view)
    End Sub

#End Region
#Region "Logic Setup Method -- Update Logic File Names"
    ''' <summary>
    ''' Makes the same list assignment as Initialize without reloading anything from the database.
    ''' </summary>
    Public Sub UpdateLogicFileNames(ByVal xmlLogicFileNames As List(Of String), ByVal plcCode As List(Of LogicPLCCodeDataItem))
        _xmlLogicFileNames = xmlLogicFileNames
        _plcCode = plcCode
    End Sub
#End Region
#Region "Logic Setup Method -- Update Logic Pic File"
    ''' <summary>
    ''' Forwards sender and arguments unchanged, so handlers see the original sender rather than
    ''' this object.
    ''' </summary>
    Public Sub UpdateLogicPicFile(ByVal sender As Object, ByVal e As UpdateXMLPicFileEventArgs)
        RaiseEvent UpdateXMLPicFile(sender, e)
    End Sub
#End Region

#Region "Logic Setup Method -- Get Logic Library File Name"
    ''' <summary>
    ''' Needs the three-argument constructor; the result comes entirely from the routines object, as
    ''' with GetLastMRUPath and UpdateDeviceMRU.
    ''' </summary>
    Public Function GetLogicLibraryFileName() As String
        Return _logicRoutines.GetLogicLibraryFileName()
    End Function
#End Region

#Region "Logic Setup Method -- Update Document Changed (Status)"
    Public Sub UpdateLogicStatus()
        If GraphDoc Is Nothing Then Exit Sub

        RaiseEvent UpdateLogicGraphStatus()
    End Sub
#End Region

#Region "Logic Setup Method -- Get Last MRU"
    Public Function GetLastMRUPath() As String
        Return _logicRoutines.GetLastMRUPath()
    End Function
#End Region

#Region "Logic Setup Method -- Update Logic Tab Names"
    ''' <summary>
    ''' Raised whether or not a graph document is assigned.
    ''' </summary>
    Public Sub UpdateLogicTabNames()
        RaiseEvent UpdateLogicTabNamesEvent()
    End Sub
#End Region

#Region "Logic Setup Method -- Update Toolbar Buttons"
    Public Sub UpdateToolBarButtonsState(ByVal view As Northwoods.Go.GoView)
        If GraphDoc Is Nothing Then Exit Sub

        RaiseEvent CheckToolBarButtonsState(view)
    End Sub
#End Region

#Region "Logic Setup Method -- Update MRU"
    Public Sub UpdateDeviceMRU(ByVal path As String)
        _logicRoutines.UpdateDeviceMRU(path)
    End Sub
#End Region
#Region "Logic Setup Method -- Update Counter/Timer Values"
    ''' <summary>
    ''' Friend, so only code in this assembly can push counter/timer data to subscribers; there is
    ''' no GraphDoc check.
    ''' </summary>
    Friend Sub UpdateLogicCounterTimers(ByVal data As LogicCounterTimerData)
        RaiseEvent UpdateCounterTimerData(data)
    End Sub
#End Region
#End Region

End Class

''' <summary>
''' Holds the raw LogicSetupData table rows and the limits chosen from them. Integer fields start at
''' DATAVALUENOTSET so the getters can tell a missing row apart from a real value.
''' </summary>
<Serializable()> Public Class LogicSetupData
    ''' <summary>
    ''' One table row: the property name, its value as text, and the compatibility range text that
    ''' decides whether the row applies. All three are fixed at construction.
    ''' </summary>
    <Serializable()> Public Class LogicSetupDataItem
        Private ReadOnly _logicPLCCodeCCRange As String
        Private ReadOnly _propertyName As String
        Private ReadOnly _propertyData As String

        Public ReadOnly Property LogicPLCCodeCCRange() As String
            Get
                Return _logicPLCCodeCCRange
            End Get
        End Property

        Public ReadOnly Property PropertyName() As String
            Get
                Return _propertyName
            End Get
        End Property

        Public ReadOnly Property PropertyData() As String
            Get
                Return _propertyData
            End Get
        End Property

        Public Sub New(ByVal propertyName As String, ByVal propertyData As String, ByVal logicPLCCodeCCRange As String)
            _propertyName = propertyName
            _propertyData = propertyData
            _logicPLCCodeCCRange = logicPLCCodeCCRange
        End Sub
    End Class

    ''' <summary>
    ''' -9999 marks a field that no row has set; most getters report -1 in its place, so callers see
    ''' a single disabled value.
    ''' </summary>
    Public Const DATAVALUENOTSET As Integer = -9999
    Public Const DATAVALUEDISABLED As Integer = -1

    Private _logicSetupDataList As List(Of LogicSetupDataItem)
    Private _feedbackStartingBPI As Integer = DATAVALUENOTSET
    Private _logicLatchesAvailable As Integer = DATAVALUENOTSET
    Private _maxFeedbackAllowed As Integer = DATAVALUENOTSET
    Private _maxGatesAllowedPerDiagram As Integer = DATAVALUENOTSET
    Private _maxGatesAllowedPerPLLevel As Integer = DATAVALUENOTSET
    Private _maxPLLevelAllowed As Integer = DATAVALUENOTSET
    Private _maxPointsAllowedPerPLLevel As Integer = DATAVALUENOTSET
    Private _multiPortGateMaxInputLimit As Integer = DATAVALUENOTSET
    Private _offPageIOEnabled As Boolean
    Private _overallNodeCountLimit As Integer = DATAVALUENOTSET

    ''' <summary>
    ''' Unlike the other integer getters, this returns the raw field, so it reads -9999 when no
    ''' applicable row set it.
    ''' </summary>
    Public ReadOnly Property FeedbackStartingBPI() As Integer
        Get
            Return _feedbackStartingBPI
        End Get
    End Property

    Public ReadOnly Property LogicLatchesAvailable() As Integer
        Get
            If _logicLatchesAvailable = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _logicLatchesAvailable
        End Get
    End Property

    Public ReadOnly Property MaxFeedbackAllowed() As Integer
        Get
            If _maxFeedbackAllowed = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _maxFeedbackAllowed
        End Get
    End Property

    Public ReadOnly Property MaxGatesAllowedDiagram() As Integer
        Get
            If _maxGatesAllowedPerDiagram = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _maxGatesAllowedPerDiagram
        End Get
    End Property

    Public ReadOnly Property MaxGatesAllowedPerPLLevel() As Integer
        Get
            If _maxGatesAllowedPerPLLevel = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _maxGatesAllowedPerPLLevel
        End Get
    End Property

    Public ReadOnly Property MaxPLLevelAllowed() As Integer
        Get
            If _maxPLLevelAllowed = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _maxPLLevelAllowed
        End Get
    End Property

    Public ReadOnly Property MaxPointsAllowedPerPLLevel() As Integer
        Get
            If _maxPointsAllowedPerPLLevel = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _maxPointsAllowedPerPLLevel
        End Get
    End Property

    ''' <summary>
    ''' Falls back to 32 rather than -1 when no applicable row set it.
    ''' </summary>
    Public ReadOnly Property MultiPortGateMaxInputLimit() As Integer
        Get
            If _multiPortGateMaxInputLimit = DATAVALUENOTSET Then Return 32
            Return _multiPortGateMaxInputLimit
        End Get
    End Property

    ''' <summary>
    ''' False unless an applicable row sets it.
    ''' </summary>
    Public ReadOnly Property OffPageIOEnabled() As Boolean
        Get
            Return _offPageIOEnabled
        End Get
    End Property

    Public ReadOnly Property OverallNodeCountLimit() As Integer
        Get
            If _overallNodeCountLimit = DATAVALUENOTSET Then Return DATAVALUEDISABLED
            Return _overallNodeCountLimit
        End Get
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Replaces the row list with a new one before reading, so a reload does not append to old
    ''' rows; rows arrive ordered by PropertyName. Loading leaves the limit fields untouched, and
    ''' SetupLogicSetupData must run afterwards to apply them.
    ''' </summary>
    Public Sub LoadLogicSetupData(ByVal mainDatabase As MainDatabase)
        Dim logicSetupDataDataItem As LogicSetupDataItem

        With mainDatabase
            Try
                _logicSetupDataList = New List(Of LogicSetupDataItem)()

                Using dataBaseReader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicSetupData", "PropertyName"))
                    While dataBaseReader.Read()
                        Dim propertyName As String = dataBaseReader.Item("PropertyName").ToString()
                        Dim propertyData As String = dataBaseReader.Item("PropertyData").ToString()
                        Dim logicPLCCodeCCRange As String = dataBaseReader.Item("logicPLCCodeCCRange").ToString()

                        logicSetupDataDataItem = New LogicSetupDataItem(propertyName, propertyData, logicPLCCodeCCRange)

                        _logicSetupDataList.Add(logicSetupDataDataItem)
                    End While
                End Using
            Catch ex As Exception
                ' Keeps the original error as InnerException; rows read before the failure remain
                ' in the new list.
                Throw New Exception(MLString.ml_string(323, "Error Loading Logic Setup Data."), ex)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Applies each row whose range text is not "-1" and which
    ''' LogicHelpers.PLCCCIsIncludedInPLCCCRange accepts for currentPLCCodeCC. Fields are never
    ''' reset here, so a second call with a different value keeps any limit that the new value
    ''' matches no row for. If several applicable rows share a name, the later one in list order
    ''' wins. Example: a row named "maxgatesallowedperdiagram" with data "50" whose range covers the
    ''' current value sets the field to 50, and MaxGatesAllowedDiagram returns 50; with no such row
    ''' it returns -1.
    ''' </summary>
    Public Sub SetupLogicSetupData(ByVal currentPLCCodeCC As Integer)
        For Each logicSetupDataDataItem As LogicSetupDataItem In _logicSetupDataList
            ' Rows whose range text is exactly "-1" are skipped before the range helper is
            ' consulted.
            If logicSetupDataDataItem.LogicPLCCodeCCRange <> "-1" Then
                If LogicHelpers.PLCCCIsIncludedInPLCCCRange(logicSetupDataDataItem.LogicPLCCodeCCRange, currentPLCCodeCC) Then
                    ' Both sides are upper-cased, so names match regardless of case; a name
                    ' matching none of the branches below is ignored.
                    Dim propertyName As String = logicSetupDataDataItem.PropertyName.ToUpper()

                    If propertyName = "FeedbackStartingBPI".ToUpper() Then
                        ' CInt throws InvalidCastException when the data text is not numeric,
                        ' which ends the loop with the earlier rows already applied.
                        _feedbackStartingBPI = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "LogicLatchesAvailable".ToUpper() Then
                        _logicLatchesAvailable = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "MaxFeedbackAllowed".ToUpper() Then
                        _maxFeedbackAllowed = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "MaxGatesAllowedPerDiagram".ToUpper() Then
                        _maxGatesAllowedPerDiagram = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "MaxGatesAllowedPerPLLevel".ToUpper() Then
                        _maxGatesAllowedPerPLLevel = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "MaxPointsAllowedPerPLLevel".ToUpper() Then
                        _maxPointsAllowedPerPLLevel = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "MaxPLLevelAllowed".ToUpper() Then
                        _maxPLLevelAllowed = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "MultiPortGateMaxInputLimit".ToUpper() Then
                        _multiPortGateMaxInputLimit = CInt(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "OffPageIOEnabled".ToUpper() Then
                        ' Convert.ToBoolean accepts "True" or "False" in any letter case and
                        ' throws FormatException on other text.
                        _offPageIOEnabled = Convert.ToBoolean(logicSetupDataDataItem.PropertyData)
                    ElseIf propertyName = "OverallNodeCountLimit".ToUpper() Then
                        _overallNodeCountLimit = CInt(logicSetupDataDataItem.PropertyData)
                    End If
                End If
            End If
        Next
    End Sub
End Class
