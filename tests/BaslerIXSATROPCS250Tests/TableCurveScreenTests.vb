''' <summary>The 51 table curve screens (BaslerIXSATROScreenLibrary CustomCurve and its pickup/reset controllers) as the settings tree opens them.</summary>
Public Class TableCurveScreenTests

    <Fact>
    Public Sub TableCurve2Pickup_APointTypedAndSaved_IsKeptInTheFile()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim controller = OpenScreen(domain, "Table Curve 2 Pickup")
                Dim view = DirectCast(controller.View, ICustomCurveView)
                Assert.Equal(5, view.CurveDataTable.Rows.Count)
                ' Point 2 typed as 1.8 times pickup and left for the next row, then Save Curve.
                Dim grid As DataGridView = view.DataGridControl
                grid.CurrentCell = grid.Rows(1).Cells(1)
                view.CurveDataTable.Rows(1)(1) = "1.8"
                grid.CurrentCell = grid.Rows(2).Cells(1)
                Click(view.SaveCurveButton)
                Assert.Equal("1.1,1.8,2,2.5,3" & String.Concat(Enumerable.Repeat(",0", 35)), domain.GetSettingValue("TableCurve2.Pickup.X"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
