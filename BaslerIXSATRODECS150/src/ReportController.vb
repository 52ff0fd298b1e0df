Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.DeviceLibrary

''' <summary>
''' Report screen for two views picked by suffix: "SOE" for the event log and "LS" for load share
''' status.
''' </summary>
Public Class ReportController
    Inherits IXSATRO.ScreenLibrary.ReportController


#Region "Class Constants"
    Public Shared ReadOnly Property EVENT_LOG_NAME() As String
        Get
            Return MLString.ml_string(7023, "Event Log")
        End Get
    End Property

    Public Shared ReadOnly Property LOAD_SHARE_STATUS_NAME() As String
        Get
            Return MLString.ml_string(7024, "Network Load Share Status")
        End Get
    End Property

#End Region

#Region "Class Attributes"

#End Region

#Region "Constructor"
    Sub New()
        'Empty
    End Sub
#End Region

#Region "Overridable Methods"

    ''' <summary>
    ''' The computer's language is sent to the device each time this screen initializes, before the
    ''' base class initializes.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        UpdateLanguageInDevice()
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As System.Collections.Generic.IList(Of String))
        keys.Add(App.CommonKeys.AppBuildInfo)
        keys.Add(App.CommonKeys.AppPartNum)
        keys.Add(App.CommonKeys.AppVersionInfo)
        keys.Add(App.CommonKeys.SerialNum)
        keys.Add("600230000")
        keys.Add(App.CommonKeys.BootVersionInfo)
        MyBase.RegisterAdditionalKeys(keys)
    End Sub

    Protected Overrides Sub InitReportSettings(viewNameSuffix As String)
        ' There is no Case Else, so any other suffix leaves the report settings untouched here.
        Select Case viewNameSuffix

            Case "SOE"
                SetReportSettings(EVENT_LOG_NAME, "401000001", True, "401000006",
                                  False, True, False, String.Empty, String.Empty, String.Empty)

            Case "LS"
                SetReportSettings(LOAD_SHARE_STATUS_NAME, "300051000", False, Nothing, True)

        End Select
    End Sub

    ''' <summary>
    ''' Check to see if the style has hidden the single line meter on the line side.
    ''' </summary>
    ''' <returns>True if hidden False if not</returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' For any view but "LS" the function ends without a Return and so yields False, meaning
        ' the function is never disabled there.
        If (View.ViewNameSuffix = "LS") Then
            Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.LS_SINGLE_LINE_METER)
        End If
    End Function

#End Region

#Region "View & App Events"


    ''' <summary>
    ''' Parses out ASCII data containing list view information and calls base class update method
    ''' </summary>
    ''' <param name="asciiData"></param>
    ''' <remarks></remarks>
    Private Delegate Sub UpdateDisplayDelegate(ByVal asciiData As String)
    Public Overrides Sub UpdateDisplay(ByVal asciiData As String)

        ' Calls from another thread re-enter this method on the view's thread.
        If (_view.InvokeRequired) Then
            Dim d As New UpdateDisplayDelegate(AddressOf UpdateDisplay)
            _view.Invoke(d, New Object() {asciiData})
        Else
            ' Clearing the columns on empty data makes the next non-empty data rebuild the header
            ' from its first row.
            If asciiData = String.Empty Then
                _view.uiSoeList.Columns.Clear()
                Exit Sub
            End If

            ' parse data
            UpdateListViewDisplay(_view.uiSoeList, asciiData, _rowDelimiter, _columnDelimiter, _columnFilter)
            If _allowSorting Then
                InitColumnSorters()
                SortListViewByDate()
            End If
        End If
    End Sub

#End Region

