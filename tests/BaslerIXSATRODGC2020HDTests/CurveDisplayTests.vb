''' <summary>
''' Generator Protection > Time Overcurrent (51) open in the main window, as its tree opens it, on a new file: a click
''' on a Curve Display button draws the chosen curve at once.
''' </summary>
Public Class CurveDisplayTests

    <Fact>
    Public Sub TimeOvercurrent51_DisplayReset3P_DrawsTheResetCurveAtOnce()
        Using closer As New DialogCloser()
            Dim startup As Startup = Nothing
            Dim domain As Domain = OpenNew(startup)
            Try
                Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
                main.OpenNewView("2.4", TreeViewCollection.TreeViewLoadType.Settings)
                Pump()
                Dim screen As BaseController = domain.SettingControllers.Controllers.Single(Function(c) c.GetType() Is GetType(Basler.IXSATRO.DGC_2020HD._51Controller))
                Dim graph = Find(Of BaslerZedGraphControl)(screen, "uiZedGraphControl")
                Assert.Contains("Pickup Curve", graph.GraphPane.Title.Text)

                ' The reset curve runs below pickup (multiples up to 0.895), the pickup curve above it.
                Find(Of RadioButton)(screen, "uiDisplayReset3P").PerformClick()
                Pump()
                Assert.Contains("Reset Curve", graph.GraphPane.Title.Text)
                Dim points = graph.GraphPane.CurveList(0).Points
                Assert.True(points(points.Count - 1).X < 1, "last multiple: " & points(points.Count - 1).X)
                Assert.Empty(closer.Texts)
            Finally
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
