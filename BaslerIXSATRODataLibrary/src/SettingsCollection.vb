' Holds named string settings in a dictionary. It provides lookups, edits with change tracking,
' loading of defaults from database tables, and migration of stored settings between data-file
' versions. Edits made through SaveSetting and SaveNumericSetting set the dirty flags and raise
' SettingChanged, while loads and migrations change the dictionary directly and raise nothing.
' Migration reads operation rows from a DataFileUpdate table and applies them through the same
' Add, Remove, GetSetting and SaveSetting members that callers use. Synchronized returns a wrapper
' that runs the overridable members under a lock taken from the wrapped collection, and the name
' PrevVersionList is stored apart from the dictionary.
Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.IO
Imports System.Threading
Imports Basler.Utilities
Imports Basler.TracerX

''' <summary>
''' Class used to depict a collection of settings in a setting data file
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class SettingsCollection

#Region "Fields"

    ''' <summary>
    ''' Element name for a style check that covers the function as a whole, not one element.
    ''' </summary>
    Public Const STYLE_NUMBER_ALL As String = ""

    ''' <summary>
    ''' Setting name of the real-time monitor's sample time.
    ''' </summary>
    Public Const RtmSampleTime As String = "RealTimeMonitor.RealTimeMonitorSampleTime"

    ''' <summary>
    ''' Enumeration type for Setting Collection
    ''' </summary>
    ''' <remarks>SettingsData = Real Data / RealTimeData = Real Time Data</remarks>
    Public Enum SettingCollectionTypeEnum
        ''' <summary>
        ''' Only SettingsData and RealTimeData are distinct values; every other member is an alias
        ''' equal to one of them, so code comparing these values can tell only those two cases
        ''' apart.
        ''' </summary>
        SettingsData
        RealTimeData
        ' Names callers use for the two collections: the settings (file) data ...
        ActiveAndStaged = SettingsData
        ActiveGroup = SettingsData
        ActiveProtectionData = SettingsData
        ActiveSetpoint = SettingsData
        ActiveSetting = SettingsData
        ActiveSettings = SettingsData
        ActiveSettingValues = SettingsData
        ActualSetting = SettingsData
        Adjusted = SettingsData
        APP_DATA_CONTROLLER = SettingsData
        Application = SettingsData
        BESTlogicplusProgramming = SettingsData
        Calculated = SettingsData
        CM_Settings = SettingsData
        CommissioningSetting = SettingsData
        Committed = SettingsData
        Compare = SettingsData
        Configuration = SettingsData
        Current = SettingsData
        DACollection = SettingsData
        DataFile = SettingsData
        [Default] = SettingsData
        DefaultSettings = SettingsData
        Definite = SettingsData
        DeviceFile = SettingsData
        DevicePlusSettingsDataType = SettingsData
        DeviceSet = SettingsData
        DeviceSettings = SettingsData
        Edited = SettingsData
        EditSettings = SettingsData
        Factory = SettingsData
        File = SettingsData
        FileCollectionType = SettingsData
        FileSet = SettingsData
        FileSetting = SettingsData
        FileSettings = SettingsData
        FirmwareFile = SettingsData
        IED = SettingsData
        LibrarySettings = SettingsData
        Logic = SettingsData
        Main = SettingsData
        MaxSettingsDataType = SettingsData
        NameRefCollection = SettingsData
        None = SettingsData
        Normal = SettingsData
        NotSet = SettingsData
        Offline = SettingsData
        OFFLINE_SETTINGS_COLLECTION = SettingsData
        OperationalSettings = SettingsData
        Order = SettingsData
        Protection = SettingsData
        ReadScreen = SettingsData
        RebuildSettingValues = SettingsData
        RecordedOrImported = SettingsData
        Reference = SettingsData
        Remote = SettingsData
        RemoteSetpoint = SettingsData
        RemoteSetting = SettingsData
        SE = SettingsData
        [Set] = SettingsData
        Setpoint = SettingsData
        Setting = SettingsData
        Settings = SettingsData
        SETTINGS_FILE_DATA = SettingsData
        SettingsCol = SettingsData
        SettingsCollection = SettingsData
        SettingsFile = SettingsData
        Setup = SettingsData
        [SHARED] = SettingsData
        STORED = SettingsData
        uDefaultWorking = SettingsData
        Unchanged = SettingsData
        User = SettingsData
        UserSetting = SettingsData
        Valid = SettingsData
        Viewing = SettingsData
        Working = SettingsData
        ' ... and the real-time (device, metering) data.
        Active = RealTimeData
        ActiveCollection = RealTimeData
        ActiveProtectionRT = RealTimeData
        ActiveSg = RealTimeData
        Actual = RealTimeData
        Alarms = RealTimeData
        BestSrvr = RealTimeData
        BscCopy = RealTimeData
        CaseMem = RealTimeData
        CaseSens = RealTimeData
        Connected = RealTimeData
        DataSetSetting = RealTimeData
        Device = RealTimeData
        DeviceCollectionType = RealTimeData
        DeviceData = RealTimeData
        DeviceDataSetting = RealTimeData
        DevicePresent = RealTimeData
        DeviceValues = RealTimeData
        EditCopy = RealTimeData
        Implicit = RealTimeData
        LiveData = RealTimeData
        LiveSetting = RealTimeData
        Meter = RealTimeData
        MeterAndAppSetting = RealTimeData
        Metering = RealTimeData
        MeteringSetting = RealTimeData
        OnLine = RealTimeData
        ''' <summary>
        ''' Pending takes the SettingsData value, not RealTimeData, so it compares equal to
        ''' SettingsData.
        ''' </summary>
        Pending = SettingsData
        RAM = RealTimeData
        RAM2 = RealTimeData
        Real_Time = RealTimeData
        RealTime = RealTimeData
        RealTimeDialogSetting = RealTimeData
        RealTimeSettings = RealTimeData
        RemoteCollectionType = RealTimeData
        Revisions = RealTimeData
        RT = RealTimeData
        RT_Settings = RealTimeData
        RTCollection = RealTimeData
        RTDB = RealTimeData
        Runtime = RealTimeData
        RuntimeCol = RealTimeData
        RuntimeSettings = RealTimeData
        ScratchPad_Setpoints = RealTimeData
    End Enum
    ''' <summary>
    ''' Delegate event to monitor data changes
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="settingName"></param>
    ''' <remarks></remarks>
    Public Delegate Sub SettingChangedEventHandler(ByVal sender As Object, ByVal settingName As String)
    ''' <summary>
    ''' Errors from the name/data Add and from UpdateSettings, and unknown migration operations, are
    ''' written to this logger.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DataLibrary.SettingsCollection")
    ''' <summary>
    ''' Raised only by SaveSetting and SaveNumericSetting when a value actually changes, and before
    ''' the live-mode dirty flag is set.
    ''' </summary>
    Public Event SettingChanged As SettingChangedEventHandler
    ''' <summary>
    ''' Backs the PrevVersionList name in GetSetting and SaveSetting. It lives outside the
    ''' dictionary, so it is not counted, enumerated or cleared by the loaders, and it reads Nothing
    ''' until saved.
    ''' </summary>
    Private _previousAppVerList As String
    ''' <summary>
    ''' Uses the default string comparer, so keys are case-sensitive and "A" and "a" are different
    ''' settings.
    ''' </summary>
    Private ReadOnly _settingsList As New Dictionary(Of String, SettingItem)
    ''' <summary>
    ''' Set by the save methods on a real change; nothing here clears it, so callers reset it
    ''' themselves.
    ''' </summary>
    Private _DataDirty As Boolean
    Private _dataDirtyLiveMode As Boolean
