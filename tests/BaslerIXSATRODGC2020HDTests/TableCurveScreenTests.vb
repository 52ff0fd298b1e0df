''' <summary>The 51 table curve screens (BaslerIXSATROScreenLibrary CustomCurve with the plug-in's pickup/reset controllers) as the settings tree opens them.</summary>
Public Class TableCurveScreenTests

    <Fact>
    Public Sub TableCurve2Reset_APointTypedAndSaved_IsKeptInTheFile()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            Dim controller = OpenScreen(domain, "Table Curve 2 Reset (51)")
            Dim view = DirectCast(controller.View, ICustomCurveView)
            Assert.Equal(5, view.CurveDataTable.Rows.Count)
            ' Point 2 typed as 0.4 times pickup and left for the next row, then Save Curve.
            Dim grid As DataGridView = view.DataGridControl
            grid.CurrentCell = grid.Rows(1).Cells(1)
            view.CurveDataTable.Rows(1)(1) = "0.4"
            grid.CurrentCell = grid.Rows(2).Cells(1)
            Click(view.SaveCurveButton)
            Assert.Equal("0.1,0.4,0.5,0.7,0.9" & String.Concat(Enumerable.Repeat(",0", 35)), domain.GetSettingValue("TableCurve2.Reset.X"))
            DirectCast(controller.View, Form).Close()
        End Using
    End Sub

End Class
