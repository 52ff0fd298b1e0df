' Loads meter grid definitions from the AutoGenMeterGrids table into a dictionary keyed by grid
' name. For each row the column IDs, column headers, row IDs, row headers and column lengths are
' read as comma-separated text and split into ArrayLists of strings. Headers come from the row's
' own text or, when the matching ID is zero or more, from the multilingual string lookup. The ID
' lists always come from the stored text. ToCtlLength converts the short length codes into
' CtlLength values.
Imports System.Data
Imports Basler.IXSATRO.DataLibrary

<Serializable()> _
Friend Class AutoGenMeterGrid
    Private _meterGridName As String
    Public Property MeterGridName() As String
        Get
            Return _meterGridName
        End Get
        Set(ByVal value As String)
            _meterGridName = value
        End Set
    End Property
    ''' <summary>
    ''' Untyped list; LoadAutoGenMeterGrids fills this and the other lists with strings.
    ''' </summary>
    Private _columnIDs As New ArrayList
    Public Property ColumnIDs() As ArrayList
        Get
            Return _columnIDs
        End Get
        Set(ByVal value As ArrayList)
            _columnIDs = value
        End Set
    End Property
    Private _columnNames As New ArrayList
    Public Property ColumnNames() As ArrayList
        Get
            Return _columnNames
        End Get
        Set(ByVal value As ArrayList)
            _columnNames = value
        End Set
    End Property
    Private _rowIDs As New ArrayList
    Public Property RowIDs() As ArrayList
        Get
            Return _rowIDs
        End Get
        Set(ByVal value As ArrayList)
            _rowIDs = value
        End Set
    End Property

    Private _rowNames As New ArrayList
    Public Property RowNames() As ArrayList
        Get
            Return _rowNames
        End Get
        Set(ByVal value As ArrayList)
            _rowNames = value
        End Set
    End Property
    Private _columnLengths As New ArrayList
    Public Property ColumnLengths() As ArrayList
        Get
            Return _columnLengths
        End Get
        Set(ByVal value As ArrayList)
            _columnLengths = value
        End Set
    End Property
    Private _controlNameSuffix As String
    Public Property ControlNameSuffix() As String
        Get
            Return _controlNameSuffix
        End Get
        Set(ByVal value As String)
            _controlNameSuffix = value
        End Set
    End Property

    ''' <summary>
    ''' Matching is case-insensitive, so "xs" gives ExtraShort and "n" gives Normal. The code for
    ''' Normal here is "N", not the enum alias "M". Any other text, including "M", falls through the
    ''' Select and returns the default value 0, which is ExtraShort.
    ''' </summary>
    Friend Shared Function ToCtlLength(ByVal len As String) As AutoGenControl.CtlLength
        Select Case len.ToUpper
            Case "XS"
                Return AutoGenControl.CtlLength.ExtraShort
            Case "S"
                Return AutoGenControl.CtlLength.Short
            Case "N"
                Return AutoGenControl.CtlLength.Normal
            Case "L"
                Return AutoGenControl.CtlLength.Long
            Case "XL"
                Return AutoGenControl.CtlLength.ExtraLong
        End Select
    End Function
End Class

<Serializable()> _
Friend Class AutoGenMeterGridCollection
    Inherits Dictionary(Of String, AutoGenMeterGrid)
    Private Sub AddItem(ByVal meterGridName As String, ByVal columnIDs As ArrayList _
                        , ByVal columnNames As ArrayList, ByVal rowIDs As ArrayList _
                        , ByVal rowNames As ArrayList, ByVal columnLengths As ArrayList, ByVal controlNameSuffix As String)
        ' Any failure here, such as Add meeting a grid name already present, surfaces as the
        ' generic exception below, without the original exception attached.
        Try
            Dim key As String = meterGridName
            Dim mg As New AutoGenMeterGrid With {.MeterGridName = meterGridName, .ColumnIDs = columnIDs, .ColumnNames = columnNames _
                                                 , .RowIDs = rowIDs, .RowNames = rowNames, .ColumnLengths = columnLengths, .ControlNameSuffix = controlNameSuffix}
            Me.Add(key, mg)
        Catch
            Throw New Exception(String.Format("AutoGenMeterGridCollection.AddItem Failed"))
        End Try
    End Sub

    Public Sub LoadAutoGenMeterGrids(ByVal mainDatabase As MainDatabase, ByVal databaseStrings As IDatabaseStrings)
        ' Clearing first makes a reload replace the previous grids; otherwise every name would
        ' already exist and AddItem would throw on the first row.
        Me.Clear()

        Dim AutoGenMeterGridsDR As IDataReader

        AutoGenMeterGridsDR = mainDatabase.ReadData(mainDatabase.ReadAllDataFromTableCommand("AutoGenMeterGrids"))

        Using AutoGenMeterGridsDR
            While AutoGenMeterGridsDR.Read()
                Dim MeterGridName As String = AutoGenMeterGridsDR("MeterGridName").ToString
                Dim columnNamesText As String = AutoGenMeterGridsDR("ColumnNames").ToString
                Dim columnNames As String
                Dim ColumnNamesID As Integer = CType(AutoGenMeterGridsDR("ColumnNamesID"), Integer)
                ' A negative ColumnNamesID keeps the stored ColumnNames text as headers; 0 or
                ' above uses the language string with that ID. columnNamesText always keeps the
                ' stored text and becomes the column IDs.
                If ColumnNamesID < 0 Then
                    columnNames = AutoGenMeterGridsDR("ColumnNames").ToString
                Else
                    columnNames = databaseStrings.GetMLString(ColumnNamesID)
                End If

                ' Split keeps empty entries and does not trim, so "A,B," gives three items, the
                ' last one empty. IDs and headers are split separately, and nothing here checks
                ' that their counts match.
                Dim columns As New ArrayList(CType(columnNamesText, String).Split(","c))
                Dim colheaders As New ArrayList(CType(columnNames, String).Split(","c))
                Dim rowNamesText As String = AutoGenMeterGridsDR("RowNames").ToString
                ' rownames keeps the stored RowNames text for the row IDs, while rowNamesText is
                ' overwritten below with the header text chosen by RowNamesID.
                Dim rownames As String = AutoGenMeterGridsDR("RowNames").ToString
                Dim RowNamesID As Integer = CType(AutoGenMeterGridsDR("RowNamesID"), Integer)
                If RowNamesID < 0 Then
                    rowNamesText = AutoGenMeterGridsDR("RowNames").ToString
                Else
                    rowNamesText = databaseStrings.GetMLString(RowNamesID)
                End If

                Dim rowHeaders As New ArrayList(CType(rowNamesText, String).Split(","c))
                Dim rowIDs As New ArrayList(CType(rownames, String).Split(","c))
                Dim columnLengths As String = AutoGenMeterGridsDR("ColumnLengths").ToString
                ' The lengths stay as text; ToCtlLength maps codes such as XS or N to CtlLength
                ' values.
                Dim colLengths As New ArrayList(CType(columnLengths, String).Split(","c))
                Dim ControlNameSuffix As String = AutoGenMeterGridsDR("ControlNameSuffix").ToString
                ' rowIDs fills RowIDs and rowHeaders fills RowNames, so RowNames holds the
                ' displayed, possibly translated, headers rather than the stored names.
                Me.AddItem(MeterGridName, columns, colheaders, rowIDs, rowHeaders, colLengths, ControlNameSuffix)
            End While
        End Using
    End Sub

End Class
