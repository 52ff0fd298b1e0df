' Loads a device data archive (a gzip-compressed tar of CSV files), turns each CSV into a
' DataTable keyed by its file name, and builds device settings, build information, digital points
' and error codes from those tables. Callers call Initialize first, which extracts the archive
' into a temporary folder and wires the parser events. ParseArchive then rebuilds the settings
' container and fills the collections in a fixed order before passing the tables to the Modbus and
' DNP parsers, and Destroy deletes the extracted files. Each table keeps reference markers such as
' "$ObjectClasses" in row 0, with data from row 1, and settings are built by following those
' markers from the Objects table into other tables, recursively. Events from the parsers and the
' settings container are re-raised through this class's own events, and custom binary
' serialization stores the parsed state.
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports Basler.Utilities
Imports Basler.AppColdFireGenI
Imports ICSharpCode.SharpZipLib.Tar
Imports ICSharpCode.SharpZipLib.GZip

''' <summary>
''' Serialization goes through ISerializable: GetObjectData writes named values and the protected
''' constructor reads the same names back, so a key added to one must be added to the other.
''' </summary>
<Serializable()> _
Public Class DeviceColdFireGenII
  'Notes:
  'This class will be serialized in binary.

    Implements ICommonDeviceData
    Implements IColdFireGenII
    Implements IEventExecutor
    Implements IEventHandler
    Implements ISerializable

