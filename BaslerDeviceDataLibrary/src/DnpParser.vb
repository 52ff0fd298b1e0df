' Fills the analog and binary point lists of a DataLibrary.Dnp object from DataTables taken from
' an archive. Initialize checks that the Strings, Units, binary-input, analog-input and
' analog-output tables are all present. Then, for the ColdFireGenII product type only, it calls
' LoadBinaryItemsII followed by LoadAnalogItemsII twice, stopping at the first failure. Each
' loader clears its target dictionary, turns rows into items keyed by their Number column, and
' builds captions through DeviceColdFireGenII.GetString. Exceptions inside the loaders are
' reported through the AddExceptionToLog event instead of being thrown.
Imports Basler.IXSATRO
Imports Basler.Utilities

Public Class DnpParser
    Implements IEventExecutor

#Region "Events"
    Public Event AddEventToEventsList As IEventExecutor.AddEventToEventsListEventHandler Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog As IEventExecutor.AddEventToLogEventHandler Implements IEventExecutor.AddEventToLog
    Public Event AddExceptionToLog As IEventExecutor.AddExceptionToLogEventHandler Implements IEventExecutor.AddExceptionToLog
#End Region

#Region "Constants"
    Public Const TABLE_DNP_ANALOG_IN As String = "DnpAnalogInList"
    Public Const TABLE_DNP_ANALOG_OUT As String = "DnpAnalogOutList"
    Public Const TABLE_DNP_BINARY_IN As String = "DnpBinaryInList"
    Public Const TABLE_DNP_BINARY_OUT As String = "DnpBinaryOutList"
    Public Const TABLE_DNP_STRINGS As String = "DnpStringsList"
#End Region

#Region "Member Fields"
    ''' <summary>
    ''' Created once with the parser and refilled in place by each Initialize call; callers reach it
    ''' through the Dnp property.
    ''' </summary>
    Private _dnp As New DataLibrary.Dnp
#End Region

#Region "Constructors"
    Public Sub New()

    End Sub
#End Region

