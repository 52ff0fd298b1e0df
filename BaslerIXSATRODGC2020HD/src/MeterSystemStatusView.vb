' Shows a meter status table in a grid, captioned first with the controller's report name and then
' with each bind's name, and hands the grid to report printing as a link.
Imports Basler.IXSATRO.MainLibrary

Public Class MeterSystemStatusView
    Inherits BaseSystemStatusView

    Public Overrides Sub Initialize(controller As BaseController)
        MyBase.Initialize(controller)

        'set the text for the grid name
        uiStatusGrid.ViewCaption = TryCast(controller, MeterSystemStatusController).ReportName
    End Sub

    Public Overrides Function AddToReport() As DevExpress.XtraPrinting.LinkBase
        Dim link As New DevExpress.XtraPrinting.PrintableComponentLink()
        link.Component = uiStatus
        Return link
    End Function

    Public Overrides Sub BindData(dt As DataTable, reportName As String)
        uiStatus.DataSource = dt
        ' Column widths are fitted after the data source is set, so they follow the new rows.
        uiStatusGrid.BestFitColumns()
        uiStatusGrid.ViewCaption = reportName
    End Sub

    Private Sub uiStatusGrid_CustomRowCellEdit(sender As Object, e As DevExpress.XtraGrid.Views.Grid.CustomRowCellEditEventArgs) Handles uiStatusGrid.CustomRowCellEdit, uiStatusGrid.CustomRowCellEdit
        'for a left-aligned data cell
        e.Column.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
    End Sub
End Class