#Region " Private Members "
    Public Const DP_REGISTER_SIZE As Integer = 32
    ''' <summary>
    ''' Key in _tables for the digital point rows, taken from the archive entry of the same name
    ''' with "./" and ".csv" stripped.
    ''' </summary>
    Public Const TABLE_DIGITALPOINTS As String = "AllBinaryPoints"
    ''' <summary>
    ''' Used as a column name in the Strings table, so each language is one column and each string
    ''' ID one row.
    ''' </summary>
    Public Const DEFAULT_LANG_ID As String = "English"
    Public Const DESC_SETTING_DELIMITER As String = " "
    ''' <summary>
    ''' Joins the object's display string and the point's display string with a space when building
    ''' a digital point description.
    ''' </summary>
    Public Const DESC_FORMAT As String = "{0} {1}"

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on _settingsContainer_SettingAdded follows
    ''' whichever container is assigned here, including the new one FillSettingsContainer creates on
    ''' every parse.
    ''' </summary>
    Private WithEvents _settingsContainer As SettingsContainer
    ''' <summary>
    ''' Filled only by ExtractArchiveToTempDirectory through Add, so an archive with two entries
    ''' that reduce to the same key raises an exception that ends extraction.
    ''' </summary>
    Private _tables As New Dictionary(Of String, DataTable)
    Private _archiveFileNameAndPath As String = String.Empty
    Private _productName As String = String.Empty
    Private _tempArchivePath As String = String.Empty
    ''' <summary>
    ''' Full paths of every file written during extraction; Destroy deletes exactly these, not the
    ''' folder.
    ''' </summary>
    Private _tempArchiveFiles As ArrayList
    Private _appName As String = String.Empty
    Private _bpiCounter As Integer

    ''' <summary>
    ''' These four events relay messages from the parsers and the settings container to whoever
    ''' holds this object.
    ''' </summary>
    Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog(ByVal message As String) Implements IEventExecutor.AddEventToLog
    Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean) Implements IEventExecutor.AddExceptionToLog
    Public Event SettingAdded(ByVal setting As SettingProperties) Implements ICommonDeviceData.SettingAdded

#End Region

#Region "Constructors"
    Public Sub New(ByVal applicationName As String)
        _appName = applicationName
    End Sub

    ''' <summary>
    ''' Expects the stored container to be non-null, which holds once ParseArchive has run before
    ''' serialization; the modbus and DNP parsers are not stored, so this instance gets fresh ones
    ''' from the field initializers without Initialize or handlers.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)

        _settingsContainer = CType(info.GetValue("SettingsContainer", GetType(SettingsContainer)), SettingsContainer)
        _tables = CType(info.GetValue("Tables", GetType(Dictionary(Of String, DataTable))), Dictionary(Of String, DataTable))
        _archiveFileNameAndPath = info.GetString("ArchiveFileNameAndPath")
        _productName = info.GetString("ProductName")
        _tempArchivePath = info.GetString("TempArchivePath")
        _tempArchiveFiles = CType(info.GetValue("TempArchiveFiles", GetType(ArrayList)), ArrayList)
        _appName = info.GetString("AppName")
        _archiveFileDateStamp = info.GetString("ArchiveFileDateStamp")
        _bpiCounter = info.GetInt32("BpiCounter")
        _digitalPoints = CType(info.GetValue("DigitalPoints", GetType(DigitalPointCollection)), DigitalPointCollection)
        _errorCodes = CType(info.GetValue("ErrorCodes", GetType(ErrorCodeCollection)), ErrorCodeCollection)
        _buildInfo = CType(info.GetValue("BuildInfo", GetType(BuildInformation)), BuildInformation)


        ' The container's string lookup delegate is pointed at this restored instance so lookups
        ' use the restored _tables.
        _settingsContainer.GetString = AddressOf Me.GetString


    End Sub

#End Region

#Region " ICommonDeviceData "
    Private _archiveFileDateStamp As String
    Private _digitalPoints As New DigitalPointCollection
    Private _errorCodes As New ErrorCodeCollection
    Private _buildInfo As New BuildInformation
    Private _modbusParser As New ModbusParser
    Private _dnpParser As New DnpParser

    Public Property ArchiveFileDateStamp() As String Implements ICommonDeviceData.ArchiveFileDateStamp
        Get
            Return _archiveFileDateStamp
        End Get
        Set(ByVal Value As String)
            _archiveFileDateStamp = Value
        End Set
    End Property

    Public ReadOnly Property DigitalPoints() As DigitalPointCollection Implements ICommonDeviceData.DigitalPoints
        Get
            Return _digitalPoints
        End Get
    End Property

    Public ReadOnly Property ErrorCodes() As ErrorCodeCollection Implements ICommonDeviceData.ErrorCodes
        Get
            Return _errorCodes
        End Get
    End Property

    Public ReadOnly Property BuildInfo() As BuildInformation Implements ICommonDeviceData.BuildInfo
        Get
            Return _buildInfo
        End Get
    End Property

    Public ReadOnly Property ModbusParser() As ModbusParser Implements ICommonDeviceData.ModbusParser
        Get
            Return _modbusParser
        End Get
    End Property

    Public ReadOnly Property DnpParser() As DnpParser Implements ICommonDeviceData.DnpParser
        Get
            Return _dnpParser
        End Get
    End Property

    ''' <summary>
    ''' Reads straight from the container, which exists only after ParseArchive has built it.
    ''' </summary>
    Public ReadOnly Property Settings() As ArrayList Implements ICommonDeviceData.Settings
        Get
            Return Me._settingsContainer.AllSettings
        End Get
    End Property

    ''' <summary>
    ''' Call before ParseArchive: the tables that parsing reads are created here by the extraction
    ''' step, whose Boolean result is not checked.
    ''' </summary>
    Public Sub Initialize(ByVal archiveFileNameAndPath As String, ByVal productName As String) Implements ICommonDeviceData.Initialize
        _archiveFileNameAndPath = archiveFileNameAndPath

        ' Spaces become underscores because the product name is used as the first part of each
        ' object's namespace, so "My Device" becomes "My_Device".
        _productName = productName.Replace(" ", "_")

        ExtractArchiveToTempDirectory()

        ' Handlers are added on every call, so calling Initialize twice on one instance relays
        ' each parser message twice.
        AddHandler _modbusParser.AddEventToEventsList, AddressOf AddEventForTesting
        AddHandler _modbusParser.AddEventToLog, AddressOf AddEventToEventLog
        AddHandler _modbusParser.AddExceptionToLog, AddressOf AddExceptionToEventLog

        AddHandler _dnpParser.AddEventToEventsList, AddressOf AddEventForTesting
        AddHandler _dnpParser.AddEventToLog, AddressOf AddEventToEventLog
        AddHandler _dnpParser.AddExceptionToLog, AddressOf AddExceptionToEventLog
    End Sub

    ''' <summary>
    ''' Removes only the extracted files; the temporary folder stays, and the Boolean result is
    ''' discarded.
    ''' </summary>
    Public Sub Destroy() Implements ICommonDeviceData.Destroy
        DeleteExtractedArchiveFiles()
    End Sub

    ''' <summary>
    ''' Returns False as soon as any generation step or parser initialization fails.
    ''' </summary>
    Public Function ParseArchive() As Boolean Implements ICommonDeviceData.ParseArchive
        Dim ret As Boolean = True

        ret = ParseArchiveFiles()

        Return ret
    End Function

    ''' <summary>
    ''' Reports the call as not implemented through the events list and always returns False; binary
    ''' serialization goes through ISerializable instead.
    ''' </summary>
    Public Function Serialize(ByVal fileName As String) As Boolean Implements ICommonDeviceData.Serialize
         RaiseEvent AddEventToEventsList(String.Format("ICommonDeviceData Not Implemented: {0}", "Serialize"))
      Return False
    End Function

    Public Function Deserialize(ByVal fileName As String) As Boolean Implements ICommonDeviceData.Deserialize
      RaiseEvent AddEventToEventsList(String.Format("ICommonDeviceData Not Implemented: {0}", "Deserialize"))
      Return False
    End Function

    ''' <summary>
    ''' Considers only settings flagged with a common key and returns the first whose SettingName
    ''' equals the argument, or Nothing when none match.
    ''' </summary>
    Public Function GetPropertiesFromProductData(ByVal IXSATROPropertyName As String) As SettingProperties Implements ICommonDeviceData.GetPropertiesFromProductData
        Dim returnProperties As SettingProperties = Nothing
      For Each setting As SettingProperties In _settingsContainer.AllSettings
            If (setting.HasCommonKey) Then
                If (setting.SettingName = IXSATROPropertyName) Then
                    returnProperties = setting
                    Exit For
                End If
            End If
        Next

        Return returnProperties
    End Function

    ''' <summary>
    ''' Matches on both the owning object's name and the element name and returns the first hit, or
    ''' Nothing.
    ''' </summary>
    Public Function GetPropertiesFromProductData(ByVal objectName As String, ByVal objectElementName As String) As SettingProperties Implements ICommonDeviceData.GetPropertiesFromProductData
      Dim returnProperties As SettingProperties = Nothing
      For Each setting As SettingProperties In _settingsContainer.AllSettings
            If (setting.DeviceObject.Name = objectName) Then
                If (setting.Name = objectElementName) Then
                    returnProperties = setting
                    Exit For
                End If
            End If
        Next

        Return returnProperties
    End Function
#End Region

#Region " Public Functions "
    Public Function GetString(ByVal stringID As String, Optional ByVal langID As String = DEFAULT_LANG_ID) As String Implements IColdFireGenII.GetString
        Return GetString(_tables, stringID, langID)
    End Function

    ''' <summary>
    ''' The Strings table is fetched from the dictionary outside any Try, so if the archive had no
    ''' Strings.csv the lookup exception reaches the caller.
    ''' </summary>
    Public Shared Function GetString(ByVal tables As Dictionary(Of String, DataTable), _
                               ByVal stringID As String, Optional ByVal langID As String = DEFAULT_LANG_ID) As String
        Dim stringTable As DataTable
        stringTable = tables.Item("Strings")
        Return GetString(stringTable, stringID, langID)
    End Function

    ''' <summary>
    ''' Scans from row 1 because row 0 is the reference row, and compares IDs case-insensitively, so
    ''' "trip" finds a row with "TRIP". Returns an empty string when no row matches, when the
    ''' language cell is DBNull, or when an exception occurs, for example a language column that
    ''' does not exist.
    ''' </summary>
    Public Shared Function GetString(ByVal stringTable As DataTable, _
                               ByVal stringID As String, Optional ByVal langID As String = DEFAULT_LANG_ID) As String
        Dim retString As String = String.Empty
  Try
    For i As Integer = 1 To stringTable.Rows.Count - 1
      Dim stringRow As DataRow = stringTable.Rows.Item(i)
      ' Column 0 holds the string ID; the first matching row wins, and later duplicates are never
      ' read.
      If stringID.ToUpper = CType(stringRow(0), String).ToUpper Then
        If IsDBNull(stringRow.Item(langID)) = True Then
          Dim msg As String
          msg = String.Format("Language '{0}' or value does not exist in table", langID)
          EventUtils.AddEventToEventLog(msg)
          Return retString
        Else
          retString = (CType(stringRow(langID), String))
          Return retString
        End If
      End If
    Next
  Catch ex As Exception
    EventUtils.AddExceptionToEventLog(ex, True)
    Return String.Empty
  End Try

  Return retString
    End Function

#End Region

#Region " Private Functions "
    ''' <summary>
    ''' These three handlers forward parser events unchanged to this object's own events.
    ''' </summary>
    Private Sub AddEventForTesting(ByVal message As String) Implements IEventHandler.AddEventForTesting
        RaiseEvent AddEventToEventsList(message)
    End Sub

    Private Sub AddEventToEventLog(ByVal message As String) Implements IEventHandler.AddEventToEventLog
        RaiseEvent AddEventToLog(message)
    End Sub

    Private Sub AddExceptionToEventLog(ByVal ex As System.Exception, Optional ByVal addStackTrace As Boolean = False) Implements IEventHandler.AddExceptionToEventLog
        RaiseEvent AddExceptionToLog(ex, addStackTrace)
    End Sub

     ''' <summary>
     ''' Opens the archive as gzip, reads it as tar, and keeps only non-directory ".csv" entries,
     ''' excluding the DNP points list entry and any entry whose path resolves outside the temporary
     ''' folder. Each kept entry is written to disk, parsed into a DataTable and stored in _tables.
     ''' Returns False after logging any exception, but still raises the completion message.
     ''' </summary>
     Private Function ExtractArchiveToTempDirectory() As Boolean
        Dim ret As Boolean = True

        Try

                RaiseEvent AddEventToEventsList("Extract: Starting...")
            Dim tempPath As String = Path.GetTempPath

            ' The folder name depends on the application name, so two applications using this
            ' class extract to different folders under the system temp path.
            _tempArchivePath = Path.Combine(tempPath, _appName + "DeviceData")

                RaiseEvent AddEventToEventsList(String.Format("Extract: ArchivePath = {0}", _tempArchivePath))

            If Directory.Exists(_tempArchivePath) = False Then
                Directory.CreateDirectory(_tempArchivePath)
            End If

                Using gzipStream As New GZipInputStream(File.Open(_archiveFileNameAndPath, _
                                                        FileMode.Open, _
                                                        FileAccess.Read))
                    Using tis As New TarInputStream(gzipStream)

                        ' The list is replaced only after the archive opened successfully; if
                        ' File.Open fails it keeps its earlier value, which is Nothing on a fresh
                        ' instance.
                        _tempArchiveFiles = Nothing
                        _tempArchiveFiles = New ArrayList

                            RaiseEvent AddEventToEventsList("Extract: Creating Files...")
                        Dim currFile As TarEntry

                        While True
                            currFile = tis.GetNextEntry()

                            If currFile Is Nothing Then
                                Exit While
                            Else
                                ' The containment check runs on the combined path before anything
                                ' is written, so an entry such as "../x.csv" is skipped rather
                                ' than extracted.
                                If (currFile.IsDirectory = False AndAlso currFile.Name.EndsWith(".csv") AndAlso currFile.Name <> "./dnpPointsList.csv" _
                                    AndAlso IsPathInsideFolder(Path.Combine(_tempArchivePath, currFile.Name), _tempArchivePath)) Then
                                    ' The buffer is sized from the tar header, one byte per entry
                                    ' byte; CInt limits entries to Integer range.
                                    Dim currFileBuffer(CInt(currFile.Size) - 1) As Byte
                                    Dim currFilePath As String = Path.GetFullPath(Path.Combine(_tempArchivePath, currFile.Name))

                                    tis.Read(currFileBuffer, 0, CInt(currFile.Size))
                                    _tempArchiveFiles.Add(currFilePath)

                                    Utils.CreateFile(currFileBuffer, currFilePath)

                                    Dim table As DataTable = DataParser.GetDataTableFromCsv(currFilePath)

                                    ' The dictionary key is the entry name without "./" and
                                    ' ".csv", so "./Objects.csv" is stored as "Objects", which is
                                    ' the name the parsing methods look up.
                                    _tables.Add(currFile.Name.Replace("./", "").Replace(".csv", ""), table)
                                End If
                            End If
                        End While
                        ' Explicit Close calls precede the Using blocks, which dispose the same
                        ' streams again on exit.
                        tis.Close()
                        gzipStream.Close()
                    End Using
                End Using
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

            ret = False
        End Try

            RaiseEvent AddEventToEventsList("Extract: Complete!")

        Return ret
    End Function

    ''' <summary>
    ''' Both paths are made absolute, and the folder gets exactly one trailing separator so a
    ''' sibling such as "...\AppDeviceDataX\a.csv" does not pass for folder "...\AppDeviceData". The
    ''' comparison ignores case.
    ''' </summary>
    Private Shared Function IsPathInsideFolder(ByVal filePath As String, ByVal folder As String) As Boolean
        Dim fullFolder As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(filePath)
        Return fullPath.StartsWith(fullFolder, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Stops at the first file that fails to delete and returns False; if _tempArchiveFiles is
    ''' still Nothing, the loop throws and the method returns False as well.
    ''' </summary>
    Private Function DeleteExtractedArchiveFiles() As Boolean
        Dim ret As Boolean = True

        Try
            For Each fileName As String In _tempArchiveFiles
                File.Delete(fileName)
            Next
        Catch ex As Exception
            ret = False
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' The order matters: the settings container must exist before GenerateErrorCodes, which
    ''' returns False without it. The parsers receive the same tables only after the local
    ''' collections are built, and the first failing step ends the parse.
    ''' </summary>
    Private Function ParseArchiveFiles() As Boolean
        Try
                RaiseEvent AddEventToEventsList("Parsing Data From Archive...")

            ' Collections are cleared so a second ParseArchive replaces rather than appends.
            _digitalPoints.Clear()
            _errorCodes.Clear()
            _bpiCounter = 0

            ' Its result is not checked; an exception inside it is caught below and makes the
            ' parse return False.
            FillSettingsContainer()

            If GenerateBuildInfo() = False Then
                Return False
            End If

            If GenerateDigitalPoints() = False Then
                Return False
            End If

            If GenerateErrorCodes() = False Then
                Return False
            End If

            If _modbusParser.Initialize(_tables, IDeviceData.ProductTypes.ColdFireGenII) = False Then
                Return False
            End If

            If _dnpParser.Initialize(_tables, IDeviceData.ProductTypes.ColdFireGenII) = False Then
                Return False
            End If

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Row 0 of Objects is passed along as the reference row whose cells name the table each column
    ''' points into. Each later row with a non-null ObjectClass becomes a DeviceObject whose
    ''' settings are then built by FillSettingsFromBase.
    ''' </summary>
    Private Sub FillSettingsContainer()
        Dim table As DataTable = _tables("Objects")
        Dim columnNames As DataRow
        columnNames = table.Rows(0)
        ' A new container is created on every parse, which also rebinds the WithEvents handler to
        ' it.
        _settingsContainer = New SettingsContainer(_tables, AddressOf Me.GetString, _productName)
        _settingsContainer.Initialize()

        For i As Integer = 1 To table.Rows.Count - 1
            Dim objData As DataRow = table.Rows(i)
            ' An empty or DBNull Key gives base key 0; a non-numeric Key throws and ends the whole
            ' parse.
            Dim intKey As UInteger = Convert.ToUInt32(0)
            If Not IsDBNull(objData("Key")) AndAlso CType(objData("Key"), String) <> String.Empty Then
                intKey = Convert.ToUInt32(objData("Key"))
            End If

            If Not IsDBNull(objData("ObjectClass")) Then
                Dim group As String = CType(objData("Group"), String)
                Dim name As String = CType(objData("Name"), String)
                ' Group and Name are kept both as raw IDs and as display strings resolved from the
                ' Strings table.
                Dim fullGroup As String = GetString(group, DEFAULT_LANG_ID)
                Dim fullName As String = GetString(name, DEFAULT_LANG_ID)
                Dim obj As DataObjects.DeviceObject = New DataObjects.DeviceObject(group, _
                                          name, _
                                          CType(objData("ObjectClass"), String), _
                                          intKey, _
                                          fullGroup, _
                                          fullName)

                ' The same ExecutionGroup text feeds both the type and the list of setting groups,
                ' for example "Protection:G1" gives ProtectionType and the groups matching
                ' "Protection" and "G1".
                obj.ExecutionGroup = GetExecutionGroupType(CType(objData("ExecutionGroup"), String))
                obj.SettingGroups = GetSettingGroups(CType(objData("ExecutionGroup"), String))
                obj.ObjNameSpace = _productName + "." + obj.InstanceName
                ' The Boolean is not used; failures inside are already logged there.
                Dim bRet As Boolean = FillSettingsFromBase(table, i, columnNames, obj)
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each column of the object's row, the reference row decides what the cell means:
    ''' "$ObjectClasses" builds keyed settings from the ObjectClasses table, "$DigitalPoints" builds
    ''' unkeyed ones from the DigitalPoints table, and any other marker is ignored. An exception
    ''' stops the remaining columns and returns False.
    ''' </summary>
    Private Function FillSettingsFromBase(ByVal parentTable As DataTable, ByVal rowIndex As Integer, ByVal refDataRow As DataRow, ByVal obj As DataObjects.DeviceObject) As Boolean
        Dim ret As Boolean = True

        Try
            Dim objData As DataRow = parentTable.Rows(rowIndex)

            Dim refColName As String
            Dim strLang As String

            'loop through the columns  and find needed information
            For i = 0 To parentTable.Columns.Count - 1
                Dim colValue As Object
                colValue = refDataRow.Item(i)
                refColName = parentTable.Columns(i).ColumnName

                ' The Key column is skipped because it was already used as the object's base key.
                If Not IsDBNull(objData(i)) AndAlso refColName <> "Key" Then
                    Dim strRef As String = CType(colValue, String)

                    Select Case strRef
                        Case "$AutogenModules"
                            'nop for now.
                        Case "$ObjectClasses"
                            ' Removing the "$" gives the table name, so "$ObjectClasses" is looked
                            ' up in _tables as "ObjectClasses".
                            strLang = strRef.TrimStart("$"c)
                            CreateSettingFromTableReference(CType(objData(i), String), strLang, refColName, obj, True)
                        Case "$DigitalPoints"
                            strLang = strRef.TrimStart("$"c)
                            CreateSettingFromTableReference(CType(objData(i), String), strLang, refColName, obj, False)
                        Case Else
                            'nop
                    End Select
                End If
            Next
        Catch ex As Exception
            ret = False
            RaiseEvent AddExceptionToLog(ex, True)
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' When requiresKey is set and this is not a recursive call, a new setting is started with key
    ''' BaseKey plus elemCount, so base key 2000 and elemCount 3 give "2003". Each non-null cell is
    ''' then handed to the container as an element. Cells whose reference-row marker names another
    ''' table are followed recursively, and the container saves the setting when it reports it
    ''' ready.
    ''' </summary>
    Private Sub CreateAndSaveSetting(ByVal dr As DataRow, _
                                     ByVal refTable As DataTable, _
                                     ByVal obj As DataObjects.DeviceObject, _
                                     ByRef elemCount As Long, _
                                     Optional ByVal requiresKey As Boolean = False, _
                                     Optional ByVal isRecursive As Boolean = False)

        ' Spaces become underscores, so the setting name takes the form InstanceName.Element_Name.
        Dim objName As String = CType(dr.Item("Name"), String).Replace(" ", "_")
        Dim settingName As String = obj.InstanceName & "." & objName

        If requiresKey = True AndAlso isRecursive = False Then
            Dim newKey As Long = Convert.ToInt64(obj.BaseKey) + elemCount
            Dim settingDesc As String = GetString(CType(dr("Name"), String), DEFAULT_LANG_ID)

            _settingsContainer.CreateNewSetting(settingName, obj, settingDesc)
            _settingsContainer.CurrentSetting.Key = newKey.ToString
            _settingsContainer.CurrentSetting.Name = objName
        End If

        For k = 0 To dr.ItemArray.Length - 1
            Dim fieldName As String
            ' Row 0 of the referenced table tells whether this column points into yet another
            ' table.
            Dim fieldValue As Object = refTable.Rows(0).Item(k)
            Dim rowValue As Object = dr.Item(k)

            fieldName = refTable.Columns(k).ColumnName
            ' Column names are normalised the same way as element names, so "Min/Max Value"
            ' becomes "Min_Max_Value".
            fieldName = fieldName.Replace(" ", "_")
            fieldName = fieldName.Replace("/", "_")

            If IsDBNull(rowValue) = False Then
                Dim val As String = CType(rowValue, String)
                Dim refString As String = ""

                If IsDBNull(fieldValue) = False Then
                    refString = CType(fieldValue, String)
                End If

                _settingsContainer.HandleElement(fieldName, rowValue)

                ' "$Strings" is excluded because string IDs are resolved through GetString, not
                ' treated as a nested table.
                If refString.StartsWith("$") AndAlso _
                   refString <> "$Strings" Then

                    Dim strLang As String = refString.TrimStart("$"c)
          ' The recursive call passes requiresKey False, so no new setting is started and the
          ' nested rows' fields go to the container's current setting.
          CreateSettingFromTableReference(val, strLang, fieldName, obj, False, True)
        End If
            End If
        Next

        ' Only the call that started a setting finishes it, which keeps recursive calls from
        ' closing the parent setting early.
        If requiresKey AndAlso isRecursive = False Then
            _settingsContainer.Finished()
        End If

        If _settingsContainer.IsSettingOkToSave Then
            _settingsContainer.SaveSetting()
        End If
    End Sub

    ''' <summary>
    ''' Finds every row of the named table whose match column equals parentItem. The match column is
    ''' "Group" when the table has one and "Name" otherwise, and row 0 is skipped as the reference
    ''' row.
    ''' </summary>
    Private Sub CreateSettingFromTableReference(ByVal parentItem As String, _
                                                ByVal refTableName As String, _
                                                ByVal refColumnName As String, _
                                                ByVal obj As DataObjects.DeviceObject, _
                                                Optional ByVal requiresKey As Boolean = False, _
                                                Optional ByVal isRecursive As Boolean = False)

        Dim loopCount As Long = 0
        Dim refTable As DataTable = _tables(refTableName)
        Dim conditionalName As String = "Name"

        For Each col As DataColumn In refTable.Columns
            If col.ColumnName = "Group" Then
                conditionalName = "Group"
                Exit For
            End If
        Next

        For rii = 1 To refTable.Rows.Count - 1
            Dim dr As DataRow = refTable.Rows(rii)
            Dim drName As String = CType(dr.Item(conditionalName), String)

            If drName = parentItem Then
                ' For protection-type objects needing keys, each setting group gets its own call,
                ' after which the current setting's key is shifted by the group's KeyOffset and
                ' its names get the group's abbreviation. With base key 1000, the second matching
                ' row and an offset of 500, the key goes from 1001 to 1501.
                If obj.ExecutionGroup = DataObjects.ExecutionGroupType.ProtectionType And requiresKey = True Then
                    For Each sg As DataObjects.SettingGroup In obj.SettingGroups
                        CreateAndSaveSetting(dr, refTable, obj, loopCount, requiresKey, isRecursive)

                        _settingsContainer.CurrentSetting.Key = _
                            (Convert.ToInt64(_settingsContainer.CurrentSetting.Key) + _
                             Convert.ToInt64(sg.KeyOffset)).ToString
                        _settingsContainer.CurrentSetting.Name = String.Format("{0}_{1}", _settingsContainer.CurrentSetting.Name, sg.Abbreviation)
                        _settingsContainer.CurrentSetting.SettingName = String.Format("{0}_{1}", _settingsContainer.CurrentSetting.SettingName, sg.Abbreviation)
                    Next
                Else
                    CreateAndSaveSetting(dr, refTable, obj, loopCount, requiresKey, isRecursive)
                End If

                ' The counter advances once per matching row, not once per setting group, so all
                ' groups of one row share the same base key before their offsets.
                loopCount += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each row with a Name overwrites the same build info object, so the last such row is the one
    ''' that remains.
    ''' </summary>
    Private Function GenerateBuildInfo() As Boolean
        Dim buildInfoTable As DataTable
        Dim buildInfoRow As DataRow
        Dim buildDate As String
        Dim firmwarePartNum As String
        Dim firmwareName As String
        Dim version As String

        Try
            buildInfoTable = _tables("BuildInfo")

            For i = 1 To buildInfoTable.Rows.Count - 1
                buildInfoRow = buildInfoTable.Rows(i)
                If Not IsDBNull(buildInfoRow.Item("Name")) Then
                    firmwareName = CType(buildInfoRow("Name"), String)
                    buildDate = CType(buildInfoRow("BuildDate"), String)
                    firmwarePartNum = CType(buildInfoRow("FirmwarePartNumber"), String)

                    ' The comparison uses the product name after Initialize replaced spaces with
                    ' underscores; this one product reads its version from a different column.
                    If _productName = "PCS-250" Then
                        version = CType(buildInfoRow("PCS Version"), String)
                    Else
                        version = CType(buildInfoRow("Version"), String)
                    End If

                    With _buildInfo
                        .Name = firmwareName
                        .Version = version
                        .BuildDate = buildDate
                        .FirmwarePartNum = firmwarePartNum
                    End With
                End If
            Next
        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Error codes are numbered from the row index minus one, so the first data row is code 0. A
    ''' row with a null Name is skipped but still uses up its number, so row 3 stays code 2. The
    ''' table lookup is outside any Try, so a missing ErrorCodes table throws to ParseArchiveFiles.
    ''' </summary>
    Private Function GenerateErrorCodes() As Boolean
        Dim ecName As String
        Dim ecDescription As String
        Dim errorCodesTable As DataTable = _tables("ErrorCodes")
        Dim errorCodeRow As DataRow

        ' Serves as the check that FillSettingsContainer ran first.
        If _settingsContainer Is Nothing Then
            Return False
        End If

        _errorCodes.Clear()

        For i = 1 To errorCodesTable.Rows.Count - 1
            errorCodeRow = errorCodesTable.Rows(i)
            If Not IsDBNull(errorCodeRow.Item("Name")) Then
                ecName = CType(errorCodeRow("Name"), String)
                ecDescription = CType(errorCodeRow("Description"), String)

                _errorCodes.Add(i - 1, ecName, ecDescription)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Builds one digital point per named row of the digital points table. Its attributes are
    ''' resolved against the attributes table, its category against the categories table, and its
    ''' description comes from the Strings table. Any exception is logged and returns False, so a
    ''' malformed row stops all later rows.
    ''' </summary>
    Private Function GenerateDigitalPoints() As Boolean
        'create status points that we need
        Dim dpTable As DataTable
        Dim dpaTable As DataTable
        Dim dpcTable As DataTable
        Dim objTable As DataTable
        Dim dpRow As DataRow

        Dim dpDescription As String
        Dim dpCategory As String
        Dim dpName As String
        Dim dpNumber As Integer
        Dim dpTypeStorage As String
        Dim dpType As String
        Dim dpAttr() As String
        Dim dpObjName As String
        Dim dpObjType As String
        Dim isCommandable As Boolean
        Dim nodescPrefix As Boolean

        RaiseEvent AddEventToEventsList("Parsing DigitalPoints From Archive...")

        Try
            dpTable = _tables.Item(TABLE_DIGITALPOINTS)
            dpaTable = _tables.Item("DigitalPointAttributes")
            dpcTable = _tables.Item("DigitalPointCategories")
            objTable = _tables.Item("Objects")

            For r As Integer = 1 To dpTable.Rows.Count - 1
                dpRow = dpTable.Rows(r)

                If IsDBNull(dpRow.Item("Name")) = False Then
                    dpName = CType(dpRow.Item("Name"),String)
                    dpNumber = CType(dpRow.Item("PointNumber"), Integer)
                    dpType = CType(dpRow.Item("PointName"), String)
                    dpObjName = CType(dpRow.Item("ObjectName"), String)
                    dpObjType = CType(dpRow.Item("ObjectType"), String)
                    dpTypeStorage = CType(dpRow.Item("PointType"), String)
                    Dim dbpAttributeCollection As New DigitalPointAttributeCollection
                    Dim dgpAttribute As DigitalPointAttributeCollection.DigitalPointAttribute
                    Dim isLogicUsable As Boolean = False
                    nodescPrefix = False

                    If dpRow.Item("PointAttributes") IsNot DBNull.Value Then
                        ' Attributes are colon-separated, so "Logic Usable:NoDescPrefix" sets both
                        ' flags; names not found in the attributes table are left out of the
                        ' collection.
                        dpAttr = CType(dpRow.Item("PointAttributes"), String).Split(":".ToCharArray)
                        For i As Integer = 0 To dpAttr.Length - 1
                            dgpAttribute = GetDPAttribute(dpaTable, dpAttr(i))
                            If dgpAttribute IsNot Nothing Then
                                dbpAttributeCollection.Add(dgpAttribute)
                                If dgpAttribute.Name = "Logic Usable" Then isLogicUsable = True
                                If dgpAttribute.Name = "NoDescPrefix" Then nodescPrefix = True
                            End If
                        Next
                    End If

                    ' The description joins the object's and the point's display strings, so
                    ' display strings "Breaker 1" and "Trip" give "Breaker 1 Trip", or just "Trip"
                    ' when NoDescPrefix is present.
                    dpDescription = String.Format(DESC_FORMAT, GetString(dpObjName, DEFAULT_LANG_ID), GetString(dpType, DEFAULT_LANG_ID))
                    ' some DPs always have just the DPDescription of the Logic Name. No Function, No Instance.
                    If nodescPrefix =True Then dpDescription = GetString(dpType, DEFAULT_LANG_ID)
                    dpCategory = CType(dpRow.Item("PointCategory"), String)
                    ' Returns Nothing when the category name is not in the table, and the point is
                    ' still added with that value.
                    Dim dbpCategory As DigitalPointCollection.DigitalPointCategory = GetDPCategory(dpcTable, dpCategory)

                    isCommandable = False
                    ' Only points stored as "Output" are marked commandable.
                    If dpTypeStorage = "Output" Then
                        isCommandable = True
                    End If
                    _digitalPoints.Add(dpNumber, dpObjName, dpName, dpObjType, dpName, dpTypeStorage, isCommandable, isLogicUsable, dpDescription, dbpAttributeCollection, dbpCategory)
                End If
            Next

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)

            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Linear search from row 1; returns a new attribute for the first row whose Name matches
    ''' exactly (case-sensitive), or Nothing.
    ''' </summary>
    Private Function GetDPAttribute(ByVal table As DataTable, ByVal attrName As String) As DigitalPointAttributeCollection.DigitalPointAttribute
        For r As Integer = 1 To table.Rows.Count - 1
            Dim tableRow As DataRow = table.Rows(r)
            If IsDBNull(tableRow.Item("Name")) = False Then
                Dim name As String = CType(tableRow.Item("Name"),String)
                If name = attrName Then
                    Dim dpAttr As New DigitalPointAttributeCollection.DigitalPointAttribute
                    dpAttr.Name = name
                    dpAttr.Description = CType(tableRow.Item("Description"),String)
                    Return dpAttr
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same lookup pattern as GetDPAttribute, also copying the abbreviation; Nothing when the
    ''' category is absent.
    ''' </summary>
    Private Function GetDPCategory(ByVal table As DataTable, ByVal catName As String) As DigitalPointCollection.DigitalPointCategory
        For r As Integer = 1 To table.Rows.Count - 1
            Dim tableRow As DataRow = table.Rows(r)
            If IsDBNull(tableRow.Item("Name")) = False Then
                Dim name As String = CType(tableRow.Item("Name"), String)
                If name = catName Then
                    Dim dpCat As New DigitalPointCollection.DigitalPointCategory
                    dpCat.Name = name
                    dpCat.Description = CType(tableRow.Item("Description"), String)
                    dpCat.Abbreviation = CType(tableRow.Item("Abbreviation"), String)
                    Return dpCat
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Re-raises the container's event as this object's SettingAdded; the link is removed during
    ''' serialization and restored afterwards.
    ''' </summary>
    Private Sub _settingsContainer_SettingAdded(ByVal setting As SettingProperties) Handles _settingsContainer.SettingAdded
        RaiseEvent SettingAdded(setting)
    End Sub

