' Builds a ModbusCollection of register items and categories from archive DataTables keyed by
' table name. Initialize clears the collection and its category collection. For the ColdFireGenII
' product type it then loads items from the Modbus table and, only if that succeeds, categories
' from the ModbusCategories table. Rows whose KeyType marks a binary point are grouped:
' GetItemWithBinaryPoints folds consecutive rows that share a register into one item, and moves
' the caller's loop index past them through a ByRef argument. Progress and exceptions are reported
' through the IEventExecutor events, and each loader returns False when it catches an exception.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class ModbusParser
    Implements IEventExecutor

#Region "Constants"

    'Table name strings
    Public Const TABLE_MODBUS As String = "Modbus"
    Public Const TABLE_MODBUS_CATEGORIES As String = "ModbusCategories"

    'used to delimit register number from modbus items when making the friendly descriptions
    Public Const DESC_REG_DELIMITER As String = " - "
    ''' <summary>
    ''' Joins the first row's group.name to the last row's group.name in both the key and the
    ''' friendly description that GetItemWithBinaryPoints builds.
    ''' </summary>
    Public Const DESC_BP_DELIMITER As String = " -> "

    'Some registers are readonly but normally can be mapped to the poll block for users
    '   when they require faster response. These are excluded from the ModbusItems
    '   collection since they are readonly.
    Public Shared MAPPABLE_REGISTERS() As String = {"Reserved", "Poll Block Registers"}

#End Region

