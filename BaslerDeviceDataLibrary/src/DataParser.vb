' Implements IDeviceData by creating a generation-specific device data object for the product type
' passed to Initialize and holding it as an ICommonDeviceData. It re-raises that object's
' event-list, log, exception and SettingAdded events as its own, so consumers need to subscribe
' only here. The expected order of calls is Initialize, then CommonData or a generation-specific
' property, then Destroy to release the device object. The legacy properties only report that they
' are not implemented. A shared helper loads a comma-separated file into a DataTable, taking the
' column names from the first line.
Option Explicit On
Option Strict On

#Region " Imports "
Imports System.IO
Imports Basler.AppColdFireGenI
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
#End Region


Public Class DataParser
    Implements IDeviceData

#Region " Constants "

    Public Const DATA_DIR_NAME As String = "Data"
    Public Const DEVICE_DATA_DIR_NAME As String = "DeviceData"

#Region " Table Names -- Used by both ColdFire 1 & 2 "
    Public Const TABLE_OBJECTS As String = "Objects"
    Public Const TABLE_ERRORCODES As String = "ErrorCodes"
    Public Const TABLE_BUILDINFO As String = "BuildInfo"
    Public Const TABLE_DIGITALPOINTS As String = "DigitalPoints"
    Public Const TABLE_DPATTRIBUTES As String = "DigitalPointAttributes"
    Public Const TABLE_DPCATEGORIES As String = "DigitalPointCategories"
    Public Const TABLE_STRINGS As String = "Strings"
    Public Const TABLE_UNITS As String = "Units"
    Public Const TABLE_CONVERSION_FACTORS As String = "ConversionFactors"
#End Region

