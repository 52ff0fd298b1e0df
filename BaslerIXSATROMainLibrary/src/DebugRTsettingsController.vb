Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities

''' <summary>
''' Shows the device's RT settings in a grid and writes each edit straight to
''' _app.Dac.RTSettings. The grid is bound to one of three tables: the full "DefaultRTsettings"
''' table, a per-view table built from the combo selection, or a table imported from XML.
''' </summary>
Public Class DebugRTsettingsController
    Private WithEvents _view As DebugRTsettingsView
    Private _app As IApplication
    ''' <summary>
    ''' The DataTable containing data for the DataGrid displayed in the Nav Tree Item called RT
    ''' </summary>
    ''' <remarks></remarks>
    Dim dgDatatable As DataTable
    ''' <summary>
    ''' A set of Datatables containing data for all meters. 
    ''' </summary>
    ''' <remarks></remarks>
    Dim dgDataset As DataSet = New DataSet

    Public ReadOnly Property View() As DebugRTsettingsView
        Get
            Return _view
        End Get
    End Property

    Public Sub New(ByVal app As IApplication)
        _view = New DebugRTsettingsView
        _app = app

    End Sub
    ''' <summary>
    ''' Must run before the other handlers are used, because it creates dgDatatable, which the
    ''' filter and refresh code clone and rebind to.
    ''' </summary>
    Public Sub Initialize()
        _view.Initialize(Me)

        Dim DatatableName As String = "DefaultRTsettings"
        Dim columnName As String
        ' Create a table called "DefaultRTsettings"
        With _view

            ' The loaded rows are accepted so they start as Unchanged. Restore Defaults finds
            ' edited rows by RowState Modified and uses RejectChanges to get these load-time
            ' values back.
            With dgDataset
                ' Add a table called "DefaultRTsettings" to the overall dataset
                dgDatatable = .Tables.Add(DatatableName)
                ' Get this table into a local variable to get rid of the .Tables(DatatableName) code
                With .Tables(DatatableName)
                    columnName = "SettingName"
                    .Columns.Add(columnName)
                    columnName = "Data"
                    .Columns.Add(columnName)
                End With

                ' Pull setting datas from app.Dac.RTSettings
                For Each _Setting As SettingsCollection.SettingItem In _app.Dac.RTSettings.SettingItems()
                    ' Put data into all tables of the set and explicitly, into the "DefaultRTsettings" Datatable
                    .Tables(DatatableName).Rows.Add(_Setting.Name, _Setting.Data)
                Next
                ' Tell the dataset itself that we've added data
                .AcceptChanges()
            End With
            ' Tell the DataGrid that its DataSource is the dataset connection object "DefaultRTsettings" ...             
            .dgRT.DataSource = dgDatatable
            ' SettingName is the key used when an edit is written back, so only Data is
            ' editable here.
            .dgRT.Columns("SettingName").ReadOnly = True
            .Text = _app.MainView.Text
            .Visible = True
            .Show(_app.MainView.uiMeteringDockPanel, WeifenLuo.WinFormsUI.Docking.DockState.Float)
        End With


    End Sub

    ''' <summary>
    ''' Every edit is cancelled while connected, so grid values can only change when
    ''' _app.IsConnected is False.
    ''' </summary>
    Protected Friend Sub dgRT_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
        If _app.IsConnected Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the text of the edited cell to the setting named in the same row. A failed write
    ''' is only reported: the grid keeps the typed value, and the row stays Modified so Restore
    ''' Defaults can revert it.
    ''' </summary>
    Protected Friend Sub dgRT_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Try
            Dim settingName As String = _view.dgRT.Item("SettingName", e.RowIndex).Value.ToString()
            Dim newSetting As String = _view.dgRT.Item(e.ColumnIndex, e.RowIndex).Value.ToString()
            _app.Dac.RTSettings(settingName).Data = newSetting
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes whichever table is bound now, which may be a per-view or imported one. The schema
    ''' goes to a sibling file, so "rt.xml" also produces "rt.xml.xsd".
    ''' </summary>
    Protected Friend Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Save current datagrid view data to XML and load in a new dialog
        Try
            Dim openFile As New SaveFileDialog
            openFile.Filter = "RT information (*.xml)|*.xml"
            openFile.Title = "Save RT settings information"
            With openFile
                .ShowDialog()

                ' The dialog result is not checked. A cancelled dialog leaves FileName empty,
                ' so nothing is written.
                If .FileName <> "" Then
                    Dim dt As DataTable = _view.dgRT.DataSource
                    dt.WriteXmlSchema(openFile.FileName + ".xsd")
                    dt.WriteXml(openFile.FileName)
                End If

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Friend Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Import XML data, create a datatable, and assign it to the DataSource of the DataGrid ...
        Try
            Dim openFile As New OpenFileDialog
            openFile.Filter = "RT information (*.xml)|*.xml"
            openFile.Title = "Save RT settings information"
            openFile.RestoreDirectory = True
            If openFile.ShowDialog() = DialogResult.OK Then
                Dim dt As New DataTable
                ' The schema file written by Export must sit next to the XML. If it is
                ' missing, the read throws and only the message is shown.
                dt.ReadXmlSchema(openFile.FileName + ".xsd")
                dt.ReadXml(openFile.FileName)
                ' The imported table replaces the binding, and edits to it are still written
                ' to the device by SettingName.
                _view.dgRT.DataSource = dt
                ' cboViews now holds only the table name instead of the open views. The Filter
                ' or Refresh button rebuilds the view list.
                _view.cboViews.Items.Clear()
                _view.cboViews.Items.Add(dt.TableName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Friend Sub btnFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        With _view
            ' Turning the filter either on or off rebuilds the view list and rebinds the grid
            ' to the full table, so any per-view table is dropped.
            .pnlFilter.Visible = Not .pnlFilter.Visible
            If .pnlFilter.Visible Then
                .btnFilter.Text = "Remove Filter"
            Else
                .btnFilter.Text = "Filter List View"
            End If
            RefreshListBox()
        End With
    End Sub

    ''' <summary>
    ''' "Defaults" are the values the bound table held when it last accepted changes: load time
    ''' for the full table, build time for a per-view table. Only Modified rows are touched.
    ''' </summary>
    Protected Friend Sub btnRestoreDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'method updates the device and the UI to default values when "Restore Defaults" button is clicked
        Dim tableName As DataTable = _view.dgRT.DataSource
        For Each row As DataRow In tableName.Rows
            ' Each row has its own Try, so one failed write is reported and the remaining rows
            ' are still restored.
            Try
                If row.RowState = DataRowState.Modified Then
                    ' RejectChanges must come before Data is read. Otherwise the edited value
                    ' would be written back instead of the original one.
                    row.RejectChanges()
                    Dim settingName As String = row.Item("SettingName").ToString()
                    Dim newSetting As String = row.Item("Data").ToString()
                    _app.Dac.RTSettings(settingName).Data = newSetting
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Next
    End Sub

    Protected Friend Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshListBox()
    End Sub

    ''' <summary>
    ''' Builds a table of the RT settings shown on the selected metering view and binds it in
    ''' place of the full list. If that view's controller is gone, the list is rebuilt and the
    ''' full table is shown again.
    ''' </summary>
    Protected Friend Sub cboViews_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Get the information about the selected view.
        Dim datatableExists As Boolean = False
        Dim selectedView As OpenedMeteringView

        Try
            selectedView = TryCast(_view.cboViews.SelectedItem, OpenedMeteringView)
            If selectedView Is Nothing Then Exit Sub
            Dim counter As Integer = _app.MeterControllers.Count()
            Dim keys As List(Of String) = _app.MeterControllers.GetKeys()
            ' Create the datatable based on the selected view and the dataset "_dgDataset" 
            ' that is populated for the entire app on initialization.
            Dim dtTable As DataTable = dgDatatable.Clone
            ' Clone copies only the SettingName and Data columns, not the rows.
            With dtTable
                ' Add columns to this table.
                .Columns.Add("ObjectName")
                .Columns.Add("Description")
                .Columns.Add("ElementAttribute")
                .Columns.Add("SettingKey")
                .Columns.Add("ControlType")
            End With
            For I As Integer = 0 To counter - 1
                Dim view As BaseController = _app.MeterControllers(keys(I))
                ' Screen object keys for a view start with its name padded or cut to 15
                ' characters, plus the suffix. "Summary" becomes "Summary________" + suffix,
                ' and "MeteringSummaryView" becomes "MeteringSummary" + suffix.
                If keys(I) = selectedView.Key Then
                    datatableExists = True
                    ' Set tabname as the site+(first 15 letters of the form name that is associated with "view")
                    Dim tabName As String = view.View.Name.ToString.PadRight(15, "_"c).Substring(0, 15) & view.View.ViewNameSuffix
                    ' Go through the collection of screenobjects for this form ...
                    For Each _Obj As KeyValuePair(Of String, ScreenObjectCollection.ObjectDefinition) In view.App.Dac.ScreenObjects.ObjectDefinitions()
                        ' for all screen object names that start with the tabname (form name) ...
                        If _Obj.Key.StartsWith(tabName) Then
                            ' look at the dataset ("DefaultRTsettings") for a Data row with a "SettingName" that corresponds to the listed 
                            ' Settingname for the objectdefinition in the screenobject collection.
                            With dtTable
                                ' The row is added before its setting is checked. It is
                                ' removed again below if no RT setting matches or no control
                                ' is found for ObjectName.
                                Dim dr As DataRow = .Rows.Add()
                                With dr
                                    ' ObjectName is the part of ObjectID after the first ":".
                                    ' Without a ":", IndexOf gives -1, so the whole ID is
                                    ' kept.
                                    .Item("ObjectName") = _Obj.Value.ObjectID.Substring(_Obj.Value.ObjectID.IndexOf(":") + 1)
                                    .Item("Description") = _Obj.Value.Description
                                    .Item("ElementAttribute") = _Obj.Value.ElementAttribute
                                    .Item("SettingKey") = _Obj.Value.SettingKey
                                    .Item("SettingName") = _Obj.Value.SettingName
                                End With
                                Dim foundRow As Boolean = False
                                ' in the setting items in the RTsetting collection ...
                                For Each _item As SettingsCollection.SettingItem In _app.Dac.RTSettings.SettingItems
                                    If _item.Name = _Obj.Value.SettingName Then
                                        ' ControlType is stored so the status bit context menu
                                        ' can tell which kind of control the row belongs to.
                                        Dim c As Control = view.View.ControlTable(dr("ObjectName").ToString())
                                        If c IsNot Nothing Then
                                            dr("Data") = _item.Data.ToString
                                            dr("ControlType") = c.GetType.ToString()
                                            foundRow = True
                                            Exit For
                                        End If
                                    End If
                                Next
                                If Not foundRow Then
                                    dtTable.Rows.Remove(dr)
                                End If
                            End With
                        End If
                    Next
                    ' Only the first controller with the selected key is used.
                    Exit For
                End If
            Next
            ' Accepting here makes the per-view rows Unchanged. Restore Defaults then reverts
            ' only edits made after this point, back to the values read from RTSettings above.
            dtTable.AcceptChanges()
            ' If the view selected still exists in the viewTabs control or the keyControl array (hasn't been closed), 
            ' re-assign it to the DataSource. Remove the column that contains the control type associated with that text box.
            If datatableExists Then
                With _view.dgRT
                    .DataSource = dtTable

                    ' These flags live on the grid columns generated for the new binding, so
                    ' they are set after DataSource.
                    .Columns("ObjectName").ReadOnly = True
                    .Columns("Description").ReadOnly = True
                    .Columns("ElementAttribute").ReadOnly = True
                    .Columns("SettingKey").ReadOnly = True
                    .Columns("SettingName").ReadOnly = True
                    ' ControlType stays in the table for mnuStatusBits_Opening but is hidden
                    ' from the user.
                    .Columns("ControlType").Visible = False
                    ' Refresh to stop editing prior to binding to ensure that the binding works
                    .Refresh()
                End With
            Else
                ' Otherwise, remove this view and display the always-present data table in the Data Grid.
                ' Rebuild the list of open views
                RefreshListBox()
                With _view.dgRT
                    .DataSource = dgDatatable
                    .Columns("SettingName").ReadOnly = True
                    .Refresh()
                End With
                MessageBox.Show("That view has been closed")
                ' Get rid of this newly-created table to save working memory ...
                dtTable.Dispose()
                dtTable = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The menu is cancelled while connected, like cell edits. Binary point items appear only
    ''' for the "AllBitsBitmap" row and bitmapped items only for LED control rows; any other row
    ''' gets no menu.
    ''' </summary>
    Protected Friend Sub mnuStatusBits_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Only display the context menu items if they are an allbits control
        If _app.IsConnected OrElse Not _view.dgRT.Columns.Contains("ControlType") Then
            e.Cancel = True
        Else
            ' only offer the menu for bit-mapped LED controls and the AllBitsBitmap setting
            Dim objectname As String = _view.dgRT.Item("ControlType", _view.dgRT.CurrentCell.RowIndex).Value.ToString()
            ' The ControlType column exists only in the per-view table built in
            ' cboViews_SelectedIndexChanged.
            If objectname = GetType(BaslerBitmappedLEDAndLabel).ToString Or _
                objectname = GetType(BaslerLedAndLabelContainer).ToString Or _
                objectname = GetType(BaslerLEDAndLabel).ToString Or _
                _view.dgRT.Item("SettingName", _view.dgRT.CurrentCell.RowIndex).Value.ToString = "AllBitsBitmap" Then
                ' An "AllBitsBitmap" row gets the binary items even when its control type is
                ' also one of the LED types.
                If _view.dgRT.Item("SettingName", _view.dgRT.CurrentCell.RowIndex).Value.ToString = "AllBitsBitmap" Then
                    _view.SetBinaryPointToolStripMenuItem.Visible = True
                    _view.ClearBinaryPointToolStripMenuItem.Visible = True
                    _view.SetBitMappedPointToolStripMenuItem.Visible = False
                    _view.ClearBitMappedPointToolStripMenuItem.Visible = False
                Else
                    _view.SetBinaryPointToolStripMenuItem.Visible = False
                    _view.ClearBinaryPointToolStripMenuItem.Visible = False
                    _view.SetBitMappedPointToolStripMenuItem.Visible = True
                    _view.ClearBitMappedPointToolStripMenuItem.Visible = True
                End If
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' InputBox returns an empty string on Cancel, so cancelling changes nothing. A value of 1
    ''' sets the bit.
    ''' </summary>
    Protected Friend Sub SetBinaryPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'To update the datasource for SBData and all timebands
        Dim bitNumber As String = InputBox("Which bit number", "Enter binary point number", "0")
        If bitNumber <> String.Empty Then
            Try
                UpdateBinaryPoint(CInt(bitNumber), 1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as Set, but writes 0 to the bit.
    ''' </summary>
    Protected Friend Sub ClearBinaryPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bitNumber As String = InputBox("Which bit number", "Enter binary point number", "0")
        If bitNumber <> String.Empty Then
            Try
                UpdateBinaryPoint(CInt(bitNumber), 0)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The number entered is the ENUM value of the bitmapped point, and 0 clears it.
    ''' </summary>
    Protected Friend Sub ClearBitMappedPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bitNumber As String = InputBox("Which bit number", "Enter Bitmapped point number (ENUM Value)", "0")
        If bitNumber <> String.Empty Then
            Try
                UpdateBitmappedPoint(CInt(bitNumber), 0)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Protected Friend Sub SetBitMappedPointToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bitNumber As String = InputBox("Which bit number", "Enter Bitmapped point number (ENUM Value)", "0")
        If bitNumber <> String.Empty Then
            Try
                UpdateBitmappedPoint(CInt(bitNumber), 1)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds cboViews with one entry per open meter controller. It then rebinds the grid to
    ''' the full "DefaultRTsettings" table, dropping any per-view or imported table.
    ''' </summary>
    Private Sub RefreshListBox()
        Dim selectedView As OpenedMeteringView
        With _view
            .cboViews.Items.Clear()
            Dim counter As Integer = _app.MeterControllers.Count()
            Dim keys As List(Of String) = _app.MeterControllers.GetKeys()
            For i As Integer = 0 To counter - 1
                Dim view As BaseController = _app.MeterControllers(keys(i))
                ' Add the Key of this view to the combo box
                selectedView = New OpenedMeteringView
                selectedView.TabText = view.View.TabText()
                selectedView.Key = keys(i)
                ' Items are OpenedMeteringView objects, so the combo shows TabText and
                ' cboViews_SelectedIndexChanged can match on Key.
                .cboViews.Items.Add(selectedView)
            Next
            .dgRT.DataSource = dgDataset.Tables("DefaultRTsettings")
        End With
    End Sub

    ''' <summary>
    ''' Treats the Data cell as hex text: it is decoded to bytes, one bit is set or cleared, and
    ''' the bytes are encoded back to hex.
    ''' </summary>
    Private Sub UpdateBinaryPoint(ByVal BitNumber As Integer, ByVal Value As Integer)
        Try
            ' Get the info ... what are  we trying to toggle?
            Dim currentRowIndx As Integer = _view.dgRT.CurrentCell.RowIndex()
            Dim currentColIndx As Integer = _view.dgRT.CurrentCell.ColumnIndex()
            'row, column
            Dim currentDataCell As String = _view.dgRT.Item("Data", currentRowIndx).Value.ToString()
            ' Convert to a byte array to assign to the device via app.Dac.RTSettings
            Dim bitArray As Byte()
            Dim foundLength As Integer = 0
            bitArray = Utilities.BinaryUtils.HexToByteArray(currentDataCell, foundLength)
            'set-clear bit for each bit in foundLength
            bitArray = Utilities.BinaryUtils.SetBitInByteArray(bitArray, BitNumber, Value, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
            Dim allBitsString As String = Utilities.BinaryUtils.ByteArrayToHex(bitArray)
            Try
                Dim settingName As String = _view.dgRT.Item("SettingName", currentRowIndx).Value.ToString()
                ' The device is written first, and the grid cell is only updated if that write
                ' succeeds.
                _app.Dac.RTSettings(settingName).Data = allBitsString
                _view.dgRT.Item("Data", currentRowIndx).Value = allBitsString
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Needs a view selected in cboViews and the ObjectName column of the per-view table. The
    ''' value comes from RTSettings, not from the grid cell, and is converted using the
    ''' setting's SettingDataType.
    ''' </summary>
    Private Sub UpdateBitmappedPoint(ByVal BitNumber As Integer, ByVal Value As Integer)
        ' Get the info ... what are  we trying to toggle?
        Dim currentRowIndx As Integer = _view.dgRT.CurrentCell.RowIndex()
        Dim currentColIndx As Integer = _view.dgRT.CurrentCell.ColumnIndex()
        'row, column
        ' figure out which control this is and it's bitmask
        Dim objectName As String = _view.dgRT.Item("ObjectName", currentRowIndx).Value.ToString()
        Dim selectedView As OpenedMeteringView = _view.cboViews.SelectedItem
        If selectedView IsNot Nothing Then
            Try
                Dim viewname As String = _app.MeterControllers(selectedView.Key).View.Name
                Dim ViewSuffix As String = _app.MeterControllers(selectedView.Key).View.ViewNameSuffix
                Dim view As BaseView = _app.MeterControllers(selectedView.Key).View
                Dim ctl As Control = view.ControlTable(objectName)
                Dim objectSO As ScreenObjectCollection.ScreenObjectItem = _app.GetScreenObject(viewname, ctl.Name, ViewSuffix)

                ' get the control from the view
                If view.ControlTable.ContainsKey(ctl.Name) Then
                    ' validate the current value for the control
                    Dim byteArray() As Byte = Utilities.BinaryUtils.ConvertAsciiToByteArray(_app.Dac.RTSettings(objectSO.SettingName).Data, _
                                            objectSO.SettingDataType, True)
                    Call Utilities.BinaryUtils.SetBitInByteArray(byteArray, BitNumber, Value, BinaryUtils.BitOrderingEnum.Bit0LocationOnRight)
                    ' once validated reassign the value to the control/anddevice
                    Dim data As String = Basler.Utilities.BinaryUtils.ConvertDeviceDataTypeFromByteArrayToString(byteArray, objectSO.SettingDataType, True)

                    If objectSO IsNot Nothing Then
                        ' As in UpdateBinaryPoint, the device is written before the grid cell.
                        _app.Dac.RTSettings(objectSO.SettingName).Data = data
                        _view.dgRT.Item("Data", currentRowIndx).Value = data
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Combo item for an open metering view. TabText is what the list shows, and Key is the
    ''' MeterControllers key used to find the controller.
    ''' </summary>
    Private Class OpenedMeteringView
        Public TabText As String
        Public Key As String
        Public Overrides Function ToString() As String
            Return TabText
        End Function
    End Class
End Class
