Imports Basler.Utilities

Partial Public Class RemoteModuleView

    ''' <summary>
    ''' Set only by Initialize, and every handler below uses it, so Initialize must be called before
    ''' the form is shown.
    ''' </summary>
    Private _controller As RemoteModuleController


    'Initialization Method
    Friend Sub Initialize(ByVal controller As RemoteModuleController)
        'Get a handle to the controller
        _controller = controller

    End Sub


    'Method: uiClose_Click
    'Description: Fires when the Close button is pressed.
    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        _controller.Close_Click(sender, e)

    End Sub

    'Method: uiRemoteModules_ColumnClick
    'Description: Fires when the user clicks a column header in the listview.
    Private Sub uiRemoteModules_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles uiRemoteModules.ColumnClick

        _controller.RemoteModules_ColumnClick(sender, e)

    End Sub

    'Method: uiOK_Click
    'Description: Fires when the user clicks the OK button.
    Private Sub uiOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOk.Click

        ' OK uses the same close path as Close.
        _controller.Close_Click(sender, e)

    End Sub

    'Method: uiAdd_Click
    'Description: Fires when the user clicks the add button.
    Private Sub uiAdd_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles uiAdd.Click

        Try
            ' Only an exception from IsDetailsValid stops the add; its result is not checked here.
            ' Any exception from either call is shown in a message box and is not rethrown.
            _controller.IsDetailsValid(True)
            ' Each value is trimmed. With a DropDownList combo box, the module type is one of the
            ' listed items or empty.
            _controller.AddRemoteModule(uiSerialNumber.Text.Trim, uiModuleType.Text.Trim, uiLocation.Text.Trim)
        Catch ex As Exception
            CustomMessageBoxController.ShowMessage(Me, "Error Adding Remote Module", ex.Message, "Add Remote Module", _
                                                       MessageBoxButtons.OK, MessageBoxIcon.Hand, True, True)
        End Try

    End Sub

    'Method: uiModify_Click
    'Description: Fires when the modify button is clicked.
    Private Sub uiModify_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles uiModify.Click

        Try
            ' Passes False here and True for Add. An exception skips the modify and is reported
            ' like one from Add.
            _controller.IsDetailsValid(False)
            _controller.ModifySelectedItem_Click(sender, e)
        Catch ex As Exception
            CustomMessageBoxController.ShowMessage(Me, "Error Modifying Remote Module", ex.Message, "Modify Remote Module", _
                                                    MessageBoxButtons.OK, MessageBoxIcon.Hand, True, True)
        End Try
    End Sub


    'Method: uiRemoteModules_SelectedIndexChanged
    'Description: Fires when the selected index of the list view changes.
    Private Sub uiRemoteModules_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRemoteModules.SelectedIndexChanged

        _controller.UpdateSelectedItemInfo_Click(sender, e)
        'Update the enable/disable condition of the Add/Modify buttons
        _controller.AddModifyEnableCheck()
    End Sub

    'Method: uiSerialNumber_KeyUp
    'Description: Fires when a key is released within uiSerialNumber.
    Private Sub uiSerialNumber_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiSerialNumber.KeyUp

        'Update the enable/disable condition of the Add/Modify buttons
        _controller.AddModifyEnableCheck()
    End Sub

    'Method: uiModuleType_SelectedIndexChanged
    'Description: Fires when the selected index of the combobox is changed.
    Private Sub uiModuleType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiModuleType.SelectedIndexChanged

        'Update the enable/disable condition of the Add/Modify buttons
        _controller.AddModifyEnableCheck()
    End Sub

    'Method: uiLocation_KeyUp
    'Description: Fires when a key is released within uiLocation.
    Private Sub uiLocation_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiLocation.KeyUp

        'Update the enable/disable condition of the Add/Modify buttons
        _controller.AddModifyEnableCheck()
    End Sub

    'Method: uiDelete_Click
    'Description: Fires when the "Delete" button is clicked.
    Private Sub uiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDelete.Click

        ' Requires a selected row; with no selection SelectedItems(0) throws, and there is no Try
        ' here. MultiSelect is False, so at most one row is selected. The text of the row's first
        ' column identifies the module to delete.
        _controller.DeleteRemoteModule(uiRemoteModules.SelectedItems(0).SubItems.Item(0).Text)
    End Sub

    'Method: uiRemoteModules_Click
    'Description: Fires when the user clicks on an item in the listview.
    Private Sub uiRemoteModules_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiRemoteModules.Click

        ' Clicking the row that is already selected does not raise SelectedIndexChanged, so the
        ' refresh is repeated here.
        _controller.UpdateSelectedItemInfo_Click(sender, e)
        'Update the enable/disable condition of the Add/Modify buttons
        _controller.AddModifyEnableCheck()
    End Sub

End Class