#End Region

#Region " ISerializable Members "

    <SecurityPermission(SecurityAction.Demand, SerializationFormatter:=True)> _
    Private Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        ' The handler is detached before the container is written and attached again once
        ' serialization completes. Assigning the field in the deserialising constructor attaches it
        ' on the restored instance.
        If Me._settingsContainer IsNot Nothing Then
            RemoveHandler Me._settingsContainer.SettingAdded, AddressOf _settingsContainer_SettingAdded
        End If

       ' Names written here must match those read in the protected constructor.
       info.AddValue("SettingsContainer", _settingsContainer)
      info.AddValue("ArchiveFileNameAndPath", _archiveFileNameAndPath)
      info.AddValue("Tables", _tables)
      info.AddValue("ProductName", _productName)
      info.AddValue("TempArchivePath", _tempArchivePath)
      info.AddValue("TempArchiveFiles", _tempArchiveFiles)
      info.AddValue("AppName", _appName)
      info.AddValue("ArchiveFileDateStamp", _archiveFileDateStamp)
      info.AddValue("BpiCounter", _bpiCounter)
      info.AddValue("DigitalPoints", _digitalPoints)
      info.AddValue("ErrorCodes", _errorCodes)
      info.AddValue("BuildInfo", _buildInfo)
    End Sub

    ''' <summary>
    ''' Runs after serialization of the graph finishes, restoring the link removed in GetObjectData
    ''' so the live instance keeps relaying SettingAdded.
    ''' </summary>
    <OnSerialized()> _
    Private Sub ReattachSettingAddedHandler(ByVal context As StreamingContext)
        If Me._settingsContainer IsNot Nothing Then
            AddHandler Me._settingsContainer.SettingAdded, AddressOf _settingsContainer_SettingAdded
        End If
    End Sub

