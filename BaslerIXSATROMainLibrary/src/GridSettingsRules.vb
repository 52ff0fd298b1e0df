' Drives a grid of settings in which each row is an item of the GridSettingsCollection and each
' column is a GridSettingColumn. A row's values are kept as one comma-separated setting named
' prefix.rowName, with one entry per column position. AccessGridSettings is the entry point. A
' read goes through ReadBulkGridSettings, which writes each row's BinaryPoint to the per-column
' queue keys in batches, reads the queued state keys back, and hands the flat result list to
' SaveBulkGridValues. An edit goes through EditBulkGridSettings, which writes pairs of BinaryPoint
' and current column value in batches. SendAndSaveEventData handles single cells, and every
' in-memory update ends in SaveRowDataToMemory.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.Communications
''' <summary>
''' The class containing the application specific rules for the BESTwave Grid Settings.
''' </summary>
Public Class GridSettingsRules
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.GridSettingsRules")
#Region "Declarations"
    ''' <summary>
    ''' Written to every column's QueueBpiKey by ResetBulkGridFirmwareBuffers before each read batch
    ''' and once more after the last one.
    ''' </summary>
    Private Const _BPI_BULK_TRANSFER_KEY_RESET_VALUE As Integer = 0
    ' The GridSettingsCollection instance that contains the GridSettings devices.
    Private _collection As GridSettingsCollection
    ''' <summary>
    ''' Column definitions; a column's position in this array is also the position of its value
    ''' inside each row's comma-separated setting string, and NumberOfColumns is this array's
    ''' length.
    ''' </summary>
    Private _columns As GridSettingColumn()
    Private _app As IApplication
    ''' <summary>
    ''' Joined with a row's Data.Name by GetRowSettingName to form the name of the setting that
    ''' holds that row's values.
    ''' </summary>
    Private _settingNamePrefix As String
    Private _firstColumnName As String
    ''' <summary>
    ''' Stays -1 until SetupGridCollection stores the CCValue of the DeviceCCData it was given.
    ''' </summary>
    Private _setCC As Integer = -1

    Public ReadOnly Property SetCC() As Integer
        Get
            Return _setCC
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Constructor that takes in a GridSettingsCollection.
    ''' </summary>
    Public Sub New(ByVal collection As GridSettingsCollection, ByVal columns As GridSettingColumn(), ByVal app As IApplication, _
                   ByVal settingNamePrefix As String, ByVal firstColumnName As String)
        _collection = collection
        _columns = columns
        _app = app
        _settingNamePrefix = settingNamePrefix
        _firstColumnName = firstColumnName
    End Sub

    ''' <summary>
    ''' Read or edit Grid Setting devices from the active device.
    ''' The GridSettingsCollection is set up to contain the devices that may be read.
    ''' </summary>
    Public Function AccessGridSettings(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByVal gridDescription As String, _
                                ByVal settings As SettingsCollection) As Boolean
        Dim retVal As Boolean = True

        status.UpdateMessage1(String.Format(ml_string(4836, "Accessing {0} ({1})"), gridDescription, accessType.ToString))
        status.ResetProgressIndication()
        ' The progress maximum is the row count; a read uses a step of 1 and is stepped once per
        ' saved value in SaveBulkGridValues, while an edit uses a step of MaxBpiBulkTransferSize
        ' and is stepped once per batch of that many rows.
        status.UpdateProgressMax(_collection.Items.Count)
        If (accessType = ISecurity.AccessType.Read) Then
            ' A read with no target collection saves into the application's settings file data.
            If (settings Is Nothing) Then
                settings = _app.Dac.SettingsFileData.Settings
            End If
            status.UpdateProgressStep(1)
            retVal = ReadBulkGridSettings(status, settings)
        Else
            status.UpdateProgressStep(_app.MaxBpiBulkTransferSize)
            retVal = EditBulkGridSettings(status)
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' With no style number the collection is asked with no application option and a True flag;
    ''' otherwise the option for that style is looked up and the flag is False.
    ''' </summary>
    Public Function IsSettingAvailable(ByVal settingName As String, ByVal styleNumber As String, ByVal ccData As DeviceCCData) As Boolean
        If styleNumber Is Nothing Then
            Return _collection.IncludeThisDbRow(settingName, Nothing, ccData, True)
        Else
            Return _collection.IncludeThisDbRow(settingName, _app.ApplicationOption(styleNumber), ccData, False)
        End If
    End Function

    ''' <summary>
    ''' Sends the row's value to the device when connected, then saves it to memory.
    ''' </summary>
    Public Function SendAndSaveEventData(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal value As Integer, ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate) As Boolean
        Try
            Dim settingsFileData As SettingsCollection = _app.Dac.SettingsFileData.Settings
            ' Only a live session with valid comms sends to the device; otherwise the value is
            ' only saved to memory. When the send delegate returns False the save is skipped, so
            ' the in-memory setting stays unchanged.
            If _app.IsLiveMode And _app.ServiceManager.IsValidComms() Then
                'set up the data then send the new value and load the data to the file as well
                Dim dataList As New System.Collections.ArrayList
                Dim keyList As New System.Collections.ArrayList
                ' Two key/value pairs are sent in this order: the column's BpiKey with the row's
                ' BinaryPoint, then the column's StateKey with the new value.
                keyList.Add(_columns(columnIndex).BpiKey)
                ' ColumnBPI indexes the row collection, so passing rowIndex here yields this row's
                ' BinaryPoint.
                dataList.Add(ColumnBPI(rowIndex))
                keyList.Add(_columns(columnIndex).StateKey)
                dataList.Add(value.ToString)
                If sendAndSaveDel.Invoke(dataList, keyList, False, False) Then
                    Return SaveRowDataToMemory(rowIndex, columnIndex, value, settingsFileData)
                Else
                    Return False
                End If
            Else
                Return SaveRowDataToMemory(rowIndex, columnIndex, value, settingsFileData)
            End If
        Catch ex As Exception
            ' Any exception, including one from an out-of-range row or column index, is logged and
            ' reported as False.
            log.Error(ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns a collection of options to display in a control
    ''' </summary>
    ''' <returns>ICollection - A collection of options to attach to a control</returns>
    Public Function GetColumnOptions(ByVal columnIndex As Integer) As ICollection
        ' The column's StateKey leads to a screen object id, and the screen object for the active
        ' CC supplies both combo lists; if there is no such object the method returns Nothing.
        Dim stateKey As String = _columns(columnIndex).StateKey
        Dim objectId As String = _app.Dac.SettingKeys.Item(stateKey).ObjectId
        Dim obj As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects.Item(objectId, _app.ActiveCCData)
        ' ComboProgramData holds the "friendly language" names of what the entry is.
        ' ComboDeviceData holds the values to cross reference and check against to find the index to display.
        If Not obj Is Nothing Then
            Dim names() As String = obj.ComboProgramData
            Dim values() As String = obj.ComboDeviceData
            ' One item per name; values must have at least as many entries as names, or the
            ' indexing below throws.
            Dim items(names.Length - 1) As NameValueItem
            For i As Integer = 0 To names.Length - 1
                Dim nm As String = names(i)
                ' Names wrapped in ** are indirections: the text between the markers is a setting
                ' name whose current value becomes the display name, e.g. "**Abc**" (length 7)
                ' gives Mid(nm, 3, 3) = "Abc".
                If Left(nm, 2) = "**" AndAlso Right(nm, 2) = "**" Then
                    nm = _app.GetSettingValue(Mid(nm, 3, nm.Length - 4))
                End If
                items(i) = New NameValueItem(nm, values(i))
            Next
            Return items
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the Combo Values to display in a control
    ''' </summary>
    ''' <returns>String array - An array of strings to attach to a control</returns>
    Public Function GetComboValues(ByVal columnIndex As Integer) As String()
        ' Same lookup chain as GetColumnOptions, but the raw device values are returned as stored.
        Dim stateKey As String = _columns(columnIndex).StateKey
        Dim objectId As String = _app.Dac.SettingKeys.Item(stateKey).ObjectId
        Dim obj As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects.Item(objectId, _app.ActiveCCData)
        ' ComboDeviceData holds the values to cross reference and check against to find the index to display.
        If Not obj Is Nothing Then
            Return obj.ComboDeviceData
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the Combo Names to display in a control
    ''' </summary>
    ''' <returns>String array - An array of strings to attach to a control</returns>
    Public Function GetComboNames(ByVal columnIndex As Integer) As String()
        ' Same lookup chain as GetComboValues; the display names are returned unprocessed, so any
        ' ** markers remain in them.
        Dim stateKey As String = _columns(columnIndex).StateKey
        Dim objectId As String = _app.Dac.SettingKeys.Item(stateKey).ObjectId
        Dim obj As ScreenObjectCollection.ScreenObjectItem = _app.Dac.ScreenObjects.Item(objectId, _app.ActiveCCData)
        ' ComboProgramData holds the "friendly language" names of what the entry is.
        If Not obj Is Nothing Then
            Return obj.ComboProgramData
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Records the CC value for SetCC and rebuilds the row list for the style's application option
    ''' and that CC; the row indexes used by the other members refer to this list.
    ''' </summary>
    Public Sub SetupGridCollection(ByVal styleNumber As String, ByVal cc As DeviceCCData)
        _setCC = cc.CCValue
        _collection.SetupGridList(_app.ApplicationOption(styleNumber), cc)
    End Sub

    Default Public ReadOnly Property RowDescription(ByVal rowIndex As Integer) As String
        Get
            Return _collection.Item(rowIndex).Data.Description
        End Get
    End Property

    ''' <summary>
    ''' Despite the parameter name, the index selects an item of the row collection, and that item's
    ''' BinaryPoint is returned.
    ''' </summary>
    Public ReadOnly Property ColumnBPI(ByVal columnIndex As Integer) As Integer
        Get
            Return _collection.Item(columnIndex).Data.BinaryPoint
        End Get
    End Property

    Public Function GetRowSettingName(ByVal rowIndex As Integer) As String
        ' E.g. prefix "P" and row name "R" give "P.R"; SaveRowDataToMemory and GetColumnValue use
        ' this name as the setting key.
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
    ''' The row's Index string, which also appears in the task descriptions of bulk transfers.
    ''' </summary>
    Public ReadOnly Property GetIndex(ByVal rowIndex As Integer) As String
        Get
            Return _collection.Item(rowIndex).Index
        End Get
    End Property

    Public ReadOnly Property GetParent(ByVal rowIndex As Integer) As String
        Get
            Return _collection.Item(rowIndex).ParentIndex
        End Get
    End Property

#Region "Private methods"

    ''' <summary>
    ''' Reads the grid items from the device in bulk transfers and saves the values.
    ''' </summary>
    Private Function ReadBulkGridSettings(ByVal status As WaitView, ByVal settings As SettingsCollection) As Boolean
        Dim result As Boolean = True

        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim numberToTransfer As Integer
            ' Counts rows, not keys: each batch covers up to MaxBpiBulkTransferSize rows, and each
            ' included row adds one key per column.
            Dim numberLeftToTransfer As Integer = _collection.Items.Count
            Dim colCount As Integer = 0
            Dim maxBulkTransferSize As Integer = _app.MaxBpiBulkTransferSize
            Dim numberTransferred As Integer = maxBulkTransferSize
            Dim taskDescription As String = String.Empty
            Dim requestParams As RequestParameters = Nothing
            Dim reqEventArgs As RequestEventArgs = Nothing


            Dim bpiList As New ArrayList
            Dim states As New ArrayList
            Dim keyDataTypes As New ArrayList

            Dim firstItem As GridSettingsCollection.GridItem = Nothing
            Dim lastItem As GridSettingsCollection.GridItem = Nothing

            ' Collects every batch's read results in request order; SaveBulkGridValues relies on
            ' that row-major, column-inner order to map the values back to cells.
            Dim fullDataList As New List(Of Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData)  ' List of points read from the device
            Do
                ' The last batch takes whatever rows remain, e.g. 25 rows with a batch size of 10
                ' give batches of 10, 10 and 5.
                If numberLeftToTransfer < maxBulkTransferSize Then
                    numberToTransfer = numberLeftToTransfer
                Else
                    numberToTransfer = maxBulkTransferSize
                End If

                j = i + numberToTransfer - 1
                firstItem = _collection.Item(i)
                ' The first and last items of the batch serve only to label the task descriptions.
                lastItem = _collection.Item(i + numberToTransfer - 1)

                bpiList.Clear()
                states.Clear()
                keyDataTypes.Clear()

                ' Every batch starts by zeroing the queue keys; a failed reset skips the batch's
                ' write and read and ends the loop.
                result = ResetBulkGridFirmwareBuffers()

                If result Then
                    For rowIndex = i To j
                        Dim item As GridSettingsCollection.GridItem = _collection.Item(rowIndex)
                        ' Rows whose BinaryPoint is -1 contribute no keys; SaveBulkGridValues
                        ' skips the same rows when it maps values back.
                        If (item.Data.BinaryPoint <> -1) Then
                            For colIndex As Integer = 0 To NumberOfColumns() - 1
                                Dim listKey As String = _columns(colIndex).QueueBpiKey
                                bpiList.Add(listKey)
                                ' The value written to each column's QueueBpiKey is the row's
                                ' BinaryPoint.
                                states.Add(item.Data.BinaryPoint)
                                keyDataTypes.Add(_app.GetSettingDataType(listKey))
                            Next
                        End If
                    Next


                    taskDescription = String.Format("Editing {0} Queue '{1} ({2})' thru '{3} ({4})'", _settingNamePrefix, firstItem.Data.Name, firstItem.Index, lastItem.Data.Name, lastItem.Index)
                    requestParams = New RequestParameters(taskDescription, bpiList, states, keyDataTypes, 10000, True)
                    reqEventArgs = _app.ServiceManager.GetNewRequestArgs(requestParams, True)
                    Dim reqArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
                    ' ***** Write the number of entries in the Queue to the firmware here *****
                    If result AndAlso _app.ServiceManager.Protocol.RequestEditKey(reqEventArgs, reqArgs, False, True, Nothing) = False Then
                        ' A failed queue write leaves result False, so the read step below is
                        ' skipped and the loop ends.
                        result = False
                    End If
                End If

                If result Then
                    bpiList.Clear()
                    states.Clear()
                    keyDataTypes.Clear()
                    For rowIndex = i To j
                        Dim item As GridSettingsCollection.GridItem = _collection.Item(rowIndex)
                        If (item.Data.BinaryPoint <> -1) Then
                            For colIndex As Integer = 0 To NumberOfColumns() - 1
                                ' The read request uses each column's QueueStateKey in the same
                                ' row and column order as the queue write above.
                                Dim listKey As String = _columns(colIndex).QueueStateKey
                                bpiList.Add(listKey)
                                states.Add(item.Data.BinaryPoint)
                                keyDataTypes.Add(_app.GetSettingDataType(listKey))
                            Next
                        End If
                    Next


                    ' Clears the previous request's key/value pairs before the read request is
                    ' built.
                    requestParams.KVPairs = Nothing
                    requestParams = Nothing
                    taskDescription = String.Format("Reading {0} Queue '{1} ({2})' thru '{3} ({4})'", _settingNamePrefix, firstItem.Data.Name, firstItem.Index, lastItem.Data.Name, lastItem.Index)

                    requestParams = New RequestParameters(taskDescription, bpiList, states, keyDataTypes, 10000, True)
                    reqEventArgs = _app.ServiceManager.GetNewRequestArgs(requestParams, True)
                    ' ***** Read from the firmware here *****
                    If _app.ServiceManager.Protocol.RequestReadKey(reqEventArgs, False, True) Then
                        ' Add the values to the list of results.
                        fullDataList.AddRange(requestParams.KVPairs)
                        ' check for error these additional functions.
                        If result = False Then Exit Do
                    Else
                        ' A failed read ends the loop at once, and none of the values collected so
                        ' far are saved.
                        result = False
                        Exit Do
                    End If
                End If

                ' The next batch starts right after the last row of this one.
                i = j + 1
                numberLeftToTransfer = numberLeftToTransfer - numberToTransfer

            Loop While result = True AndAlso numberLeftToTransfer > 0

            If result Then
                ' The queue keys are zeroed again after the last batch, and the collected values
                ' are saved only if that reset succeeds.
                result = ResetBulkGridFirmwareBuffers()
            End If

            If result Then
                ' The start offset is 0 because fullDataList begins with the first included row.
                result = SaveBulkGridValues(fullDataList, 0, status, settings)
            End If

        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

    Private Function ResetBulkGridFirmwareBuffers() As Boolean
        ' Reset to 0 the grid location that is considered the length of the used list.
        ' Set the BPI value to 0 and send it first before writing the rest of the values.
        Dim retVal As Boolean = True
        Dim bpiList As New ArrayList
        Dim resetValueList As New ArrayList
        Dim keyDataTypes As New ArrayList
        Dim taskDescription As String = String.Empty
        For colIndex As Integer = 0 To NumberOfColumns() - 1
            Dim listKey As String = _columns(colIndex).QueueBpiKey
            bpiList.Add(listKey)
            resetValueList.Add(_BPI_BULK_TRANSFER_KEY_RESET_VALUE)
            keyDataTypes.Add(_app.GetSettingDataType(listKey))
        Next

        taskDescription = "Reset Grid Firmware Buffers"
        Dim requestParams As New RequestParameters(taskDescription, bpiList, resetValueList, keyDataTypes, 10000, True)
        Dim reqEventArgs As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(requestParams, True)

        Dim reqArgs As New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
        If Not _app.ServiceManager.Protocol.RequestEditKey(reqEventArgs, reqArgs, False, True, Nothing) Then
            retVal = False
        End If

        Return retVal
    End Function

    Private Function SaveBulkGridValues(ByVal dataList As List(Of Basler.IXSATRO.Communications.SendDataEventArgs.DeviceData), _
                                        ByVal itemIndexStart As Integer, ByVal status As WaitView, ByVal settings As SettingsCollection) As Boolean
        Dim retVal As Boolean = True
        Dim colIndex As Integer = 0
        Dim rowIndex As Integer = 0
        Dim remappedStartIndex As Integer = 0

        ' Go through entire data list and save value to objects.
        For i As Integer = 0 To dataList.Count - 1
            Dim newValue As Integer = CInt(dataList(i).Value)
            ' Math.DivRem splits the flat index into row and column, e.g. with 3 columns, i = 7
            ' gives row 2, column 1.
            rowIndex = Math.DivRem(i + itemIndexStart, NumberOfColumns(), colIndex)
            ' place the remapped index into a variable; the devices are not necessarily in order of CC data position.
            While _collection.Item(rowIndex + remappedStartIndex).Data.BinaryPoint = -1
                remappedStartIndex += 1
            End While
            If SaveRowDataToMemory(rowIndex + remappedStartIndex, colIndex, newValue, settings) Then
                ' One progress step per saved value.
                status.PerformProgressStep(-1)
            Else
                ' The first failed save stops the loop; values saved before it stay saved.
                retVal = False
                Exit For
            End If
        Next

        Return retVal
    End Function

    Private Function EditBulkGridSettings(ByVal status As WaitView) As Boolean
        Dim result As Boolean = True

        Try
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim numberToTransfer As Integer
            Dim numberLeftToTransfer As Integer = _collection.Items.Count
            Dim colCount As Integer = 0
            Dim maxBulkTransferSize As Integer = _app.MaxBpiBulkTransferSize
            Dim numberTransferred As Integer = maxBulkTransferSize
            Dim taskDescription As String = String.Empty
            Dim requestParams As RequestParameters = Nothing
            Dim reqEventArgs As RequestEventArgs = Nothing


            Dim bpiList As New ArrayList
            Dim states As New ArrayList
            Dim keyDataTypes As New ArrayList

            Dim firstItem As GridSettingsCollection.GridItem = Nothing
            Dim lastItem As GridSettingsCollection.GridItem = Nothing
            Dim reqArgs As BaseBEProtocol.RequestSaveArgs

            Do
                If numberLeftToTransfer < maxBulkTransferSize Then
                    numberToTransfer = numberLeftToTransfer
                Else
                    numberToTransfer = maxBulkTransferSize
                End If

                j = i + numberToTransfer - 1
                firstItem = _collection.Item(i)
                lastItem = _collection.Item(i + numberToTransfer - 1)

                bpiList.Clear()
                states.Clear()
                keyDataTypes.Clear()

                For rowIndex = i To j
                    Dim item As GridSettingsCollection.GridItem = _collection.Item(rowIndex)
                    If (item.Data.BinaryPoint <> -1) Then
                        For colIndex As Integer = 0 To NumberOfColumns() - 1
                            Dim bpiKey As String = _columns(colIndex).BpiKey
                            Dim stateKey As String = _columns(colIndex).StateKey
                            ' Each included row adds two pairs per column: the BpiKey with the
                            ' row's BinaryPoint, then the StateKey with the column's current
                            ' value.
                            bpiList.Add(bpiKey)
                            states.Add(item.Data.BinaryPoint)
                            keyDataTypes.Add(_app.GetSettingDataType(bpiKey))
                            bpiList.Add(stateKey)
                            ' Values come from the application's current setting, not from a
                            ' settings collection passed in. The row's position in the collection
                            ' is used for the name lookup.
                            states.Add(GetColumnValue(rowIndex, colIndex))
                            keyDataTypes.Add(_app.GetSettingDataType(stateKey))
                        Next
                    End If
                Next

                taskDescription = String.Format("Editing {0} '{1} ({2})' thru '{3} ({4})'", _settingNamePrefix, firstItem.Data.Name, firstItem.Index, lastItem.Data.Name, lastItem.Index)
                requestParams = New RequestParameters(taskDescription, bpiList, states, keyDataTypes, 10000, True)
                reqEventArgs = _app.ServiceManager.GetNewRequestArgs(requestParams, True)
                reqArgs = New BaseBEProtocol.RequestSaveArgs(False, False, _
                                                        False, False)
                ' ***** Write to the firmware here *****
                If result AndAlso _app.ServiceManager.Protocol.RequestEditKey(reqEventArgs, reqArgs, False, True, Nothing) = False Then
                    ' A failed write ends the loop; batches already sent are not undone.
                    result = False
                End If

                requestParams = Nothing

                If result = False Then Exit Do

                ' Update the progress bar graph.
                status.PerformProgressStep(-1)

                i = j + 1
                numberLeftToTransfer = numberLeftToTransfer - numberToTransfer
            Loop While result = True AndAlso numberLeftToTransfer > 0

        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Save the item's value to the SettingCollection for the rowIndex and that device's columnIndex setting.
    ''' </summary>
    Private Function SaveRowDataToMemory(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal value As Integer, ByVal settings As SettingsCollection) As Boolean
        Dim retVal As Boolean = True
        Try
            Dim settingName As String = GetRowSettingName(rowIndex)
            Dim mValue As String
            ' A setting missing from the target collection is seeded from the application's
            ' current value, so the other columns keep their existing entries.
            If Not settings.ContainsKey(settingName) Then
                mValue = _app.GetSettingValue(settingName)
                settings.Add(settingName, mValue)
            Else
                mValue = settings.GetSetting(settingName)
            End If

            ' Replaces just one comma-separated entry, e.g. "5,7,9" with column 1 and value 3
            ' becomes "5,3,9"; a column index past the end throws, and the method returns False.
            Dim strArray As String() = mValue.Split(New Char() {","c})
            strArray(columnIndex) = value.ToString
            mValue = String.Join(",", strArray)
            settings.SaveSetting(settingName, mValue)

        Catch ex As Exception
            log.Error(ex)
            retVal = False
        End Try

        Return retVal
    End Function

    Private Function GetColumnValue(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As String
        Dim settingName As String = GetRowSettingName(rowIndex)
        Dim value As String = _app.GetSettingValue(settingName)
        ' Throws if the stored list has fewer than columnIndex + 1 entries; inside
        ' EditBulkGridSettings that exception is caught and the edit fails.
        Return value.Split(New Char() {","c})(columnIndex)
    End Function
#End Region

End Class
