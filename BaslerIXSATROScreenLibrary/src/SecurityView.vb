''' <summary>
''' Passes clicks and selection changes from the users list, the delete and save buttons and the
''' max-access selector on to Friend events, so other code in the same assembly can react without
''' handling the controls itself. Each handler re-raises its event with the original sender and
''' arguments unchanged.
''' </summary>
Public Class SecurityView

    ''' <summary>
    ''' Friend events can only be subscribed to from inside this assembly; raising one that has no
    ''' subscribers does nothing.
    ''' </summary>
    Friend Event UsersSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Friend Event DeleteUserClick(ByVal sender As Object, ByVal e As EventArgs)
    Friend Event SaveUserInfoClick(ByVal sender As Object, ByVal e As EventArgs)
    Friend Event UserMaxAccessSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Friend Event UsersColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs)

    Private Sub uiUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiUsers.SelectedIndexChanged
        RaiseEvent UsersSelectedIndexChanged(sender, e)
    End Sub

    Private Sub uiDeleteUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiDeleteUser.Click
        RaiseEvent DeleteUserClick(sender, e)
    End Sub

    Private Sub uiSaveUserInfo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSaveUserInfo.Click
        RaiseEvent SaveUserInfoClick(sender, e)
    End Sub

    Private Sub uiUserMaxAccess_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiUserMaxAccess.SelectedIndexChanged
        RaiseEvent UserMaxAccessSelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' The event keeps ColumnClickEventArgs, so subscribers can read which column index was
    ''' clicked.
    ''' </summary>
    Private Sub uiUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiUsers.ColumnClick
        RaiseEvent UsersColumnClick(sender, e)
    End Sub
End Class