#Region "FXs & Subs"
    Public ReadOnly Property Dnp() As DataLibrary.Dnp
        Get
            Return _dnp
        End Get
    End Property
    ''' <summary>
    ''' Returns False when a loader fails or when pType is not ColdFireGenII. When any required
    ''' table is missing, each missing name is written to the library log, nothing is loaded, and
    ''' the method returns True.
    ''' </summary>
    Public Function Initialize(ByVal tables As Dictionary(Of String, DataTable), Optional ByVal pType As IDeviceData.ProductTypes = IDeviceData.ProductTypes.ColdFireGenII) As Boolean
        Dim dnpBinaryInDataTable As DataTable
        Dim dnpAnalogInDataTable As DataTable
        Dim dnpAnalogOutDataTable As DataTable
        Dim settingsStringsDataTable As DataTable
        Dim unitsDataTable As DataTable

        Dim pass As Boolean = False

        RaiseEvent AddEventToEventsList("Parsing DNP From Archive...")

        If (tables.ContainsKey("Strings") = True) AndAlso _
           (tables.ContainsKey("Units") = True) AndAlso _
           (tables.ContainsKey(TABLE_DNP_BINARY_IN) = True) AndAlso _
           (tables.ContainsKey(TABLE_DNP_ANALOG_IN) = True) AndAlso _
           (tables.ContainsKey(TABLE_DNP_ANALOG_OUT) = True) Then

            ' -------------------------------------------------------------------------------------
            ' Extract Data from DataSet
            settingsStringsDataTable = tables("Strings")
            unitsDataTable = tables("Units")
            dnpBinaryInDataTable = tables(TABLE_DNP_BINARY_IN)
            dnpAnalogInDataTable = tables(TABLE_DNP_ANALOG_IN)
            dnpAnalogOutDataTable = tables(TABLE_DNP_ANALOG_OUT)

            ' -------------------------------------------------------------------------------------
            ' Setup the dnp object
            With _dnp

                ' The order decides what is left behind on failure. If the binary load fails, the
                ' analog loaders are not called and AnalogInputs and AnalogOutputs keep whatever
                ' they held before. Likewise, a failed analog-input load leaves AnalogOutputs
                ' untouched.
                Select Case pType
                    Case IDeviceData.ProductTypes.ColdFireGenII
                        pass = LoadBinaryItemsII(dnpBinaryInDataTable, _
                                               settingsStringsDataTable, _
                                               .BinaryInputs)
                        ' AndAlso short-circuits, so LoadAnalogItemsII runs only when the previous
                        ' step passed; otherwise pass is forced to False.
                        If (pass = True) AndAlso LoadAnalogItemsII(dnpAnalogInDataTable, _
                                                                 settingsStringsDataTable, _
                                                                 unitsDataTable, _
                                                                 .AnalogInputs) Then pass = True Else pass = False

                        If (pass = True) AndAlso LoadAnalogItemsII(dnpAnalogOutDataTable, _
                                             settingsStringsDataTable, _
                                             unitsDataTable, _
                                             .AnalogOutputs) Then pass = True Else pass = False
                    Case Else
                        pass = False

                End Select

            End With

            Return pass
        Else
            If tables.ContainsKey("Strings") = False Then Utils.WriteDeviceDataLibraryLog(String.Format("DnpParser: Missing Table {0}", "Strings"))
            If tables.ContainsKey("Units") = False Then Utils.WriteDeviceDataLibraryLog(String.Format("DnpParser: Missing Table {0}", "Units"))
            If tables.ContainsKey(TABLE_DNP_BINARY_IN) = False Then Utils.WriteDeviceDataLibraryLog(String.Format("DnpParser: Missing Table {0}", TABLE_DNP_BINARY_IN))
            If tables.ContainsKey(TABLE_DNP_ANALOG_IN) = False Then Utils.WriteDeviceDataLibraryLog(String.Format("DnpParser: Missing Table {0}", TABLE_DNP_ANALOG_IN))
            If tables.ContainsKey(TABLE_DNP_ANALOG_OUT) = False Then Utils.WriteDeviceDataLibraryLog(String.Format("DnpParser: Missing Table {0}", TABLE_DNP_ANALOG_OUT))
        End If

        Return True
    End Function
#Region "ColdFire Gen 2"
    ''' <summary>
    ''' Rebuilds items from dnpTable, one AnalogItem per row, keyed by the row's Number, and returns
    ''' True only if every row converted and was added. On any exception, the items added so far
    ''' stay in the dictionary, the exception is raised through AddExceptionToLog, and False is
    ''' returned.
    ''' </summary>
    Private Function LoadAnalogItemsII(ByVal dnpTable As DataTable, _
                                     ByVal stringsTable As DataTable, _
                                     ByVal unitsTable As DataTable, _
                                     ByVal items As Dictionary(Of Integer, DataLibrary.Dnp.AnalogItem)) As Boolean

        Dim pass As Boolean = False
        Dim formattedCaption As String
        Dim caption As String
        Dim dataRow As DataRow
        Dim group As String
        Dim i As Integer
        Dim num As Integer
        Dim instanceName As String
        Dim scaleString As Double
        Dim scale As Double
        Dim name As String
        Dim analogItem As DataLibrary.Dnp.AnalogItem
        Dim settingGroup As String
        Dim unit As DataObjects.UnitAttribute

        Try
            With items
                ' Clearing first means a repeated Initialize replaces the previous items rather
                ' than merging with them.
                .Clear()

                ' Rows are read from index 1, so the table's first row is never turned into an
                ' item. A table with zero or one row leaves items empty.
                For i = 1 To dnpTable.Rows.Count - 1
                    ' create an analog item
                    dataRow = dnpTable.Rows(i)

                    ' extract from DataTable
                    group = CType(dataRow("Group"), String)
                    instanceName = CType(dataRow("Name"), String)
                    settingGroup = CType(dataRow("SettingGroup"), String)
                    ' A DBNull or non-convertible cell in any of these columns throws
                    ' InvalidCastException, which ends the whole load through the Catch below.
                    num = CType(dataRow("Number"), Integer)
                    scale = CType(dataRow("Scale"), Double)

                    ' process and form required information for use in an Analog Item
                    scaleString = CDbl(Format(scale, "#0.000"))
                    ' When GetUnit returns Nothing, the item's unit abbreviation stays an empty
                    ' string.
                    unit = SettingsContainer.GetUnit(CStr(dataRow("Units")), unitsTable, Nothing)

                    ' Example: group "Main Group" and name "Value 1" give "Main_Group.Value_1";
                    ' only spaces are replaced.
                    name = String.Format("{0}.{1}", group, instanceName)
                    name = name.Replace(" ", "_")

                    caption = "{0} {1}"
                    formattedCaption = String.Empty
                    ' A setting group is appended to the caption pattern only if it is longer than
                    ' two characters and starts with "SG". For example, "SG2" gives "{0} {1} SG2",
                    ' while "SG" alone or "X SG2" add nothing.
                    If settingGroup.Length > 2 Then
                        If settingGroup.IndexOf("SG") = 0 Then
                            caption = caption & " " & settingGroup
                        End If
                    End If

                    caption = String.Format(caption, _
                                            DeviceColdFireGenII.GetString(stringsTable, group, "English"), _
                                            DeviceColdFireGenII.GetString(stringsTable, instanceName, "English"))
                    If (unit IsNot Nothing) Then
                        formattedCaption = unit.Abbreviation
                    End If

                    ' create analog item object
                    analogItem = New DataLibrary.Dnp.AnalogItem(num, name, caption, scaleString, formattedCaption, "1+")

                    ' add analog item
                    .Add(num, analogItem)
                Next
            End With

            pass = True
        Catch ex As System.Exception
            RaiseEvent AddExceptionToLog(ex, True)
            pass = False
        End Try

        Return pass
    End Function
    ''' <summary>
    ''' Works like LoadAnalogItemsII but builds BinaryItem objects, which also carry the row's Bpi.
    ''' Items are still keyed by Number, not by Bpi, and no units, scale or setting group are used.
    ''' </summary>
    Private Function LoadBinaryItemsII(ByVal dnpTable As DataTable, _
                                     ByVal stringsTable As DataTable, _
                                     ByVal items As Dictionary(Of Integer, DataLibrary.Dnp.BinaryItem)) As Boolean

        Dim pass As Boolean = False
        Dim bpi As Integer

        Dim caption As String
        Dim dataRow As DataRow
        Dim group As String
        Dim i As Integer
        Dim num As Integer
        Dim instanceName As String
        Dim name As String
        Dim binaryItem As DataLibrary.Dnp.BinaryItem

        Try
            With items
                .Clear()

                ' As in the analog loader, the first row is skipped.
                For i = 1 To dnpTable.Rows.Count - 1
                    dataRow = dnpTable.Rows(i)

                    ' extract from DataTable
                    group = CType(dataRow("Group"), String)
                    instanceName = CType(dataRow("Name"), String)
                    num = CType(dataRow("Number"), Integer)
                    bpi = CType(dataRow("Bpi"), Integer)

                    ' build name
                    name = String.Format("{0}.{1}", group, instanceName)
                    name = name.Replace(" ", "_")

                    ' build caption
                    caption = "{0} {1}"

                    caption = String.Format(caption, _
                                            DeviceColdFireGenII.GetString(stringsTable, group, "English"), _
                                            DeviceColdFireGenII.GetString(stringsTable, instanceName, "English"))

                    ' create binary item
                    binaryItem = New DataLibrary.Dnp.BinaryItem(num, name, caption, bpi, "1+")

                    ' add binary item
                    .Add(num, binaryItem)
                Next
            End With

            pass = True
        Catch ex As System.Exception
            RaiseEvent AddExceptionToLog(ex, True)
            pass = False
        End Try

        Return pass
    End Function
#End Region
#End Region

End Class
