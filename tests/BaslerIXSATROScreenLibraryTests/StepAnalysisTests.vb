''' <summary>
''' Step and peak analysis of a recorded response (PtsAnalysisUtils): where a step starts, where
''' the response peaks, where it drops below a level and where it was settled before that.
''' </summary>
Public Class StepAnalysisTests

    ''' <summary>
    ''' A second-order step response sampled every 10 ms: flat at 1.0 for 50 samples, then a step
    ''' of 0.1 with 20 % overshoot (zeta 0.456, wn 10 rad/s), 400 samples in all.
    ''' </summary>
    Private Shared Function StepResponse() As List(Of ZGphPoint)
        Dim pts As New List(Of ZGphPoint)
        Dim zeta As Double = 0.456, wn As Double = 10.0
        Dim wd As Double = wn * Math.Sqrt(1 - zeta * zeta)
        For i As Integer = 0 To 399
            Dim t As Double = (i - 50) * 0.01
            Dim y As Double = 1.0
            If i >= 50 Then
                y = 1.0 + 0.1 * (1 - Math.Exp(-zeta * wn * t) * (Math.Cos(wd * t) + zeta / Math.Sqrt(1 - zeta * zeta) * Math.Sin(wd * t)))
            End If
            pts.Add(New ZGphPoint(i * 0.01, y))
        Next
        Return pts
    End Function

    <Fact>
    Public Sub TheStepStartAndThePeakOfAStepResponseAreFound()
        Dim pts = StepResponse()
        ' The first sample more than 0.005 above the level at index 10.
        Dim start As Integer = PtsAnalysisUtils.FindStepBeginning(pts, 10, 0.005F)
        Assert.InRange(start, 51, 56)

        Dim peak As Integer = -1
        Assert.True(PtsAnalysisUtils.FindPeak(pts, peak))
        ' Peak time pi / wd = 0.353 s after the step, 20 % overshoot.
        Assert.InRange((peak - 50) * 0.01, 0.34, 0.37)
        Assert.InRange(CDbl(pts(peak).Y), 1.119, 1.121)

        ' No step anywhere above the 0.2 threshold.
        Assert.Equal(-1, PtsAnalysisUtils.FindStepBeginning(pts, 0, 0.2F))
    End Sub

    <Fact>
    Public Sub AZeroFilterFrequencyLeavesTheRecordedResponseAsItIs()
        Dim pts = StepResponse()
        Dim before = pts.Select(Function(p) p.Y).ToArray()
        ' The analysis screen's filter box set to 0: no filtering, the step and its peak stay.
        Dim f As New TCFilter(0.01F)
        f.SetFilter(0)
        f.FilterPoints(pts)
        Assert.Equal(before, pts.Select(Function(p) p.Y).ToArray())
    End Sub

    <Fact>
    Public Sub TheSettledLevelBelowAThresholdIsFoundSearchingBackwards()
        ' Settled near 0.5 up to index 119, then 1.0 from index 120 on.
        Dim pts As New List(Of ZGphPoint)
        For i As Integer = 0 To 199
            pts.Add(New ZGphPoint(i * 0.01, If(i < 120, 0.5 + 0.001 * ((i Mod 3) - 1), 1.0)))
        Next
        Dim settled As Integer = -1
        ' Backwards from the end, the last sample below 0.9 is 119, and it is settled.
        Assert.Equal(0, PtsAnalysisUtils.FindStepInfoR(pts, 199, settled, 5, 0.01F, 0.9F))
        Assert.Equal(119, settled)

        ' A record that never goes below 0.9 has no drop.
        Dim flat As New List(Of ZGphPoint)
        For i As Integer = 0 To 50
            flat.Add(New ZGphPoint(i, 1.0))
        Next
        Assert.Equal(1, PtsAnalysisUtils.FindStepInfoR(flat, 50, settled, 5, 0.01F, 0.9F))

        ' A ramp never stays within 0.01 over 5 samples.
        Dim ramp As New List(Of ZGphPoint)
        For i As Integer = 0 To 50
            ramp.Add(New ZGphPoint(i, 0.5 - i * 0.1))
        Next
        Assert.Equal(2, PtsAnalysisUtils.FindStepInfoR(ramp, 50, settled, 5, 0.01F, 0.9F))
    End Sub

    <Fact>
    Public Sub TheAverageCountsTheWholeRequestedRange()
        Dim pts As New List(Of ZGphPoint)
        For i As Integer = 0 To 4
            pts.Add(New ZGphPoint(i, 2))
        Next
        Dim avg As Single
        Assert.True(PtsAnalysisUtils.GetAverage(pts, 0, 4, avg))
        Assert.Equal(2.0F, avg, 5)
        ' Five missing points past the end count as zeros.
        Assert.True(PtsAnalysisUtils.GetAverage(pts, 0, 9, avg))
        Assert.Equal(1.0F, avg, 5)
    End Sub

End Class