#Region " Delimiters "
    'used to delimit the naming hierarchy
    Public Const NAMESPACE_DELIM As String = "."
    Public Const FIELD_DELIM As String = ","
    Public Const TEXT_QUALIFIER As String = """"
#End Region

#Region " Key Values "
    Public Const NULL_KEY As Integer = 0
#End Region

#Region " Ini file entries "
    Public Const DP_ATTR_DELIMITER As String = ":"
    ''' <summary>
    ''' [DP Ref attribute value] = Input
    ''' </summary>
    Public Const DP_TYPE_INPUT As String = "Input"

    ''' <summary>
    ''' [DP Ref attribute value] = Output
    ''' </summary>
    Public Const DP_TYPE_OUTPUT As String = "Output"

    'Setting attribute fields and format
    Public Const NAME_SETTING_DELIMITER As String = "."
    ''' <summary>
    ''' With NAME_FORMAT and DESC_FORMAT, the parts "A" and "B" give the name "A.B" and the
    ''' description "A B".
    ''' </summary>
    Public Const DESC_SETTING_DELIMITER As String = " "
    Public Const SETTING_GROUP_PREFIX As String = "SG"
    Public Const NAME_FORMAT As String = "{0}.{1}"
    Public Const DESC_FORMAT As String = "{0} {1}"

    'Setting attribute fields and format for bit packed settings (not preferred method)
    Public Const NAME_BP_FORMAT As String = "{0}.{1}_({2})"
    ''' <summary>
    ''' The bit-packed forms take a third part: "A", "B" and "3" give "A.B_(3)" as a name and "A B
    ''' (3)" as a description.
    ''' </summary>
    Public Const DESC_BP_FORMAT As String = "{0} {1} ({2})"
#End Region

#End Region

#Region " Static Properties "
    ''' <summary>
    ''' Used for various debug functions such as collecting a group of parameters 
    ''' and their values and writing them to a table in a window.
    ''' </summary>
    Public Event ShowGrid(ByVal dt As DataTable)

    ''' <summary>
    ''' Builds a DataTable named after the file, with one column per header field and one row for
    ''' each later line. For example, "Units.csv" holding "Name,Abbr" then "Volts,V" gives table
    ''' "Units" with columns Name and Abbr and one row. Replace is case-sensitive, so "Units.CSV"
    ''' keeps its extension in the table name.
    ''' </summary>
    Public Shared Function GetDataTableFromCsv(ByVal fileName As String) As DataTable
        Dim fileInfo As New FileInfo(fileName)

        Dim tableName As String = fileInfo.Name.Replace(".csv", "")
        Dim dTable As New DataTable(tableName)

        Using fileReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileInfo.FullName)
            fileReader.TextFieldType = FileIO.FieldType.Delimited
            ' Fields are split on commas. TextFieldParser treats quoted fields as enclosed by
            ' default, so a comma inside quotes stays part of the field.
            fileReader.SetDelimiters(New String() {FIELD_DELIM})

            Dim currentRow As String()
            ' LineNumber is captured before ReadFields because it gives the number of the line
            ' about to be read. Read afterwards, it would already point past the header.
            Dim myLineNumber As Long
            While (Not fileReader.EndOfData)
                ' Read in the fields for the current row. Can throw exception for blank lines.
                myLineNumber = fileReader.LineNumber
                currentRow = fileReader.ReadFields()

                'column-header row
                Select Case myLineNumber
                    Case 1
                        Dim columnName As String
                        For Each columnName In currentRow
                            ' Columns are added without a type, so they hold strings. A repeated
                            ' header name makes Add throw a DuplicateNameException.
                            dTable.Columns.Add(columnName)
                        Next
                    Case Else 'data rows
                        Dim tableRow As DataRow = dTable.NewRow
                        ' A row with more fields than header columns throws when the index passes
                        ' the last column. A shorter row leaves its remaining columns as DBNull.
                        For i As Integer = 0 To currentRow.Length - 1
                            tableRow(i) = currentRow(i)
                        Next
                        dTable.Rows.Add(tableRow)
                End Select 'Select Case myLineNumber
            End While 'Not fileReader.EndOfData
        End Using 'Microsoft.VisualBasic.FileIO.TextFieldParser fileReader(fileInfo.FullName)

        Return dTable

    End Function

#End Region

#Region " Private Properties "

    ''' <summary>
    ''' Nothing until Initialize succeeds for a supported product type, and Nothing again after
    ''' Destroy.
    ''' </summary>
    Private WithEvents _commonDeviceData As ICommonDeviceData
    Private _archiveFileNameAndPath As String = String.Empty
    Private _productName As String = String.Empty
    Private _productType As IDeviceData.ProductTypes = IDeviceData.ProductTypes.Unknown

#End Region

#Region " Events "
    Public Event AddEventToEventsList(ByVal message As String)
    Public Event AddEventToLog(ByVal message As String)
    Public Event AddExceptionToLog(ByVal ex As Exception, ByVal addStackTrace As Boolean)
    Public Event SettingAdded(ByVal setting As SettingProperties) Implements IDeviceData.SettingAdded
#End Region

#Region " Public Properties "
    Public ReadOnly Property ArchiveFileName() As String Implements IDeviceData.ArchiveFileName
        Get
            Return _archiveFileNameAndPath
        End Get
    End Property

    Public ReadOnly Property ProductName() As String Implements IDeviceData.ProductName
        Get
            Return _productName
        End Get
    End Property

    Public ReadOnly Property ProductType() As IDeviceData.ProductTypes Implements IDeviceData.ProductType
        Get
            Return _productType
        End Get
    End Property

    Public ReadOnly Property CommonData() As ICommonDeviceData Implements IDeviceData.CommonData
        Get
            Return _commonDeviceData
        End Get
    End Property

    Public ReadOnly Property ColdFireI() As IColdFireGenI Implements IDeviceData.ColdFireI
        Get
            Return CType(_commonDeviceData, DeviceColdFireGenI)
        End Get
    End Property

    Public ReadOnly Property ColdFireII() As IColdFireGenII Implements IDeviceData.ColdFireII
        Get
            Return CType(_commonDeviceData, DeviceColdFireGenII)
        End Get
    End Property

    Public ReadOnly Property LegacyDecs() As ILegacyDecs Implements IDeviceData.LegacyDecs
        Get
            ' Only raises an event and returns Nothing, so callers must check the result.
            RaiseEvent AddEventToEventsList(String.Format("IDeviceData Not Implemented: {0}", "Get:LegacyDecs"))
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property LegacyDgc() As ILegacyDgc Implements IDeviceData.LegacyDgc
        Get
            RaiseEvent AddEventToEventsList(String.Format("IDeviceData Not Implemented: {0}", "Get:LegacyDgc"))
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property LegacyRelay() As ILegacyRelay Implements IDeviceData.LegacyRelay
        Get
            RaiseEvent AddEventToEventsList(String.Format("IDeviceData Not Implemented: {0}", "Get:LegacyRelay"))
            Return Nothing
        End Get
    End Property

#End Region

#Region " Public Methods "
    ''' <param name="applicationName">The entry assembly AssemblyProduct</param>
    Public Sub Initialize(ByVal applicationName As String, _
                          ByVal prodType As IDeviceData.ProductTypes, _
                          ByVal archiveFileNameAndPath As String, _
                          ByVal productName As String) Implements IDeviceData.Initialize
        ' These three values are stored before the product type is checked, so they stay set even
        ' when the type is not supported.
        _archiveFileNameAndPath = archiveFileNameAndPath
        _productName = productName
        _productType = prodType

        ' A one-slot array, because exactly one device object is created per call.
        Dim eventExecutors(0) As IEventExecutor
        Select Case prodType
            Case IDeviceData.ProductTypes.ColdFireGenII
                _commonDeviceData = New DeviceColdFireGenII(applicationName)
                ' The cast in GetIEventExecutor throws if the device class does not implement
                ' IEventExecutor.
                eventExecutors(0) = GetIEventExecutor(CType(_commonDeviceData, DeviceColdFireGenII))

            Case IDeviceData.ProductTypes.ColdFireGenI
                _commonDeviceData = New DeviceColdFireGenI()
                eventExecutors(0) = GetIEventExecutor(CType(_commonDeviceData, DeviceColdFireGenI))

            ' Unsupported types are logged and return before any handler is attached or any device
            ' Initialize runs. _commonDeviceData keeps whatever value it had before.
            Case Else
                RaiseEvent AddEventToLog(String.Format("{0} not currently implemented", prodType.ToString))
                eventExecutors(0) = Nothing
                Return

        End Select 'Select Case prodType

        ' Handlers are attached before the device's Initialize runs, so messages and SettingAdded
        ' events raised while it loads are forwarded.
        InitEventHandlers(eventExecutors)

        _commonDeviceData.Initialize(archiveFileNameAndPath, productName)

    End Sub

    ''' <summary>
    ''' A second call finds Nothing and does nothing. Afterwards CommonData returns Nothing until
    ''' Initialize is called again.
    ''' </summary>
    Public Sub Destroy() Implements IDeviceData.Destroy
        If _commonDeviceData IsNot Nothing Then
            _commonDeviceData.Destroy()
            _commonDeviceData = Nothing
        End If
    End Sub

#End Region


#Region " Private Methods "

    Private Function GetIEventExecutor(ByVal obj As Object) As IEventExecutor
        Return CType(obj, IEventExecutor)
    End Function

    Private Sub InitEventHandlers(ByVal eventExecutors() As IEventExecutor)
        ' Nothing entries are skipped, so an empty slot adds no handlers. The SettingAdded hookup
        ' below relies on _commonDeviceData being set, which Initialize guarantees before calling
        ' here.
        If eventExecutors.Length > 0 Then
            For ptr As Integer = 0 To eventExecutors.Length - 1
                If eventExecutors(ptr) IsNot Nothing Then
                    AddHandler eventExecutors(ptr).AddEventToEventsList, AddressOf AddEventToEventList_Handler
                    AddHandler eventExecutors(ptr).AddEventToLog, AddressOf AddEventToLog_Handler
                    AddHandler eventExecutors(ptr).AddExceptionToLog, AddressOf AddExceptionToLog_Handler
                End If
            Next
        End If

        'SettingCollection events
        AddHandler _commonDeviceData.SettingAdded, AddressOf SettingAdded_Handler

    End Sub

    ''' <summary>
    ''' Each of these handlers re-raises the matching DataParser event with its arguments unchanged.
    ''' </summary>
    Private Sub AddEventToEventList_Handler(ByVal message As String)
        RaiseEvent AddEventToEventsList(message)
    End Sub

    Private Sub AddEventToLog_Handler(ByVal message As String)
        RaiseEvent AddEventToLog(message)
    End Sub

    Private Sub AddExceptionToLog_Handler(ByVal ex As Exception, _
                                          ByVal addStackTrace As Boolean)
        RaiseEvent AddExceptionToLog(ex, addStackTrace)
    End Sub

    Private Sub SettingAdded_Handler(ByVal setting As SettingProperties)
        RaiseEvent SettingAdded(setting)
    End Sub

#End Region

End Class 'DataParser
