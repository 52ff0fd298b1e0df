''' <summary>
''' Windows Forms view for a meter's data log that keeps no state except the controller reference;
''' each click, Checked change and record selection goes straight to the matching
''' BaseMeterDataLogController method. Initialize must run before the user can raise any event,
''' because every handler calls through _controller.
''' </summary>
Public Class MeterDataLogView
    Inherits MainLibrary.BaseMeterView

    ''' <summary>
    ''' Nothing until Initialize assigns it, so any handler that fires earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _controller As BaseMeterDataLogController

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        MyBase.Initialize(controller)

        ' CType throws InvalidCastException if the controller passed in is not a
        ' BaseMeterDataLogController.
        _controller = CType(controller, BaseMeterDataLogController)
        ' Runs after _controller is set because changing Checked raises CheckedChanged, whose
        ' handler calls the controller; if the box is already checked, no event fires.
        uiBinaryComtrade.Checked = True

    End Sub


    Private Sub uiBinaryComtrade_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiBinaryComtrade.CheckedChanged
        _controller.BinaryComtrade_CheckedChanged()
    End Sub

    Private Sub uiAsciiComtrade_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAsciiComtrade.CheckedChanged
        _controller.AsciiComtrade_CheckedChanged()
    End Sub

    Private Sub uiAsciiLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiAsciiLog.CheckedChanged
        _controller.AsciiLog_CheckedChanged()
    End Sub

    Private Sub uiDownLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDownLoad.Click
        _controller.uiDownload_Click()
    End Sub

    Private Sub uiRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRefresh.Click
        _controller.uiRefresh_Click()
    End Sub

    Private Sub uiResetNew_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles uiResetNew.Click
        _controller.uiResetNew_Click()
    End Sub

    Private Sub uiResetTotal_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles uiResetTotal.Click
        _controller.uiResetTotal_Click()
    End Sub

    Private Sub uiTrigger_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles uiTriggerRecord.Click
        _controller.uiTrigger_Click()
    End Sub

    Private Sub uiStopRecord_Click(ByVal sender As System.Object, _
                                   ByVal e As System.EventArgs) Handles uiStopRecord.Click
        _controller.uiStopLogging_Click()
    End Sub

    Private Sub uiRecords_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRecords.SelectedIndexChanged
        ' SelectedIndexChanged also fires when the selection is cleared, so this guard avoids
        ' indexing an empty collection.
        If uiRecords.SelectedItems.Count > 0 Then
            Dim aListItem As ListViewItem = uiRecords.SelectedItems(0)
            ' Only the first selected row counts; its first column is parsed as an integer, so "3"
            ' passes 3 and non-numeric text throws InvalidCastException.
            _controller.uiRecords_SelectedIndexChanged(CInt(aListItem.SubItems(0).Text()))
        End If

    End Sub

    Private Sub uiPrintSummary_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles uiPrintSummary.Click
        _controller.uiPrintSummary_Click()
    End Sub

    Private Sub uiPrintRecord_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles uiPrintRecord.Click
        _controller.uiPrintRecord_Click()
    End Sub
End Class