#End Region

#Region "Properties"
    Public Overridable ReadOnly Property Count() As Integer
        Get
            Return _settingsList.Count
        End Get
    End Property
    Public Property DataDirty() As Boolean
        Get
            Return _DataDirty
        End Get
        Set(ByVal Value As Boolean)
            _DataDirty = Value
        End Set
    End Property
    Public Property DataDirtyLiveMode() As Boolean
        Get
            Return _dataDirtyLiveMode
        End Get
        Set(value As Boolean)
            _dataDirtyLiveMode = value
        End Set
    End Property
    ''' <summary>
    ''' A missing key throws a general Exception with a localized message rather than
    ''' KeyNotFoundException.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal key As String) As SettingItem
        Get
            If _settingsList.ContainsKey(key) Then
                Return _settingsList.Item(key)
            Else
                Throw New Exception(String.Format(MLString.ml_string(35, "Key '{0}' does not exist."), key))
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the live value collection, not a snapshot; its SyncRoot is the lock object
    ''' SynchronizedSettingsCollection uses.
    ''' </summary>
    Public ReadOnly Property SettingItems() As ICollection
        Get
            Return _settingsList.Values
        End Get
    End Property
#End Region

#Region "AddSetting"
    ''' <summary>
    ''' Add a Setting Item
    ''' </summary>
    ''' <param name="name">Name of the Setting</param>
    ''' <param name="data">Data associated with the setting</param>
    ''' <remarks></remarks>
    Public Overridable Sub Add(ByVal name As String, ByVal data As String)
        ' Dictionary.Add throws on a duplicate name. The name and value are attached to the
        ' exception's Data and logged, then the exception is rethrown with its stack kept.
        Dim settingItem As New SettingItem With {.Name = name, .Data = data}
        Try
            _settingsList.Add(name, settingItem)
        Catch ex As Exception
            ex.Data.Add("settingName", name)
            ex.Data.Add("value", data)
            log.Error(ex)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the name/data overload, this neither logs nor tags a duplicate-name failure.
    ''' </summary>
    Public Overridable Sub Add(ByVal setting As SettingItem)
        _settingsList.Add(setting.Name, setting)
    End Sub

