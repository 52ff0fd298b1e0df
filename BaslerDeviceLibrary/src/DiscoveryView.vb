''' <summary>
''' Relays user actions on this view's buttons and device list to its own public events, holding no
''' state and running no logic of its own. Every decision about adding, connecting, refreshing or
''' configuring is left to whatever code subscribes to these events.
''' </summary>
Public Class DiscoveryView

#Region "Events"
    Public Event AddItem_Click()
    Public Event AddAll_Click()
    Public Event Connect_Click()
    Public Event Refresh_Click()
    Public Event Cancel_Click()
    Public Event Details_Click()
    ''' <summary>
    ''' This is the only event that passes on sender and arguments, so a listener can read e.Column
    ''' to learn which column was clicked.
    ''' </summary>
    Public Event DeviceList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
    Public Event DeviceList_DoubleClick()
    Public Event DeviceList_SelectedIndexChanged()
    ''' <summary>
    ''' This event is named with "_Clicked", unlike the others, so subscribers must use this exact
    ''' name.
    ''' </summary>
    Public Event Configure_Clicked()

    ''' <summary>
    ''' Each handler raises its event with no arguments, so listeners cannot tell which control or
    ''' mouse state caused it; with no subscribers, RaiseEvent does nothing.
    ''' </summary>
    Private Sub uiAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAdd.Click
        RaiseEvent AddItem_Click()
    End Sub
    Private Sub uiAddAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAddAll.Click
        RaiseEvent AddAll_Click()
    End Sub
    Private Sub uiConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiConnect.Click
        RaiseEvent Connect_Click()
    End Sub
    Private Sub uiRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiRefresh.Click
        RaiseEvent Refresh_Click()
    End Sub
    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        RaiseEvent Cancel_Click()
    End Sub
    Private Sub uiDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDetails.Click
        RaiseEvent Details_Click()
    End Sub
    Private Sub uiDeviceList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDeviceList.DoubleClick
        RaiseEvent DeviceList_DoubleClick()
    End Sub
    Private Sub uiDeviceList_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiDeviceList.SelectedIndexChanged
        RaiseEvent DeviceList_SelectedIndexChanged()

    End Sub

    Private Sub uiConfigure_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiConfigure.Click
        RaiseEvent Configure_Clicked()
    End Sub

    ''' <summary>
    ''' The sender passed on is the list control itself, not this view.
    ''' </summary>
    Private Sub uiDeviceList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiDeviceList.ColumnClick
        RaiseEvent DeviceList_ColumnClick(sender, e)
    End Sub

#End Region

End Class
