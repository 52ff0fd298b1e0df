' Acts as a passive view: most handlers here forward a click on one of the form's controls or bar
' items as a public event, leaving the real work to whatever object subscribes. The view keeps no
' state and reads or writes no data, so the subscriber decides what refreshing, copying, printing,
' saving, clearing and sorting do. Raising an event with no subscriber does nothing in Visual
' Basic, so clicks before wiring are simply ignored.
Imports System.ComponentModel
Imports Basler.IXSATRO.MainLibrary
Imports DevExpress.XtraEditors
Public Class ReportView

    Public Event RefreshButton_Click()
    ''' <summary>
    ''' Carries the original sender and arguments through, so a handler can read the clicked
    ''' column's index from e.Column.
    ''' </summary>
    Public Event SoeList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
    Public Event CopyAll_Click()
    Public Event CopySelection_Click()
    Public Event Print_Click()
    Public Event SaveToFile_Click()
    Public Event ClearEvents_Click()
    Public Event ClearAll_Click()
    Public Event ClearSelected_Click()
    ''' <summary>
    ''' The same CancelEventArgs object is handed on, so a subscriber that sets e.Cancel to True
    ''' keeps the form open.
    ''' </summary>
    Public Event View_Closing(ByVal e As CancelEventArgs)
    Public Event ToggleSorting_Click()

    Private Sub uiRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiRefresh.Click
        RaiseEvent RefreshButton_Click()
    End Sub

    Private Sub uiSoeList_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles uiSoeList.ColumnClick
        RaiseEvent SoeList_ColumnClick(sender, e)
    End Sub

    Private Sub uiCopyAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCopyAll.ItemClick
        RaiseEvent CopyAll_Click()
    End Sub

    Private Sub uiCopySelection_Click(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCopySelection.ItemClick
        RaiseEvent CopySelection_Click()
    End Sub

    Private Sub uiPrint_Click(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiPrint.ItemClick
        RaiseEvent Print_Click()
    End Sub

    Private Sub uiSaveToFile_Click(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSaveToFile.ItemClick
        RaiseEvent SaveToFile_Click()
    End Sub

    ''' <summary>
    ''' The uiClear control raises ClearEvents_Click, which is separate from ClearAll_Click and
    ''' ClearSelected_Click raised by the bar items below.
    ''' </summary>
    Private Sub uiClearEvents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClear.Click
        RaiseEvent ClearEvents_Click()
    End Sub

    Private Sub uiClearAll_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiClearAll.ItemClick
        RaiseEvent ClearAll_Click()
    End Sub

    Private Sub uiClearSelected_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiClearSelected.ItemClick
        RaiseEvent ClearSelected_Click()
    End Sub

    Private Sub ReportView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RaiseEvent View_Closing(e)
    End Sub

    Private Sub uiToggleSorting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiToggleSorting.Click
        RaiseEvent ToggleSorting_Click()
    End Sub

    ''' <summary>
    ''' Clicking this button opens its drop-down instead of raising an event, so no listener is told
    ''' of the click.
    ''' </summary>
    Private Sub uiOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiOptions.Click
        uiOptions.ShowDropDown()
    End Sub

    Private Sub uiClearOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiClearOptions.Click
        uiClearOptions.ShowDropDown()
    End Sub

End Class
