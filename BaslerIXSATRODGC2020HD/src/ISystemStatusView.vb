''' <summary>
''' Contract for a system status report view that raises events for manual refresh, refresh-rate and
''' auto-refresh changes, copy, print and save, exposes both refresh settings, accepts a DataTable
''' and report name through BindData, and supplies a DevExpress printing link.
''' </summary>
Public Interface ISystemStatusView
    Event RefreshReport(sender As Object, e As EventArgs)
    Event RefreshRateChanged(sender As Object, e As EventArgs)
    Event AutoRefreshEnableChanged(sender As Object, e As EventArgs)
    Event CopyAll_Click(sender As Object, e As EventArgs)
    Event Print_Click(sender As Object, e As EventArgs)
    Event SaveToFile_Click(sender As Object, e As EventArgs)

    Property AutoRefreshEnabled As Boolean
    Property RefreshRate As Integer

    Function AddToReport() As DevExpress.XtraPrinting.LinkBase
    Sub BindData(ByVal dt As DataTable, ByVal reportName As String)
End Interface
