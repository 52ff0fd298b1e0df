Option Explicit On
Option Strict On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.DeviceLibrary
Imports Basler.Communications
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Basler.Utilities
Imports Basler.Utilities.Events
Imports Basler.IXSATRO.LogicLibrary

Public Class GridSettingsRules

#Region "Declarations"
    ''' <summary>
    ''' Reset Value to all buffers prior to performing a Save or Edit operation
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _BPI_BULK_TRANSFER_KEY_RESET_VALUE As Integer = 0

    ''' <summary>
    ''' Maximum queue buffer used when sending bulk grid data.  This number is from a protocol point of view.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const _BPI_BULK_TRANSFER_MAX_BUFFER_SIZE As Integer = 50

    Private _collection As GridSettingsCollection
    Private _columns() As GridSettingColumn
    Private _app As MainLibrary.IApplication
    Private _settingNamePrefix As String
    Private _firstColumnName As String
#End Region

#Region "Constructor"

    ''' <summary>
    ''' The order of columns defines the column index used everywhere. It must match the entry
    ''' order in each row's comma-separated setting value.
    ''' </summary>
    Public Sub New(ByVal collection As GridSettingsCollection, ByVal columns() As GridSettingColumn, ByVal app As MainLibrary.IApplication, ByVal settingNamePrefix As String, ByVal firstColumnName As String)
        _collection = collection
        _columns = columns
        _app = app
        _settingNamePrefix = settingNamePrefix
        _firstColumnName = firstColumnName
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Accesses the Device for bulk SetpointGroups setting values.
    ''' </summary>
    ''' <param name="status">WaitView object for updating status.</param>
    ''' <param name="accessType">Access type: Read or Edit.</param>
    ''' <returns>A boolean that indicates if accessing the Device was successful.</returns>
    ''' <remarks></remarks>
    Public Function AccessGridSettings(ByVal status As WaitView, ByVal accessType As DeviceLibrary.ISecurity.AccessType, ByVal gridDescription As String) As Boolean
        Dim result As Boolean = True

        status.UpdateMessLine1(String.Format(MLString.ml_string(1219, "Accessing {0} ({1})"), gridDescription, accessType.ToString))
        status.ResetProgressIndication()
        ' The maximum is the number of rows. Read advances by 1 for each saved value, and edit
        ' advances by one chunk size for each chunk sent.
        status.UpdateProgressMax(_collection.Items.Count)

        If accessType = ISecurity.AccessType.Read Then

            status.UpdateProgressStep(1)
            result = ReadBulkGridSettings(status)

        Else

            ' Matches the chunk size, because EditBulkGridSettings steps the progress once for
            ' each chunk of up to 50 rows.
            status.UpdateProgressStep(_BPI_BULK_TRANSFER_MAX_BUFFER_SIZE)
            result = EditBulkGridSettings(status)

        End If

        Return result
    End Function

    Public Function SendAndSaveEventData(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal value As Integer, ByVal sendAndSaveDel As Basler.IXSATRO.MainLibrary.BaseDomain.SendAndSaveDelegate) As Boolean
        Dim result As Boolean
        Try
            ' With live comms, memory is changed only after the device accepts the pair.
            ' Offline, only memory is changed. Any exception is logged and reported as False.
            If _app.IsLiveMode And _app.ServiceManager.IsValidComms Then
                Dim values As ArrayList = New ArrayList
                Dim keys As ArrayList = New ArrayList

                keys.Add(_columns(columnIndex).BpiKey)
                ' ColumnBPI is indexed by row here and gives this row's BinaryPoint.
                values.Add(ColumnBPI(rowIndex))
                keys.Add(_columns(columnIndex).StateKey)
                values.Add(value.ToString)

                ' The two False arguments are passed as shown for every cell edit. The result
                ' decides whether memory is updated.
                If sendAndSaveDel.Invoke(values, keys, False, False) Then
                    result = SaveRowDataToMemory(rowIndex, columnIndex, value)
                Else
                    result = False
                End If
            Else
                result = SaveRowDataToMemory(rowIndex, columnIndex, value)
            End If
        Catch ex As Exception
            EventUtils.AddExceptionToEventLog(ex, True)
            result = False
        End Try
        Return result
    End Function

    Public Function GetColumnOptions(ByVal columnIndex As Integer) As ICollection
        Dim screenObjExtKey As String = _columns(columnIndex).StateKey
        Dim screenObjId As String = _app.Dac.SettingKeys(screenObjExtKey).ObjectId
        Dim sod As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects(screenObjId, CStr(_app.ActiveCCNumber(IApplication.SettingCollectionEnum.DeviceSettings)))

        If sod IsNot Nothing Then
            ' Names and device values are paired by position, so ComboDeviceData needs at
            ' least as many entries as ComboProgramData.
            Dim ops() As String = sod.ComboProgramData.Split(","c)
            Dim dataArray() As String = sod.ComboDeviceData.Split(","c)
            Dim result(ops.Length - 1) As NameValueItem
            For i As Integer = 0 To ops.Length - 1
                Dim str As String = ops(i)
                ' An entry wrapped in "**" is replaced by the value of the setting it names.
                ' Example: "**AB**" has length 6, so Mid(str, 3, 2) gives "AB", and that
                ' setting's value is shown.
                If Left(str, 2) = "**" AndAlso Right(str, 2) = "**" Then
                    str = _app.GetSettingValue(Mid(str, 3, str.Length - 4))
                End If
                result(i) = New NameValueItem(str, dataArray(i))
            Next
            Return result
        End If
        ' Nothing means no screen object exists for this column's state key in the active
        ' device settings collection.
        Return Nothing
    End Function

    Public Function GetComboValues(ByVal columnIndex As Integer) As String()

        Dim screenObjExtKey As String = _columns(columnIndex).StateKey
        Dim screenObjId As String = _app.Dac.SettingKeys(screenObjExtKey).ObjectId
        Dim sod As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects(screenObjId, CStr(_app.ActiveCCNumber(IApplication.SettingCollectionEnum.DeviceSettings)))

        If sod IsNot Nothing Then
            Dim result() As String = sod.ComboDeviceData.Split(","c)
            Return result
        End If
        Return Nothing
    End Function

    Public Function GetComboNames(ByVal columnIndex As Integer) As String()

        Dim screenObjExtKey As String = _columns(columnIndex).StateKey
        Dim screenObjId As String = _app.Dac.SettingKeys(screenObjExtKey).ObjectId
        Dim sod As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects(screenObjId, CStr(_app.ActiveCCNumber(IApplication.SettingCollectionEnum.DeviceSettings)))

        If sod IsNot Nothing Then
            Dim result() As String = sod.ComboProgramData.Split(","c)
            Return result
        End If
        Return Nothing
    End Function

    Public Sub SetupGridCollction()
        _collection.SetupGridList(_app)
    End Sub

    ''' <summary>
    ''' Default property, so callers can write rules(i) to get the description of row i.
    ''' </summary>
    Default Public ReadOnly Property RowDescription(ByVal rowIndex As Integer) As String
        Get
            Return _collection.Item(rowIndex).Data.Description
        End Get
    End Property

    ''' <summary>
    ''' The argument is a position in the row collection, not a column. It returns that row's
    ''' BinaryPoint, which is the value sent in the column BPI keys for the row. -1 marks a row
    ''' that is never sent.
    ''' </summary>
    Public ReadOnly Property ColumnBPI(ByVal columnIndex As Integer) As Integer
        Get
            Return _collection.Item(columnIndex).Data.BinaryPoint
        End Get
    End Property

    ''' <summary>
    ''' Builds the memory setting name as "prefix.rowName". Both reads and writes of a row's
    ''' values go through this name.
    ''' </summary>
    Public Function GetRowSettingName(ByVal rowIndex As Integer) As String
        Return String.Format("{0}.{1}", _settingNamePrefix, _collection.Item(rowIndex).Data.Name)
    End Function

    Public ReadOnly Property ColumnName(ByVal columnIndex As Integer) As String
        Get
            Return _columns(columnIndex).Name
        End Get
    End Property

    Public ReadOnly Property NumberOfRows() As Integer
        Get
            Return _collection.Items.Count
        End Get
    End Property

    Public ReadOnly Property NumberOfColumns() As Integer
        Get
            Return _columns.Length
        End Get
    End Property

    Public ReadOnly Property FirstColumnName() As String
        Get
            Return _firstColumnName
        End Get
    End Property

    Public ReadOnly Property GetGridViewName() As String
        Get
            Return _collection.GridViewName
        End Get
    End Property

    ''' <summary>
    ''' Index is the item's own index, separate from its position in the collection. It is shown
    ''' in request texts.
    ''' </summary>
    Public ReadOnly Property GetIndex(ByVal rowIndex As Integer) As Integer
        Get
            Return _collection.Item(rowIndex).Index
        End Get
    End Property

    Public ReadOnly Property GetParent(ByVal rowIndex As Integer) As Integer
        Get
            Return _collection.Item(rowIndex).ParentIndex
        End Get
    End Property

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Reads the grid in chunks of up to 50 rows. For each chunk it resets the buffers, queues
    ''' the rows, then reads the values back. All values are collected first and saved to memory
    ''' at the end.
    ''' </summary>
    Private Function ReadBulkGridSettings(ByVal status As WaitView) As Boolean
        Dim success As Boolean = True
        ' Perform a bulk read of the SetpointGroups settings from the Device.
        Try
            Dim trans As Transaction = New Transaction(False)
            Dim stationEndCurr As Integer = 0
            Dim stationEndPrev As Integer = 0
            Dim linesLeft As Integer = _collection.Items.Count
            Dim bufferSize As Integer = _BPI_BULK_TRANSFER_MAX_BUFFER_SIZE
            Dim lineCount As Integer = bufferSize
            Dim i As Integer = 0
            Dim queueBPIindex As Integer

            Dim requestText As String = String.Empty
            Dim requestKVPs As RequestParameters = Nothing
            Dim requestArgs As RequestEventArgs = Nothing
            Dim requestKeys As ArrayList = New ArrayList
            Dim requestValues As ArrayList = New ArrayList
            Dim requestTypes As ArrayList = New ArrayList

            Dim firstLine As GridSettingsCollection.GridItem = Nothing
            Dim lastLine As GridSettingsCollection.GridItem = Nothing

            ' data used to save firmware buffer data to IXSATRO memory.
            Dim dataList As List(Of SendDataEventArgs.DeviceData) = New List(Of SendDataEventArgs.DeviceData)

            Do
                If linesLeft < bufferSize Then
                    lineCount = linesLeft
                Else
                    lineCount = bufferSize
                End If

                ' Inclusive end of the chunk. Example with 120 rows: chunks are 0-49, 50-99
                ' and 100-119, and the last one has lineCount 20.
                stationEndCurr = stationEndPrev + lineCount - 1

                firstLine = _collection.Item(stationEndPrev)
                lastLine = _collection.Item(stationEndPrev + lineCount - 1)

                ' Setup the transmission of the requested SetpointGroups settings
                ' Only save key/type/state for non-empty lines.
                ' Do not add setting state to buffer here - only save the length of the buffer and BPI for empty lines.
                requestKeys.Clear()
                requestValues.Clear()
                requestTypes.Clear()

                ' Reset Buffer
                success = ResetBulkGridFirmwareBuffers()

                If success Then
                    ' Queue this chunk's rows into the firmware buffer by writing each
                    ' non-empty row's BinaryPoint to every column's queue BPI key. The buffer
                    ' was reset just before this, so it only holds this chunk.
                    For i = stationEndPrev To stationEndCurr
                        Dim itemAtIndex As GridSettingsCollection.GridItem = _collection.Item(i)
                        If itemAtIndex.Data.BinaryPoint <> -1 Then    ' if -1 then don't send to device - let buffer skip line
                            For j As Integer = 0 To NumberOfColumns - 1
                                queueBPIindex = j
                                Dim stateKey As String = _columns(queueBPIindex).QueueBpiKey
                                requestKeys.Add(stateKey)
                                requestValues.Add(itemAtIndex.Data.BinaryPoint)
                                requestTypes.Add(_app.GetSettingDataType(stateKey))
                            Next
                        End If
                    Next

                    ' firstLine and lastLine only label the request and may be empty rows.
                    requestText = String.Format("Editing {0} Queue '{1} ({2})' thru '{3} ({4})'", _settingNamePrefix, firstLine.Data.Name, firstLine.Index, lastLine.Data.Name, lastLine.Index)
                    requestKVPs = New RequestParameters(requestText, requestKeys, requestValues, requestTypes, 10000, True, True, False)
                    requestArgs = _app.ServiceManager.GetNewRequestArgs(trans, requestKVPs, True)

                    Dim reqSaveArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                    If success AndAlso Not DirectCast(_app.ServiceManager.Protocol, DeviceLibrary.BaseBEProtocol).RequestEditKey(requestArgs, reqSaveArgs, False, True, Nothing) Then
                        success = False
                    End If

                End If

                ' Setup the transmission of the requested SetpointGroups settings
                ' Only save key/type/state for non-empty lines.
                ' Do not add setting state to buffer here - only save the length of the buffer and BPI for empty lines.
                If success Then
                    requestKeys.Clear()
                    requestValues.Clear()
                    requestTypes.Clear()

                    ' Ask for one value per column for each queued row. Empty rows are left
                    ' out here exactly as they were when queuing, so the answers line up with
                    ' the queued rows.
                    For i = stationEndPrev To stationEndCurr
                        Dim itemAtIndex As GridSettingsCollection.GridItem = _collection.Item(i)
                        If itemAtIndex.Data.BinaryPoint <> -1 Then   ' if -1 then don't ask for a value back for non-empty lines
                            For j As Integer = 0 To NumberOfColumns - 1
                                queueBPIindex = j
                                Dim stateKey As String = _columns(queueBPIindex).QueueStateKey
                                requestKeys.Add(stateKey)
                                requestValues.Add(itemAtIndex.Data.BinaryPoint)
                                requestTypes.Add(_app.GetSettingDataType(stateKey))
                            Next
                        End If
                    Next

                    requestKVPs.KVPairs = Nothing
                    requestKVPs = Nothing
                    requestText = String.Format("Reading {0} Queue '{1} ({2})' thru '{3} ({4})'", _settingNamePrefix, firstLine.Data.Name, firstLine.Index, lastLine.Data.Name, lastLine.Index)
                    requestKVPs = New RequestParameters(requestText, requestKeys, requestValues, requestTypes, 10000, True, True, False)
                    ' RequestReadKey fills requestKVPs.KVPairs with the answers, and they are
                    ' appended in request order. SaveBulkGridValues depends on that order, so
                    ' changing the key order above changes which row and column each value is
                    ' saved to.
                    requestArgs = _app.ServiceManager.GetNewRequestArgs(trans, requestKVPs, True)

                    ' Attempt to perform a bulk read from the SetpointGroups settings
                    If DirectCast(_app.ServiceManager.Protocol, DeviceLibrary.BaseBEProtocol).RequestReadKey(requestArgs, False, True) Then
                        ' Save the contents of the data buffer to memory.
                        dataList.AddRange(requestKVPs.KVPairs)
                    Else
                        success = False
                    End If

                    ' Leaving here also skips the final buffer reset and the save to memory.
                    If Not success Then
                        Exit Do
                    End If
                End If

                ' Update number of setting retrieved from the device so far.
                stationEndPrev = stationEndCurr + 1
                ' Empty rows are still counted and take a slot in the chunk, even though
                ' nothing is sent for them.
                linesLeft = linesLeft - lineCount
            Loop Until (Not success) OrElse linesLeft <= 0

            ' Reset buffer for next use
            If success Then
                success = ResetBulkGridFirmwareBuffers()
            End If

            ' Save the values from the buffer to memory.
            If success Then
                ' Memory is written only after every chunk was read and the final reset
                ' succeeded. A failure in any chunk leaves the stored settings untouched.
                success = SaveBulkGridValues(dataList, 0, status)
            End If

        Catch ex As Exception
            BaseDomain.AddExceptionToEventLog(ex, True)
            success = False
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Writes 0 to every column's queue BPI key in one request. The read path calls this before
    ''' each chunk and once after the last one.
    ''' </summary>
    Private Function ResetBulkGridFirmwareBuffers() As Boolean
        Dim result As Boolean = True
        Dim trans As Transaction = New Transaction(False)
        Dim requestKeys As ArrayList = New ArrayList
        Dim requestValues As ArrayList = New ArrayList
        Dim requestTypes As ArrayList = New ArrayList
        Dim requestText As String = String.Empty
        Dim requestKVPs As RequestParameters = Nothing
        Dim requestArgs As RequestEventArgs = Nothing
        Dim queueBPIIndex As Integer = 0

        For j As Integer = 0 To NumberOfColumns - 1
            queueBPIIndex = j
            ' Add the buffer index state key and initialize the value to 0 to reset the Device's
            ' index buffer.
            Dim stateKey As String = _columns(queueBPIIndex).QueueBpiKey
            requestKeys.Add(stateKey)
            requestValues.Add(0)
            requestTypes.Add(_app.GetSettingDataType(stateKey))
        Next

        ' Setup the transmission of the setting.
        requestText = "Reset Grid Firmware Buffers"
        requestKVPs = New RequestParameters(requestText, requestKeys, requestValues, requestTypes, 10000, True, True, False)
        requestArgs = _app.ServiceManager.GetNewRequestArgs(trans, requestKVPs, True)

        ' Attempt to save the value to the Device.
        Dim reqSaveArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
        If Not DirectCast(_app.ServiceManager.Protocol, DeviceLibrary.BaseBEProtocol).RequestEditKey(requestArgs, reqSaveArgs, False, True, Nothing) Then
            result = False
        End If

        Return result
    End Function

    Private Function SaveBulkGridValues(ByVal dataList As List(Of SendDataEventArgs.DeviceData), ByVal itemIndexStart As Integer, ByVal status As WaitView) As Boolean
        Dim success As Boolean = True
        ' Use data from the data list to advance through the grid list. Skip any blank lines.
        Dim listItemCol As Integer = 0
        ' Count of empty rows stepped over so far. It only grows, so value i lands on the (i \
        ' NumberOfColumns)-th non-empty row. Example with 3 columns and row 1 empty: i 0 to 2
        ' go to row 0, i 3 finds row 1 empty and sets this to 1, and i 3 to 5 go to row 2.
        Dim listItemRow As Integer = 0
        Dim currentBufferItemRow As Integer = 0

        For i As Integer = 0 To dataList.Count - 1
            Dim listValue As Integer = CInt(dataList(i).Value)
            ' i marches down the columns for a row.  In this example it is 0 to 8 per grid for 4 columns with 9 columns each.
            ' With this math I get reversing an assumed order i.E. 0 to 3, 4 to 7, 8 to 11 in @itemIndexStart 
            ' Grid column 0:  itemIndexStart 0 matches i value while itemIndexStart 4 doesn't of 0 to 7 range
            ' Grid column 1:  itemIndexStart 4 matches i value.  itemIndexStart 8 matches i value up to 12.  
            ' ... through to last col at 8 to 12 range.  Works for only 2 bytes writes of 50 items per loop.  Would fail on other sized writes
            currentBufferItemRow = Math.DivRem(i + itemIndexStart, NumberOfColumns, listItemCol)

            ' rowIndex here is the position of the items returned (0 to array.count range) and not the actual rows (0-19 typically for grids)
            While (_collection.Item(currentBufferItemRow + listItemRow).Data.BinaryPoint = -1)
                'If this stayed at -1, you'd be in an infinite loop until this went past the current collection.GridSource.Count
                listItemRow += 1
            End While

            ' Save the value "listValue" to memory.
            If SaveRowDataToMemory(currentBufferItemRow + listItemRow, listItemCol, listValue) Then
                status.PerformProgressStep(-1)
            Else
                ' Rows saved before this point stay saved, so a failure here leaves memory
                ' partly updated. A non-numeric value makes CInt throw, which the caller's Try
                ' logs and reports as failure.
                success = False
                Exit For
            End If
        Next

        Return success
    End Function

    ''' <summary>
    ''' Writes the values stored in memory to the device in chunks of up to 50 rows, one edit
    ''' request per chunk. It stops at the first rejected request, and chunks already sent stay
    ''' on the device.
    ''' </summary>
    Private Function EditBulkGridSettings(ByVal status As WaitView) As Boolean
        Dim success As Boolean = True

#If DEBUG Then
        ' Checked only in debug builds. The Do loop runs its body before the exit test, so an
        ' empty collection still reaches the first chunk with lineCount 0.
        Debug.Assert(_collection.Items.Count > 0)     ' status.UpdateProgressStep(_BPI_BULK_TRANSFER_MAX_BUFFER_SIZE) could return div by zero
#End If

        ' Perform a bulk edit of the SetpointGroups settings from memory to the Device
        Try
            Dim trans As Transaction = New Transaction(False)
            Dim stationEndPrev As Integer = 0
            Dim linesLeft As Integer = _collection.Items.Count
            Dim bufferKVPEndIndex As Integer

            Dim bufferSize As Integer = _BPI_BULK_TRANSFER_MAX_BUFFER_SIZE
            Dim lineCount As Integer = bufferSize
            Dim i As Integer = 0

            Dim requestText As String = String.Empty
            Dim requestKVPs As RequestParameters = Nothing
            Dim requestArgs As RequestEventArgs = Nothing
            Dim requestKeys As ArrayList = New ArrayList
            Dim requestValues As ArrayList = New ArrayList
            Dim requestTypes As ArrayList = New ArrayList

            Dim firstLine As GridSettingsCollection.GridItem = Nothing
            Dim lastLine As GridSettingsCollection.GridItem = Nothing

            Do
                ' If number of settings to be retrieved less than MAX, get just what needs to be retrieved.
                If linesLeft < bufferSize Then
                    lineCount = linesLeft
                Else
                    lineCount = bufferSize
                End If

                ' Set current end to number of settings retrieved not including 'lineCount' 
                ' (aka ends at line 4 starting at line 1 if lineCount = 4... from 1-4, 5-8, 9-12)
                bufferKVPEndIndex = stationEndPrev + lineCount - 1

                firstLine = _collection.Item(stationEndPrev)
                lastLine = _collection.Item(stationEndPrev + lineCount - 1)

                ' Setup the transmission of the requested SetpointGroups settings
                ' Only save key/type/state for non-empty lines.  Still need to put non-zero state in bpi index (when interleaved stations)
                requestKeys.Clear()
                requestValues.Clear()
                requestTypes.Clear()

                ' rowIndex is now the literal row based on "i" being the source item in the grid source...even though the loop
                ' below starts with the collection start of 0
                For i = stationEndPrev To bufferKVPEndIndex
                    Dim itemAtIndex As GridSettingsCollection.GridItem = _collection.Item(i)
                    If itemAtIndex.Data.BinaryPoint <> -1 Then    ' if -1 then don't send to device - let buffer skip line
                        ' Each column sends a pair: the BPI key with the row's BinaryPoint,
                        ' then the state key with the stored value. This is the same key order
                        ' SendAndSaveEventData uses for a single cell.
                        For j As Integer = 0 To NumberOfColumns - 1
                            Dim stateKey As String = _columns(j).BpiKey
                            Dim stateStateKey As String = _columns(j).StateKey
                            requestKeys.Add(stateKey)
                            requestValues.Add(itemAtIndex.Data.BinaryPoint)
                            requestTypes.Add(_app.GetSettingDataType(stateKey))

                            requestKeys.Add(stateStateKey)
                            requestValues.Add(GetColumnValue(i, j))
                            requestTypes.Add(_app.GetSettingDataType(stateStateKey))
                        Next
                    End If
                Next
                requestText = String.Format("Editing {0} '{1} ({2})' thru '{3} ({4})'", _settingNamePrefix, firstLine.Data.Name, firstLine.Index, lastLine.Data.Name, lastLine.Index)
                requestKVPs = New RequestParameters(requestText, requestKeys, requestValues, requestTypes, 10000, True, True, False)
                requestArgs = _app.ServiceManager.GetNewRequestArgs(trans, requestKVPs, True)

                ' Attempt to perform the edit to the grid settings
                Dim reqSaveArgs As New DeviceLibrary.BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                If success AndAlso Not DirectCast(_app.ServiceManager.Protocol, DeviceLibrary.BaseBEProtocol).RequestEditKey(requestArgs, reqSaveArgs, False, True, Nothing) Then
                    success = False
                End If
                requestKVPs = Nothing

                If Not success Then
                    Exit Do
                End If

                status.PerformProgressStep(-1)

                ' Update number of setting retrieved from the device so far.
                stationEndPrev = bufferKVPEndIndex + 1
                linesLeft = linesLeft - lineCount

            Loop Until (Not success) OrElse linesLeft <= 0 ' end of source

        Catch ex As Exception
            BaseDomain.AddExceptionToEventLog(ex, True)
            success = False
        End Try

        Return success
    End Function

    Private Function SaveRowDataToMemory( _
        ByVal rowIndex As Integer, _
        ByVal columnIndex As Integer, _
        ByVal value As Integer) As Boolean
        Dim result As Boolean = True
        Try
            Dim name As String = GetRowSettingName(rowIndex)
            Dim state As String = _app.GetSettingValue(name)
            ' The row's setting is a comma-separated list with one entry per column. Only the
            ' entry at columnIndex is replaced. Example: "1,2,3" with column 1 and value 7
            ' becomes "1,7,3". A column beyond the list throws, and the error is logged and
            ' reported as False.
            Dim allValues As String() = state.Split(","c)
            allValues(columnIndex) = value.ToString
            state = String.Join(",", allValues)
            _app.SaveSetting(name, state)
        Catch ex As Exception
            BaseDomain.AddExceptionToEventLog(ex, True)
            result = False
        End Try
        Return result
    End Function

    Private Function GetColumnValue(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As String
        Dim stationName As String = GetRowSettingName(rowIndex)
        ' No Try here: a column beyond the stored list throws to the caller, where
        ' EditBulkGridSettings logs it and fails the edit.
        Dim stationSoeMask As String = _app.GetSettingValue(stationName)
        Dim allMasks As String() = stationSoeMask.Split(","c)
        Dim value As String = allMasks(columnIndex)
        Return value
    End Function

#End Region

End Class
