' Relays user actions on the port list, the save button and the two access lists as Friend events,
' so code elsewhere in the assembly can react without handling the controls itself. Each handler
' re-raises its event with the original sender and arguments unchanged.
Option Strict On
Option Explicit On
Option Infer On

Partial Public Class PortAccessView
    Inherits MainLibrary.BaseSettingsView

#Region "Events"

    Friend Event PortsSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Friend Event SavePortInfoClick(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Both the secured and unsecured access lists raise this one event, so a listener must check
    ''' sender to tell which list changed.
    ''' </summary>
    Friend Event Access_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The forwarded ColumnClickEventArgs carries the clicked column's index in e.Column.
    ''' </summary>
    Friend Event Port_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)

    Private Sub uiPorts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPorts.SelectedIndexChanged

        RaiseEvent PortsSelectedIndexChanged(sender, e)

    End Sub

    Private Sub uiSavePortInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSavePortInfo.Click

        RaiseEvent SavePortInfoClick(sender, e)

    End Sub

    Private Sub uiUnSecuredAccess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUnsecuredAccess.SelectedIndexChanged

        RaiseEvent Access_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub uiSecuredAccess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSecuredAccess.SelectedIndexChanged

        RaiseEvent Access_SelectedIndexChanged(sender, e)

    End Sub

    Private Sub uiPorts_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiPorts.ColumnClick

        RaiseEvent Port_ColumnClick(sender, e)

    End Sub

#End Region

End Class