#Region "Member Declarations"

    'Events
    Public Event AddEventToEventsList(ByVal message As String) Implements IEventExecutor.AddEventToEventsList
    Public Event AddEventToLog(ByVal eventMessage As String) Implements IEventExecutor.AddEventToLog
    ''' <summary>
    ''' Raised with showMsg True from the Catch blocks of both loaders.
    ''' </summary>
    Public Event AddExceptionToLog(ByVal ex As System.Exception, ByVal showMsg As Boolean) Implements IEventExecutor.AddExceptionToLog

    'Contains the protocol items
    Private _collection As New ModbusCollection

#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns the same instance on every call; Initialize clears and refills it in place, so a
    ''' reference obtained earlier reflects the latest load.
    ''' </summary>
    Public ReadOnly Property Collection() As ModbusCollection
        Get
            Return _collection
        End Get
    End Property

#End Region

#Region "Public Methods"

    '' <summary>
    '' <para>Initializes the parser and loads the modbus collection.</para>
    '' </summary>
    '' <param name="tables">The DataTable objects as specified in the database generated XSD file</param>
    '' <param name="pType">Device product type</param>
    Public Function Initialize(tables As Dictionary(Of String, DataTable), Optional pType As IDeviceData.ProductTypes = IDeviceData.ProductTypes.ColdFireGenII) As Boolean

        Dim result As Boolean = False

        RaiseEvent AddEventToEventsList("Parsing ModbusItems From Archive...")
        ' Both collections are emptied before the product type is checked, so an unsupported type
        ' leaves them empty as well as returning False.
        _collection.Clear()
        _collection.CategoryCollection.Clear()

        Select Case pType

            Case IDeviceData.ProductTypes.ColdFireGenII

                result = LoadModbusItemsFromColdFireIIArchive(tables)

                ' AndAlso means categories are loaded only when items loaded without an exception;
                ' a failure in either step makes Initialize return False.
                If result AndAlso LoadModbusCategoriesFromColdFireIIArchive(tables) Then
                    result = True
                Else
                    result = False
                End If

            Case Else
                result = False
        End Select

        Return result

    End Function

#End Region

#Region "Private Methods"

    '' <summary>
    '' <para>Load modbus items from ColdFire II archive file</para>
    '' </summary>
    '' <param name="tables">may have new archive format and old archive format, depends on values of tables given</param>
    Private Function LoadModbusItemsFromColdFireIIArchive(tables As Dictionary(Of String, DataTable)) As Boolean

        Dim result As Boolean = False
        Dim itemCnt As Integer
        Dim row As System.Data.DataRow
        Dim modbusTable As DataTable
        Dim category As String
        Dim categoryDesc As String

        Try

            ' A missing table is logged and reported as success, so Initialize can return True
            ' with an empty item collection.
            If Not tables.ContainsKey(TABLE_MODBUS) Then
                Utils.WriteDeviceDataLibraryLog($"ModbuParser: Missing Table {TABLE_MODBUS}")
                result = True
                Return result
            End If

            modbusTable = tables.Item(TABLE_MODBUS)

            itemCnt = 0

            ' Row 0 is not parsed. For binary point rows, i is passed ByRef to
            ' GetItemWithBinaryPoints, which sets it to the last row it consumed, so Next resumes
            ' at the first row of the following register.
            For i As Integer = 1 To modbusTable.Rows.Count - 1

                Dim mbIndex As Integer = i
                row = modbusTable.Rows(i)
                Dim item As ModbusCollection.ModbusItem = Nothing
                ' Column values are converted implicitly; a DBNull in KeyType, Writable or
                ' ModbusCategory throws into the Catch below and ends the whole load.
                Dim keyTypeStr As String = row("KeyType")
                Dim keyType As ModbusCollection.ModbusKeyType = ModbusCollection.ModbusKeyType.Object
                Dim writable As Boolean = row("Writable")

                category = row("ModbusCategory")
                categoryDesc = category

                'get enum value from keyTypeString
                Select Case keyTypeStr.ToUpper
                    ' Matched case-insensitively through ToUpper; any other key type text
                    ' becomes Object.
                    Case "MODBUS_KEY_TYPE_BIN_PT"
                        keyType = ModbusCollection.ModbusKeyType.BinaryPoint
                    Case Else
                        keyType = ModbusCollection.ModbusKeyType.Object
                End Select

                If keyType = ModbusCollection.ModbusKeyType.BinaryPoint Then

                    item = GetItemWithBinaryPoints(tables, modbusTable, category, categoryDesc, i, itemCnt)
                Else
                    Dim settingsGroup As String = row("SettingGroup")
                    Dim group As String = row("Group")
                    Dim name As String = row("Name")
                    Dim register As Integer = row("Register")
                    ' Removes every occurrence of "Type" from the text, e.g. "UInt16Type" becomes
                    ' "UInt16".
                    Dim type As String = CStr(row("Type")).Replace("Type", "").Trim()
                    Dim size As Integer = row("Size")
                    Dim format As String = "{0} {1}"
                    Dim description As String
                    Dim ccField As String = String.Empty

                    ' Not binds more loosely than =, so this reads Not (Contains = False): CCField
                    ' is read exactly when the column exists and otherwise stays empty.
                    If Not row.Table.Columns.Contains("CCField") = False Then
                        ccField = row("CCField")
                    End If

                    'check if this is a settings group; if so, then use specific format for the friendly desc; otherwise use parent format
                    If settingsGroup.Length > 2 Then
                        ' Only a settings group longer than two characters that starts with "SG"
                        ' is appended, e.g. "SG2" gives "<group text> <name text> SG2"; plain "SG"
                        ' or any other value keeps the two-part description.
                        If settingsGroup.IndexOf("SG") = 0 Then
                            format = "{0} {1}" & " " & settingsGroup
                        End If
                    End If

                    description = String.Format(format, DeviceColdFireGenII.GetString(tables, group, "English"), DeviceColdFireGenII.GetString(tables, name, "English"))
                    ' The key joins group and name with a dot and turns spaces into underscores,
                    ' e.g. "Main Menu" and "Set Point" give "Main_Menu.Set_Point".
                    item = New ModbusCollection.ModbusItem(itemCnt, String.Format("{0}.{1}", group, name).Replace(" ", "_"), description, register, size, type,
                    keyType, category, categoryDesc, ccField)
                End If

                ' Only non-writable items outside MAPPABLE_REGISTERS are kept; for a binary point
                ' item the test uses the first row of its run. itemCnt advances only when an item
                ' is added, so kept items get consecutive IDs from 0, and a skipped item's ID is
                ' reused by the next one.
                If Not writable AndAlso Array.IndexOf(MAPPABLE_REGISTERS, category) < 0 Then
                    _collection.Add(item.ID, item)
                    itemCnt += 1
                End If


            Next

            result = True

        Catch ex As Exception
            ' Items added before the exception stay in the collection.
            RaiseEvent AddExceptionToLog(ex, True)
            result = False
        End Try

        Return result

    End Function

    Private Function LoadModbusCategoriesFromColdFireIIArchive(tables As Dictionary(Of String, DataTable)) As Boolean

        Dim result As Boolean = False
        Dim row As System.Data.DataRow
        Dim modbusCatTable As DataTable

        Try

            If Not tables.ContainsKey(TABLE_MODBUS_CATEGORIES) Then
                Utils.WriteDeviceDataLibraryLog($"ModbuParser: Missing Table {TABLE_MODBUS_CATEGORIES}")
                result = True
                Return result
            End If

            modbusCatTable = tables.Item(TABLE_MODBUS_CATEGORIES)

            ' Starts at row 1, like the item loader; rows whose Name is DBNull are skipped.
            For i As Integer = 1 To modbusCatTable.Rows.Count - 1

                row = modbusCatTable.Rows(i)

                If Not IsDBNull(row.Item("Name")) Then

                    Dim name As String = row.Item("Name")
                    Dim startAddr As Integer = row.Item("StartingAddress")
                    Dim category As New ModbusCollection.ModbusCategory(name, startAddr)

                    _collection.CategoryCollection.Add(category.Name, category)
                End If


            Next

            result = True

        Catch ex As Exception
            RaiseEvent AddExceptionToLog(ex, True)
            result = False
        End Try

        Return result
    End Function


    ''' <summary>
    ''' Consumes up to 16 consecutive rows from mbStartIndex that share its Register value. Each row
    ''' becomes a ModbusBPItem numbered from 0 with its KeyOrPoint value, and one BinaryPoint item
    ''' is returned for the whole run. Register, Type and Size come from the first row. On return,
    ''' mbStartIndex holds the index of the last row consumed.
    ''' </summary>
    Private Function GetItemWithBinaryPoints(tables As Dictionary(Of String, DataTable), modbusTable As DataTable, category As String, categoryDesc As String,
                                             ByRef mbStartIndex As Integer, itemCount As Integer) As ModbusCollection.ModbusItem

        Dim sCCField, sGroup, sName As String
        Dim currentRow, nextRow As System.Data.DataRow
        Dim item As ModbusCollection.ModbusItem = Nothing

        Dim bpList As New List(Of Object)

        currentRow = modbusTable.Rows(mbStartIndex)
        Dim currentReg As Integer = currentRow("Register")
        Dim type As String = CStr(currentRow("Type")).Replace("Type", "").Trim()
        Dim size As Integer = currentRow("Size")
        sGroup = currentRow("Group")
        sName = currentRow("Name")

        Dim sFullName As String = String.Format("{0}.{1}", sGroup, sName)
        Dim sFriendlyDesc As String = String.Format("{0} {1}", DeviceColdFireGenII.GetString(tables, sGroup, "English"), DeviceColdFireGenII.GetString(tables, sName, "English"))

        sCCField = String.Empty
        If currentRow.Table.Columns.Contains("CCField") Then
            sCCField = currentRow("CCField")
        End If

        'look for rows with same reg# till it changes to indicate last binary point
        Dim lastBPRowIndex As Integer = mbStartIndex
        Dim bpCnt As Integer = 0

        'look for rows with same reg# till it changes to indicate last binary point
        'binary points have 16 bits, so loop 16 times
        For i As Integer = mbStartIndex To Math.Min(mbStartIndex + 16 - 1, modbusTable.Rows.Count - 1)

            Dim row As System.Data.DataRow = modbusTable.Rows(i)
            Dim reg As Integer = row("Register")

            If reg <> currentReg Then
                lastBPRowIndex = i - 1
                Exit For
            Else
                lastBPRowIndex = i
            End If

            Dim bpGroup As String = row("Group")
            Dim bpName As String = row("Name")
            Dim bpSetting As Integer = row("KeyOrPoint")
            ' E.g. group "G", name "N" and KeyOrPoint 3 give "G.N_(3)".
            Dim bpFullName As String = String.Format("{0}.{1}_({2})", bpGroup, bpName, bpSetting)
            Dim format As String = String.Format("{0} {1} ({2})", DeviceColdFireGenII.GetString(tables, bpGroup, "English"), DeviceColdFireGenII.GetString(tables, bpName, "English"), bpSetting)
            Dim bpItem As New ModbusCollection.ModbusBPItem(bpCnt, bpSetting, bpFullName, format)
            bpList.Add(bpItem)

            bpCnt = bpCnt + 1
        Next


        'get the REG name & grp for the last bin point
        nextRow = modbusTable.Rows(lastBPRowIndex)
        Dim strRegGroup As String = nextRow("Group")
        Dim strRegName As String = nextRow("Name")

        'update full name to identify REG, create friendly desc, and update start index if need be
        sFullName = $"{sFullName}{DESC_BP_DELIMITER}{strRegGroup}.{strRegName}"
        sFriendlyDesc = $"{sFriendlyDesc}{DESC_BP_DELIMITER}{DeviceColdFireGenII.GetString(tables, strRegGroup, "English")} {DeviceColdFireGenII.GetString(tables, strRegName, "English")}"
        item = New ModbusCollection.ModbusItem(itemCount, sFullName.Replace(" ", "_"), sFriendlyDesc, currentReg, size, type,
                                               ModbusCollection.ModbusKeyType.BinaryPoint, category, categoryDesc, sCCField, -1, ModbusCollection.ModbusAccess.None,
                                               bpList)
        ' Written back so the caller's For loop skips the rows already folded into this item.
        mbStartIndex = lastBPRowIndex

        Return item
    End Function

#End Region


End Class