#Region "Class Methods"

    ''' <summary>
    ''' Updates listview based on listcontrol, data, delimeters, and optional filter array
    ''' </summary>
    ''' <param name="listControl"></param>
    ''' <param name="data"></param>
    ''' <param name="rowDelimiter"></param>
    ''' <param name="columnDelimiter"></param>
    ''' <param name="columnFilter"></param>
    ''' <remarks></remarks>
    Private Delegate Sub UpdateListViewDisplayDelegate(ByVal listControl As BaslerListView, ByVal data As String, ByVal rowDelimiter As String, ByVal columnDelimiter As String, ByVal columnFilter As Integer())
    Public Sub UpdateListViewDisplay(ByVal listControl As BaslerListView, ByVal _
            data As String, rowDelimiter As String, columnDelimiter As String, Optional ByVal columnFilter() As Integer = Nothing)

        If (listControl.InvokeRequired) Then
            Dim d As New UpdateListViewDisplayDelegate(AddressOf UpdateListViewDisplay)
            listControl.Invoke(d, New Object() {listControl, data, rowDelimiter, columnDelimiter, columnFilter})
        Else
            Try
                ' parse data
                Dim rows() As String = data.Split(rowDelimiter.ToCharArray)

                ' The sorter is cleared before items are added, so they are not sorted one by one
                ' as they go in.
                listControl.BeginUpdate()

                ' Clear sort
                listControl.ListViewItemSorter = Nothing

                ' Row 0 is always treated as the header and skipped as data, even when the columns
                ' already exist.
                If listControl.Columns.Count <= 0 Then
                    ParseColumnHeader(listControl, rows(0), columnDelimiter, columnFilter)
                End If

                listControl.Items.Clear()
                ' add rows
                For i As Integer = rows.Length - 1 To 1 Step -1
                    ParseDelimitedRow(listControl, rows(i), columnDelimiter, columnFilter)
                Next
                listControl.AutoResizeColumns()
                listControl.EndUpdate()
                If listControl.Columns.Count > 0 Then
                    ' Widens the first column by 10 pixels beyond its auto-resized width (after EndUpdate: Mono sizes them only then).
                    listControl.Columns(0).Width += 10
                End If
            Catch ex As Exception
                Log.Error(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds first column in listview based on column delimeters , filter array, and values in columnRow
    ''' </summary>
    ''' <param name="listControl"></param>
    ''' <param name="columnRow"></param>
    ''' <param name="columnDelimiter"></param>
    ''' <param name="columnFilter"></param>
    ''' <remarks></remarks>
    Private Sub ParseColumnHeader(ByVal listControl As ListView, ByVal columnRow As String,
                                  ByVal columnDelimiter As String, ByVal columnFilter() As Integer)
        Dim values() As String = columnRow.Split(columnDelimiter.ToCharArray)

        Dim filteredRow() As String = Filter(columnFilter, values)
        ' Columns start at width 30 and are auto-resized later. If the filter keeps no column,
        ' this index throws and the caller's Try logs it.
        listControl.Columns.Add(filteredRow(0), 30, HorizontalAlignment.Left)

        For i As Integer = 1 To filteredRow.Length - 1
            listControl.Columns.Add(filteredRow(i), 30, HorizontalAlignment.Left)
        Next
    End Sub

    ''' <summary>
    ''' Adds rows to listview based on a exported csv file for the SOE Data on the view
    ''' </summary>
    ''' <param name="listControl"></param>
    ''' <param name="row"></param>
    ''' <param name="columnDelimiter"></param>
    ''' <param name="columnFilter"></param>
    ''' <remarks></remarks>
    Private Sub ParseDelimitedRow(ByVal listControl As ListView,
                                  ByVal _
                                  row As String, ByVal columnDelimiter As String, ByVal columnFilter() As Integer)
        Dim values() As String = row.Split(columnDelimiter.ToCharArray)
        Dim filteredRow() As String = Filter(columnFilter, values)
        Dim index As Integer = 0
        Dim bpiItem As BinaryPointCollection.BPIItem = Nothing


        ' Rows with fewer values than there are columns are dropped. This includes a trailing
        ' empty line, which splits into one empty value.
        If filteredRow.Length >= listControl.Columns.Count Then
            Dim item As New ListViewItem(filteredRow(0))

            ' In the event log the second column holds a binary point index, which is replaced by
            ' that point's description. If the lookup fails, the raw value stays and the error is
            ' logged.
            If _view.ViewNameSuffix = "SOE" Then
                Try
                    index = CType(filteredRow(1), Integer)
                    bpiItem = App.Dac.BinaryPoints.Item(index)
                    filteredRow(1) = App.GetDescFromSettingNameRef(bpiItem.Description, SettingsCollection.SettingCollectionTypeEnum.NameRefCollection)

                Catch ex As Exception
                    Log.Error(ex)
                End Try
            End If

            For i As Integer = 1 To filteredRow.Length - 1
                item.SubItems.Add(filteredRow(i))
            Next
            If item IsNot Nothing Then
                listControl.Items.Add(item)
            End If

            item = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Returns filtered array based on BPIs that are being shown
    ''' </summary>
    ''' <param name="columnFilter"></param>
    ''' <param name="strArr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Filter(ByVal columnFilter() As Integer, ByVal strArr() As String) As String()

        Dim returnArray As String()
        Dim tmp As New ArrayList

        ' With no filter the input array itself is returned, not a copy.
        If columnFilter Is Nothing Then
            returnArray = strArr
            Return returnArray
        End If

        Dim index As Integer
        For index = 0 To strArr.Length - 1
            ' Kept values follow source order, so the order and duplicates in columnFilter have no
            ' effect: filter {2,0} on {a,b,c} gives {a,c}.
            If Array.IndexOf(Of Integer)(columnFilter, index) > -1 Then
                'column matches filter item, add column data to return array

                tmp.Add(strArr(index))
            End If

        Next


        returnArray = tmp.ToArray(GetType(String))
        Return returnArray
    End Function

    ''' <summary>
    ''' Maps the computer's language to a device code and writes it to setting "600191303". English
    ''' and any unlisted language send "0".
    ''' </summary>
    Private Sub UpdateLanguageInDevice()
        Dim usersLanguage As String

        ' Set the user's language based on the language selected on the computer running IXSATRO
        Select Case SelectedLanguage.SelectedCulture.EnglishName
            Case "Chinese (Simplified) Legacy"
                usersLanguage = "4"
            Case "Russian"
                usersLanguage = "3"
            Case "German"
                usersLanguage = "2"
            Case "Spanish"
                usersLanguage = "1"
            Case Else
                usersLanguage = "0"
        End Select

        SaveAndSendDataToDevice(usersLanguage, "600191303", True, True)
    End Sub

#End Region
End Class
