''' <summary>
''' Shows a DiffReport in the uiPreview control and passes uiDownload and uiTrigger clicks on as
''' Friend events, hiding the preview on each click until BindReport shows a report again.
''' </summary>
Public Class MeterDiffReportView
    Inherits MainLibrary.BaseMeterView

    Friend Event DownloadReport(ByVal sender As Object, ByVal e As System.EventArgs)
    Friend Event TriggerReport(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        MyBase.Initialize(controller)


    End Sub

    Public Sub BindReport(ByVal report As DiffReport)
        ' The report's document is built before its PrintingSystem goes to the preview, so the
        ' preview gets generated pages.
        report.CreateDocument()
        uiPreview.Visible = True
        uiPreview.ShowPreview(report.PrintingSystem)
    End Sub

    Private Sub uiDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDownload.Click
        uiPreview.Visible = False
        RaiseEvent DownloadReport(sender, e)
    End Sub

    Private Sub uiTrigger_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTrigger.Click
        uiPreview.Visible = False
        RaiseEvent TriggerReport(sender, e)
    End Sub
End Class