#End Region

#Region "Checks if key exists"
    ''' <summary>
    ''' Check if key exists'
    ''' </summary>
    ''' <param name="key">key to be checked</param>
    ''' <returns>boolean value</returns>
    ''' <remarks></remarks>
    Public Overridable Function ContainsKey(ByVal key As String) As Boolean
        Return _settingsList.ContainsKey(key)
    End Function

#End Region

#Region "GetSetting"

    ''' <summary>
    ''' The decimal separator is always adjusted. Formatting runs only when a format string other
    ''' than the "*EMPTY*" marker is given and the adjusted text is numeric, so non-numeric data
    ''' comes back unformatted instead of throwing. A missing name throws.
    ''' </summary>
    Public Overridable Function GetNumericSetting(ByVal name As String, Optional ByVal formatStr As String = "*EMPTY*") As String
        Dim setting As SettingItem = Nothing
        If _settingsList.TryGetValue(name, setting) Then
            Dim data As String = setting.Data
            data = FormatUtils.SetDecimalSeparator(data)
            If formatStr <> "*EMPTY*" AndAlso IsNumeric(data) Then
                data = FormatUtils.Format(CDbl(data), formatStr, "0")
            End If
            Return data
        End If

        Throw New Exception(String.Format(MLString.ml_string(37, "Numeric Setting {0} not found."), name))
    End Function
    Public Overridable Function GetSetting(ByVal name As String) As String
        ' PrevVersionList is answered from its own field, so it never throws, even when unset, and
        ' can return Nothing.
        If name = "PrevVersionList" Then
            Return _previousAppVerList
        End If
        Dim setting As SettingItem = Nothing
        If _settingsList.TryGetValue(name, setting) Then
            Return setting.Data
        End If
        Throw New Exception(String.Format(MLString.ml_string(36, "Setting {0} not found."), name))
    End Function

#End Region

    ''' <summary>
    ''' The list is cleared outside the Try, so a read error leaves it empty or partly filled. A
    ''' repeated SettingName in the table makes Add throw, and that exception is wrapped with the
    ''' inner exception kept.
    ''' </summary>
    Public Sub LoadDefaultRealTimeSettings(mainDatabase As MainDatabase)

        ' Clear the Settings Collection
        _settingsList.Clear()
        Try
            Using records2 As IDataReader = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand("DefaultRTSettings"))
                While records2.Read()
                    Me.Add(records2("SettingName").ToString(), records2("Data").ToString())
                End While
            End Using
        Catch ex As Exception
            Throw New Exception("Error Reading Default Real Time Settings", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads default settings (from database)
    ''' </summary>
    ''' <param name="mainDatabase">Database to read from</param>
    ''' <remarks></remarks>
    Public Sub LoadDefaultSettings(mainDatabase As MainDatabase, Optional ByVal customDefaultTableName As String = "**EMPTY**")
        ' Clear the Settings Collection
        _settingsList.Clear()
        With mainDatabase

            Try
                ' Base defaults load first; the override table below can only change values loaded
                ' here.
                Using records As IDataReader = .ReadData(.ReadAllDataFromTableCommand("DefaultSettings"))
                    While records.Read()
                        Me.Add(records("SettingName").ToString(), records("Data").ToString())
                    End While
                End Using

                'If tablename is passed in then check if the FW version specific table is present, if so update the data
                If customDefaultTableName <> "**EMPTY**" Then
                    ' For customDefaultTableName "X" this reads table DefaultSettings_X, and a
                    ' missing table is skipped without error.
                    Dim customTableName As String = String.Format("DefaultSettings_{0}", customDefaultTableName)
                    If mainDatabase.CheckIfTableExists(customTableName) Then
                        Using records2 As IDataReader = .ReadData(.ReadAllDataFromTableCommand(customTableName))
                            While records2.Read()
                                Dim key As String = records2("SettingName").ToString()
                                Dim item As SettingItem = Nothing
                                ' Rows naming settings absent from the base table are ignored.
                                ' Values set here raise no SettingChanged and leave DataDirty
                                ' untouched.
                                If _settingsList.TryGetValue(key, item) Then
                                    item.Data = records2("Data").ToString()
                                End If
                            End While
                        End Using
                    End If
                End If
            Catch ex As Exception
                ' A failure in either table is rethrown wrapped, and the list may be only partly
                ' loaded.
                Throw New Exception("Error Reading Default Settings", ex)
            End Try

        End With
    End Sub

#Region "SaveSetting"
    ''' <summary>
    ''' Save Numeric Setting
    ''' </summary>
    ''' <param name="name">Name of the Settings</param>
    ''' <param name="newData">Content to be saved</param>
    ''' <remarks></remarks>
    Public Sub SaveNumericSetting(ByVal name As String, ByVal newData As String)
        Dim item As SettingItem = Nothing
        If _settingsList.TryGetValue(name, item) Then
            Dim currData As String = item.Data
            ' The separator is normalized before comparing, and both the comparison and the stored
            ' value use the trimmed text, so input differing from the stored value only by
            ' surrounding spaces counts as no change.
            newData = FormatUtils.UnsetDecimalSeparator(newData)
            If currData <> newData.Trim Then
                item.Data = newData.Trim()
                DataDirty = True
                ' The event fires before _dataDirtyLiveMode is set, so a handler sees DataDirty
                ' already True but the previous live-mode value.
                RaiseEvent SettingChanged(Me, name)
                _dataDirtyLiveMode = True
            End If
        Else
            Throw New Exception(String.Format(MLString.ml_string(36, "Setting {0} not found."), name))
        End If
    End Sub
    ''' <summary>
    ''' Save Setting (other than numeric)
    ''' </summary>
    ''' <param name="name">Setting Name</param>
    ''' <param name="newData">New data to Be saved</param>
    ''' <remarks></remarks>
    Public Overridable Sub SaveSetting(ByVal name As String, ByVal newData As String)
        ' PrevVersionList bypasses the dictionary: there is no existence check, no dirty flag and
        ' no event.
        If name = "PrevVersionList" Then
            _previousAppVerList = newData
            Return
        End If
        If _settingsList.ContainsKey(name) Then
            ' Equal values are ignored, so re-saving the same text neither marks the collection
            ' dirty nor raises SettingChanged.
            If _settingsList.Item(name).Data <> newData Then
                _settingsList.Item(name).Data = newData
                DataDirty = True
                RaiseEvent SettingChanged(Me, name)
                _dataDirtyLiveMode = True
            End If
        Else
            Throw New Exception(String.Format(MLString.ml_string(36, "Setting {0} not found."), name))
        End If
    End Sub

#End Region

#Region "RemoveKey"

    ''' <summary>
    ''' Removes a key from the _settingsList
    ''' </summary>
    ''' <param name="key"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal key As String)
        ' A missing key throws a localized Exception instead of returning False the way
        ' Dictionary.Remove does.
        If _settingsList.ContainsKey(key) Then
            Try
                _settingsList.Remove(key)
            Catch ex As Exception
                Throw
            End Try
        Else
            Throw New Exception(String.Format(MLString.ml_string(56, "Key {0} not found."), key))
        End If

    End Sub

#End Region

#Region "LoadSettingsToUI"
    ''' <summary>
    ''' Processes the Special Operations
    ''' </summary>
    ''' <param name="settings"></param>
    ''' <param name="databaseFileNamenPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ProcessSpecialOperations(settings As List(Of String), databaseFileNamenPath As String) As Boolean
        ' Only DataFileUpdate rows with OldVersion -1 are applied here, whatever the versions
        ' involved.
        Dim sucess As Boolean = True
        Try
            Using mainDatabase As New MainDatabase(databaseFileNamenPath)
                Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadFieldsFromTableWhereCommand(New String() {"SettingName", "Data", "Operation"}, "DataFileUpdate", "OldVersion = -1"))
                    While reader.Read()
                        ' Operation names are upper-cased, so matching is case-insensitive.
                        Dim Op As String = reader("Operation").ToString().ToUpper()
                        If Op = "COMMACHECK" Then
                            Dim oldSetting As String = reader("SettingName").ToString()
                            ' GetSetting throws for an unknown name, which ends the loop and makes
                            ' the method return False; edits already saved stay.
                            Dim currentData As String = GetSetting(oldSetting)
                            If currentData.Contains(",") Then
                                ' The caller's list collects the names of settings that held
                                ' commas; it is appended to and never cleared.
                                settings.Add(oldSetting)

                                'Remove commas from data
                                currentData = currentData.Replace(",", "")
                                ' Stripping "1,234" gives "1234". A value made only of commas,
                                ' such as ",", becomes empty and is stored as a single space
                                ' instead.
                                If String.IsNullOrEmpty(currentData) Then
                                    currentData = " "
                                End If
                                ' Saving through SaveSetting sets the dirty flags and raises
                                ' SettingChanged for each changed setting.
                                SaveSetting(oldSetting, currentData)

                            End If
                        Else
                            log.WarnFormat("Unknown command '{0}' in the Process Special Operations routine.", Op)
                        End If
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' The exception is swallowed without logging; the False result is the only signal.
            sucess = False
        End Try
        Return sucess
    End Function

    ''' <summary>
    ''' Update Settings from the Datafiles.db
    ''' </summary>
    ''' <param name="oldVersion">Version From</param>
    ''' <param name="newVersion">Current Feature version</param>
    ''' <param name="databaseFileAndPath">Data file location</param>
    ''' <remarks></remarks>
    Public Function UpdateSettings(ByVal oldVersion As Integer, ByVal newVersion As Integer, ByVal databaseFileAndPath As String) As Boolean

        ' Applies rows whose OldVersion lies in the half-open range from oldVersion up to
        ' newVersion. With 3 and 5, rows for 3 and 4 run; equal versions select nothing.
        Try
            Using mainDatabase As New MainDatabase(databaseFileAndPath)
                Using reader As IDataReader = mainDatabase.ReadData(mainDatabase.ReadFieldsFromTableWhereCommand(New String() {"SettingName", "Data", "Operation"},
                                                                                                                 "DataFileUpdate",
                                                                                                                 String.Format("OldVersion >= {0} AND OldVersion < {1}",
                                                                                                                               oldVersion.ToString(),
                                                                                                                               newVersion.ToString())))
                    Dim Op As String
                    While reader.Read()
                        Op = reader("Operation").ToString().ToUpper()
                        ' REMOVE of a missing name throws and stops the remaining rows.
                        If Op = "REMOVE" Then
                            Me.Remove(reader("SettingName").ToString())
                        ElseIf Op = "RENAME" Then
                            Dim oldSetting As String = reader("SettingName").ToString()
                            Dim newSetting As String = reader("Data").ToString()
                            ' RENAME adds the new name before removing the old one, so if the new
                            ' name already exists, Add throws and the old setting is kept.
                            Dim settingValue As String = Me.GetSetting(oldSetting)
                            Me.Add(newSetting, settingValue)
                            Me.Remove(oldSetting)
                        ElseIf Op = "ADD" Then
                            ' ADD throws on a name that already exists.
                            Me.Add(reader("SettingName").ToString(), reader("Data").ToString())
                        Else
                            log.WarnFormat("Unknown command '{0}' in the Update Settings routine.", Op)
                        End If
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' Rows applied before the failure are not undone, and none of these changes set
            ' DataDirty or raise SettingChanged.
            log.Error(ex)
            Return False
        End Try
        Return True
    End Function

#End Region

#Region "Synchronized"

    ''' <summary>
    ''' Wraps the given collection without copying it; the wrapper works on the original's
    ''' dictionary.
    ''' </summary>
    Public Shared Function Synchronized(settings As SettingsCollection) As SettingsCollection
        Return New SynchronizedSettingsCollection(settings)
    End Function

    ''' <summary>
    ''' A SettingsCollection subclass that exports Setting requests that are thread-safe.
    ''' </summary>
    Public Class SynchronizedSettingsCollection
        Inherits SettingsCollection

        ''' <summary>
        ''' Target of every overridden member. The wrapper's own inherited dictionary stays empty,
        ''' so members not overridden here, such as the indexer, Remove, SaveNumericSetting and the
        ''' load and migration methods, act on that empty list.
        ''' </summary>
        Private _settings As SettingsCollection
        Public Sub New(ByVal settings As SettingsCollection)
            Me._settings = settings
        End Sub

        Public Overrides Sub Add(ByVal setting As SettingItem)
            ' Each override locks the SyncRoot of the wrapped collection's values, so all wrappers
            ' around one collection share a single lock.
            SyncLock _settings.SettingItems.SyncRoot
                _settings.Add(setting)
            End SyncLock
        End Sub

        Public Overrides Function GetSetting(ByVal name As String) As String
            SyncLock _settings.SettingItems.SyncRoot
                Return _settings.GetSetting(name)
            End SyncLock
        End Function

        Public Overrides Function GetNumericSetting(ByVal name As String, Optional ByVal formatStr As String = "*EMPTY*") As String
            SyncLock _settings.SettingItems.SyncRoot
                Return _settings.GetNumericSetting(name, formatStr)
            End SyncLock
        End Function

        Public Overrides ReadOnly Property Count() As Integer
            Get
                SyncLock _settings.SettingItems.SyncRoot
                    Return _settings.Count
                End SyncLock
            End Get
        End Property

        Public Overrides Sub Add(ByVal name As String, ByVal data As String)
            SyncLock _settings.SettingItems.SyncRoot
                _settings.Add(name, data)
            End SyncLock
        End Sub

        Public Overrides Function ContainsKey(ByVal key As String) As Boolean
            SyncLock _settings.SettingItems.SyncRoot
                Return _settings.ContainsKey(key)
            End SyncLock
        End Function

        ''' <summary>
        ''' SettingChanged is raised by the wrapped collection, so handlers must subscribe there,
        ''' not on the wrapper.
        ''' </summary>
        Public Overrides Sub SaveSetting(ByVal name As String, ByVal newData As String)
            SyncLock _settings.SettingItems.SyncRoot
                _settings.SaveSetting(name, newData)
            End SyncLock
        End Sub
    End Class

    ''' <summary>
    ''' Mutable name/value pair; changing Name after the item is added does not re-key its
    ''' dictionary entry.
    ''' </summary>
    <Serializable()> Public Class SettingItem
        Public Property Name() As String

        Public Property Data() As String

        ''' <summary>
        ''' Both properties start as empty strings rather than Nothing.
        ''' </summary>
        Public Sub New()
            Me.Name = String.Empty
            Me.Data = String.Empty
        End Sub
    End Class
#End Region

End Class
