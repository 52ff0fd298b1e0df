Imports Basler.IXSATRO.ScreenLibrary

''' <summary>The table curve screens (BaslerIXSATROScreenLibrary CustomCurve with the plug-in's curve controllers) as the settings tree opens them.</summary>
Public Class TableCurveScreenTests

    ''' <summary>Opens the tree's node, types point 2's multiple of pickup and leaves it for the next row, then Save Curve.</summary>
    Private Shared Sub TypePoint2AndSave(domain As Domain, node As String, x As String)
        Dim controller = JobTests.OpenScreen(domain, node)
        Dim view = DirectCast(controller.View, ICustomCurveView)
        Assert.Equal(5, view.CurveDataTable.Rows.Count)
        Dim grid As DataGridView = view.DataGridControl
        grid.CurrentCell = grid.Rows(1).Cells(1)
        view.CurveDataTable.Rows(1)(1) = x
        grid.CurrentCell = grid.Rows(2).Cells(1)
        Click(view.SaveCurveButton)
        DirectCast(controller.View, Form).Close()
    End Sub

    <Fact>
    Public Sub TableCurve2Reset51_APointTypedAndSaved_IsKeptInTheFile()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            ' The reset table: the screen asks the domain for the 51 reset curve.
            TypePoint2AndSave(domain, "Table Curve 2 Reset (51)", "0.4")
            Assert.Equal("0.1,0.4,0.5,0.7,0.9" & String.Concat(Enumerable.Repeat(",0", 35)), domain.GetSettingValue("TableCurve2.Reset.X"))
        End Using
    End Sub

    <Fact>
    Public Sub TableCurve2Reset27_SavedThroughItsTransferKeys_IsKeptInTheFile()
        Using New DialogCloser()
            Dim domain As Domain = NewDomain()
            domain.BaseStartup()
            TypePoint2AndSave(domain, "Table Curve 2 Reset (27)", "1.8")
            Assert.Equal("1.1,1.8,2,2.5,3" & String.Concat(Enumerable.Repeat(",0", 35)), domain.GetSettingValue("UnderVoltTableCurve2.Reset.X"))
        End Using
    End Sub

End Class