#End Region

#Region " Flasher Support "
    ''' <summary>
    ''' Splits the text on ':' and, for each part in order, adds a SettingGroup for every Groups row
    ''' with that exact Name. Parts with no matching row, such as a bare "Protection" when the table
    ''' has no such name, add nothing.
    ''' </summary>
    Public Function GetSettingGroups(ByVal groupString As String) As System.Collections.Generic.List(Of DataObjects.SettingGroup)
        Dim groups() As String = groupString.Split(CType(":", Char))
        Dim sgList As New List(Of DataObjects.SettingGroup)
        Dim table As DataTable = _tables.Item("Groups")
        For Each group As String In groups
            For r As Integer = 1 To table.Rows.Count - 1
                Dim dpRow As DataRow = table.Rows(r)
                Dim groupMatch As String = CType(dpRow.Item("Name"), String)
                If groupMatch = group Then
                    Dim sg As New DataObjects.SettingGroup
                    sg.SettingGroupValue = CInt(dpRow.Item("SettingGroupValue"))
                    sg.KeyOffset = CInt(dpRow.Item("KeyOffset"))
                    sg.Abbreviation = CType(dpRow.Item("Abbreviation"), String)
                    sgList.Add(sg)
                End If
            Next
        Next
        Return sgList
    End Function

    ''' <summary>
    ''' Checks are ordered and use case-sensitive substring tests, so "SettingProtection" yields
    ''' SettingGroupType; text containing none of the three words falls back to GlobalType.
    ''' </summary>
    Public Shared Function GetExecutionGroupType(ByVal groupString As String) As DataObjects.ExecutionGroupType
        If groupString.Contains("Global") = True Then
            Return DataObjects.ExecutionGroupType.GlobalType
        ElseIf groupString.Contains("Setting") = True Then
            Return DataObjects.ExecutionGroupType.SettingGroupType
        ElseIf groupString.Contains("Protection") = True Then
            Return DataObjects.ExecutionGroupType.ProtectionType
        Else
            Return DataObjects.ExecutionGroupType.GlobalType
        End If
    End Function

#End Region
End Class
