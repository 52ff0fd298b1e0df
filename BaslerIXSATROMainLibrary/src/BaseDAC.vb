' Holds the device data tables the program reads from its main database: screen objects, setting
' keys and names, settings and metering tree views, error codes, default settings, logic data,
' real-time settings and optional binary points. InitializeBaseDac fills them in a fixed order
' from one open database. CommonKeys is built afterwards from the finished object. ReloadDefaults
' refreshes only the default settings, the logic data and, when offline, the real-time settings.
' The object can also be saved and rebuilt through custom serialization, which writes each
' collection under a named key and rebuilds the common keys on load.
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.LogicLibrary2.DeviceData
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities

<Serializable()>
Public Class BaseDac
    Implements Runtime.Serialization.ISerializable

    ''' <summary>
    ''' GetObjectData chooses what is written, so the logger is never stored; the field initializer
    ''' recreates it, because the deserialization constructor still runs field initializers.
    ''' </summary>
    <NonSerialized()>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseDac")

    '***************************************************************************************************************
    '	BaseDAC
    '
    ' All of the Init MUST be declared in the Database Section in MainDAC !!!!!!
    '
    '***************************************************************************************************************

    Private _commonKeys As DeviceLibrary.ICommonKeys
    ''' <summary>
    ''' The collections are created empty here, so the properties return usable objects before
    ''' InitializeBaseDac runs.
    ''' </summary>
    Private _meteringTreeView As New TreeViewCollection
    Private _rtSettings As New SettingsCollection
    Private _screenObjects As New ScreenObjectCollection
    Private _SettingsFileData As New SettingsFileData
    Private _settingKeys As New SettingKeyCollection
    Private _settingNames As New SettingNameCollection
    Private _settingsTreeView As New TreeViewCollection
    Private _errorCodes As New DeviceLibrary.ErrorCodeCollection
    ''' <summary>
    ''' This collection is not written by GetObjectData. A deserialized instance therefore keeps a
    ''' new empty collection here, not the one that was saved.
    ''' </summary>
    Private _binaryPoints As New BinaryPointCollection

#Region "Events"

    Public Event BaseDacEvent(message As String)

#End Region

