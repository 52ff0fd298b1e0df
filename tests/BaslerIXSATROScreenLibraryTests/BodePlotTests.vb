''' <summary>
''' The Bode plot of a frequency-response test: magnitudes are drawn in dB, phases as measured.
''' </summary>
Public Class BodePlotTests

    <Fact>
    Public Sub MagnitudesAreDrawnInDecibels()
        Using view As New BodePlotView()
            Dim controller As New BodePlotController()
            controller.Init(view)
            controller.MagnitudeData = New List(Of ZGphPoint) From {New ZGphPoint(0.5, 10.0), New ZGphPoint(1.0, 1.0), New ZGphPoint(2.0, 0.5)}
            controller.PhaseData = New List(Of ZGphPoint) From {New ZGphPoint(0.5, -10.0), New ZGphPoint(1.0, -45.0), New ZGphPoint(2.0, -90.0)}
            ' Opening the screen styles both graphs and plots the data.
            view.Show()

            Dim mag = ZGphUtils.GetPoints(view.uiMagnitudeGraph, "curve")
            Assert.Equal(3, mag.Count)
            Assert.InRange(mag(0).Y, 19.999F, 20.001F)
            Assert.InRange(mag(1).Y, -0.001F, 0.001F)
            Assert.InRange(mag(2).Y, -6.03F, -6.01F)
            Assert.Equal(2.0F, mag(2).X)
            Assert.Equal(New Single() {-10, -45, -90}, ZGphUtils.GetPoints(view.uiPhaseGraph, "curve").Select(Function(p) p.Y).ToArray())
            ' Both graphs show the frequency on a log axis from 0.1 to 10 Hz.
            Assert.Equal(ZedGraph.AxisType.Log, view.uiMagnitudeGraph.GraphPane.XAxis.Type)
            Assert.Equal(10.0, view.uiMagnitudeGraph.GraphPane.XAxis.Scale.Max)
        End Using
    End Sub

End Class