#Region "Public Properties"


    Public ReadOnly Property CommonKeys() As DeviceLibrary.ICommonKeys
        Get
            Return _commonKeys
        End Get
    End Property

    Public ReadOnly Property MeteringTreeView() As TreeViewCollection
        Get
            Return _meteringTreeView
        End Get
    End Property

    Public ReadOnly Property RTSettings() As SettingsCollection
        Get
            Return _rtSettings
        End Get
    End Property

    Public ReadOnly Property ScreenObjects() As ScreenObjectCollection
        Get
            Return _screenObjects
        End Get
    End Property

    ''' <summary>
    ''' The only property with a setter. Later calls to InitSettings, InitLogicData and
    ''' GetObjectData act on whichever SettingsFileData is current at the time.
    ''' </summary>
    Public Property SettingsFileData() As SettingsFileData
        Get
            Return _SettingsFileData
        End Get
        Set(value As SettingsFileData)
            _SettingsFileData = value
        End Set
    End Property

    Public ReadOnly Property SettingKeys() As SettingKeyCollection
        Get
            Return _settingKeys
        End Get
    End Property

    Public ReadOnly Property SettingNames() As SettingNameCollection
        Get
            Return _settingNames
        End Get
    End Property


    Public ReadOnly Property SettingsTreeView() As TreeViewCollection
        Get
            Return _settingsTreeView
        End Get
    End Property

    Public ReadOnly Property ErrorCodes() As DeviceLibrary.ErrorCodeCollection
        Get
            Return _errorCodes
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing after InitializeBaseDac runs with initializeBinaryPoints set to False.
    ''' </summary>
    Public ReadOnly Property BinaryPoints() As BinaryPointCollection
        Get
            Return _binaryPoints
        End Get
    End Property
#End Region

#Region "Public Procedures"

    Public Sub New()
        'Do Nothing
    End Sub


    ''' <summary>
    ''' Runs both halves of the restore on delegate worker threads and waits for both with EndInvoke
    ''' before returning. An exception in either half is raised again here. Each half writes
    ''' separate fields, and the two write different members of SettingsFileData.
    ''' </summary>
    Protected Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)

        Dim deserialize1Delegate As New DeserializeDelegate(AddressOf Deserialize1)
        Dim deserializeResult1 As IAsyncResult = deserialize1Delegate.BeginInvoke(info, Nothing, Nothing)

        Dim deserialize2Delegate As New DeserializeDelegate(AddressOf Deserialize2)
        Dim deserializeResult2 As IAsyncResult = deserialize2Delegate.BeginInvoke(info, Nothing, Nothing)

        deserialize1Delegate.EndInvoke(deserializeResult1)
        deserialize2Delegate.EndInvoke(deserializeResult2)

    End Sub

    Private Delegate Sub DeserializeDelegate(info As Runtime.Serialization.SerializationInfo)

    ''' <summary>
    ''' The key strings must match those written in GetObjectData exactly, including case.
    ''' </summary>
    Private Sub Deserialize1(info As Runtime.Serialization.SerializationInfo)
        SettingsFileData.LogicData = CType(info.GetValue("LogicData", GetType(LogicDataCollection)), LogicDataCollection)
        _screenObjects = CType(info.GetValue("ScreenObjects", GetType(ScreenObjectCollection)), ScreenObjectCollection)

        _settingKeys = CType(info.GetValue("SettingKeys", GetType(SettingKeyCollection)), SettingKeyCollection)
        _settingNames = CType(info.GetValue("SettingNames", GetType(SettingNameCollection)), SettingNameCollection)
    End Sub

    Private Sub Deserialize2(info As Runtime.Serialization.SerializationInfo)
        ' InitCommonKeys runs at the end of this half. It may start while Deserialize1 is still
        ' restoring screen objects, setting keys and setting names.
        SettingsFileData.Settings = CType(info.GetValue("Settings", GetType(SettingsCollection)), SettingsCollection)
        _settingsTreeView = CType(info.GetValue("SettingsTreeView", GetType(TreeViewCollection)), TreeViewCollection)
        _meteringTreeView = CType(info.GetValue("MeteringTreeView", GetType(TreeViewCollection)), TreeViewCollection)
        _errorCodes = CType(info.GetValue("ErrorCodes", GetType(DeviceLibrary.ErrorCodeCollection)), DeviceLibrary.ErrorCodeCollection)
        _rtSettings = CType(info.GetValue("rtSettings", GetType(SettingsCollection)), SettingsCollection)
        InitCommonKeys()
    End Sub


    ''' <summary>
    ''' The database is open only inside the Using block; everything that needs it must run there.
    ''' Each Init step catches and logs its own exceptions. A failed load therefore leaves that
    ''' collection as it was, and the remaining steps still run.
    ''' </summary>
    Public Sub InitializeBaseDac(databaseNameAndPath As String, databaseStrings As IDatabaseStrings, app As IApplication, Optional initializeCommonKeys As Boolean = True, Optional initializeBinaryPoints As Boolean = False)

        Using mainDatabase As New MainDatabase(databaseNameAndPath)

            ' Binary points are loaded before the screen objects, because InitScreenObjects passes
            ' _binaryPoints in. With initializeBinaryPoints False, Nothing is passed instead.
            If initializeBinaryPoints Then
                InitBinaryPoints(mainDatabase, databaseStrings)
            Else
                _binaryPoints = Nothing
            End If

            InitScreenObjects(mainDatabase, databaseStrings)
            InitSettingsTreeViewCollection(mainDatabase, databaseStrings)
            InitMeteringTreeViewCollection(mainDatabase, databaseStrings)
            InitErrorCodes(mainDatabase)
            InitSettings(mainDatabase)
            InitLogicData(mainDatabase)
            InitRealTimeSettings(mainDatabase)

        End Using

        ' CommonKeys receives this whole object, so it is built only after every collection has
        ' been loaded and the database has been closed.
        If initializeCommonKeys Then
            InitCommonKeys()
        End If

        ' Runs even when some loads failed, on whatever the collections hold at that point.
        _screenObjects.Initialize(app)
    End Sub

    ''' <summary>
    ''' Passes customDefaultTableName unchanged to the settings and logic loaders; "**EMPTY**" is
    ''' what they receive when the caller gives no table. While connected, the real-time settings
    ''' are left as they are.
    ''' </summary>
    Public Sub ReloadDefaults(databaseNamenPath As String, isConnected As Boolean, Optional customDefaultTableName As String = "**EMPTY**")
        Using mainDatabase As New MainDatabase(databaseNamenPath)
            InitSettings(mainDatabase, customDefaultTableName)
            InitLogicData(mainDatabase, customDefaultTableName)

            If Not isConnected Then
                InitRealTimeSettings(mainDatabase)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' This and the two access getters below resolve through GetWorkObject, so they share its
    ''' lookup and its failure on unknown keys.
    ''' </summary>
    Public Function GetSettingDataType(settingKey As String, ccData As DeviceCCData) As DeviceDataType
        Return GetWorkObject(settingKey, ccData).SettingDataType
    End Function


    Public Function GetSettingWriteAccess(settingKey As String, ccData As DeviceCCData) As DeviceLibrary.ISecurity.AccessLevels
        Return GetWorkObject(settingKey, ccData).WriteAccess
    End Function

    Public Function GetSettingReadAccess(settingKey As String, ccData As DeviceCCData) As DeviceLibrary.ISecurity.AccessLevels
        Return GetWorkObject(settingKey, ccData).ReadAccess
    End Function

    ''' <summary>
    ''' Two-step lookup: the setting key gives an ObjectId through SettingKeys, and that ObjectId
    ''' with ccData selects the screen object item.
    ''' </summary>
    Public Function GetWorkObject(settingKey As String, ccData As DeviceCCData) As ScreenObjectCollection.ScreenObjectItem
        Dim objectId As String = SettingKeys(settingKey).ObjectId

        Return ScreenObjects(objectId, ccData)
    End Function

#End Region

#Region "Private Procedures"

    Private Sub InitLogicData(mainDatabase As MainDatabase, Optional customDefaultTableName As String = "**EMPTY**")

        Try
            ' Loads into the LogicData of the current SettingsFileData, not into a field of this
            ' class.
            SettingsFileData.LogicData.LoadDefaultLogic(mainDatabase, customDefaultTableName)

        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub


    Private Sub InitRealTimeSettings(mainDatabase As MainDatabase)

        Try
            ' InitializeBaseDac calls this on every load, but ReloadDefaults calls it only when
            ' not connected.
            _rtSettings.LoadDefaultRealTimeSettings(mainDatabase)
        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub

    Private Sub InitCommonKeys()
        Try
            ' Any failure is both logged and shown in a message box, unlike the other Init steps,
            ' which only log. _commonKeys keeps its previous value, which is Nothing on a first
            ' load.
            _commonKeys = New CommonKeys(Me)
        Catch ex As Exception
            log.Error(ex)
            CustomMessageBoxController.ShowMessage(MLString.ml_string(324, "Error Initializing Common Application Keys"), ex.Message & vbCrLf & vbCrLf & ex.StackTrace, "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
        End Try
    End Sub

    Private Sub InitScreenObjects(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings)
        Try
            ' Receives the current setting key, setting name and binary point collections, so it
            ' must run after InitBinaryPoints.
            _screenObjects.LoadScreenObjects(mainDatabase, _settingKeys, _settingNames, databaseStrings, _binaryPoints)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub InitSettings(mainDatabase As MainDatabase, Optional customDefaultTableName As String = "**EMPTY**")
        Try
            ' The custom table name reaches this step only through ReloadDefaults.
            ' InitializeBaseDac always uses the default argument.
            SettingsFileData.Settings.LoadDefaultSettings(mainDatabase, customDefaultTableName)

        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub InitSettingsTreeViewCollection(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings)
        Try
            ' Both tree views share one collection type, and the load type value alone chooses
            ' which tree is read.
            _settingsTreeView.LoadTreeView(mainDatabase, TreeViewCollection.TreeViewLoadType.Settings, databaseStrings)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub InitMeteringTreeViewCollection(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings)
        Try
            _meteringTreeView.LoadTreeView(mainDatabase, TreeViewCollection.TreeViewLoadType.Metering, databaseStrings)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Sub InitErrorCodes(mainDatabase As MainDatabase)
        Try
            ' The error code collection is filled in place; the field is never replaced outside
            ' deserialization.
            _errorCodes.LoadErrorCodes(mainDatabase)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' ***************************************************************************
    '''  Delegate: InitBinaryPoints
    ''' ----------------------------------------------------------------------------
    '''  Purpose:  Create and load the Binary Points from the database
    ''' 
    '''  Inputs:    mainDatabase - Main Database Object
    '''			  databaseStrings - Selected Database Strings
    ''' *************************************************************************
    Private Sub InitBinaryPoints(mainDatabase As MainDatabase, databaseStrings As IDatabaseStrings)
        Try
            ' Only called when initializeBinaryPoints is True, so _binaryPoints still holds the
            ' collection created at construction.
            _binaryPoints.LoadFromDatabase(mainDatabase, databaseStrings)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

#End Region

#Region "ISerializable Members"

    ''' <summary>
    ''' The Demand makes callers without serialization formatter permission fail before any data is
    ''' written. Subclasses that override this must also write these keys, or deserialization
    ''' through the protected constructor fails on the missing entries.
    ''' </summary>
    <Security.Permissions.SecurityPermissionAttribute(Security.Permissions.SecurityAction.Demand, SerializationFormatter:=True)>
    Protected Overridable Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext) Implements Runtime.Serialization.ISerializable.GetObjectData
        ' Writes nine entries. Binary points and common keys are left out, and common keys are
        ' rebuilt on load.
        info.AddValue("LogicData", SettingsFileData.LogicData)
        info.AddValue("rtSettings", _rtSettings)
        info.AddValue("ScreenObjects", _screenObjects)
        info.AddValue("SettingKeys", _settingKeys)
        info.AddValue("SettingNames", _settingNames)
        info.AddValue("Settings", SettingsFileData.Settings)
        info.AddValue("SettingsTreeView", _settingsTreeView)
        info.AddValue("MeteringTreeView", _meteringTreeView)
        info.AddValue("ErrorCodes", _errorCodes)
    End Sub

#End Region

End Class
