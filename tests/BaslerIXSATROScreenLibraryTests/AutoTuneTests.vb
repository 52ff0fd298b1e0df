''' <summary>
''' PID auto-tuning: the particle swarm (AutoTuneSwarmAnalysis) fits T'do and Te to a recorded
''' step response, and SwarmUtils.CalPIDGains turns them into Kp, Ki and Kd.
''' </summary>
Public Class AutoTuneTests

    ''' <summary>
    ''' A generator under a proportional regulator (gain k, target 1.0 pu) stepped from 0: the
    ''' regulator output reaches the exciter 20 ms late, the exciter lags by te and the generator
    ''' voltage by tdo. Integrated every 0.5 ms, recorded every 10 ms for 6 s. Returns the
    ''' regulator output and the terminal voltage.
    ''' </summary>
    Private Shared Sub RecordStep(ByVal tdo As Double, ByVal te As Double, ByVal k As Double,
                                  ByRef vr As List(Of ZGphPoint), ByRef vt As List(Of ZGphPoint))
        vr = New List(Of ZGphPoint)
        vt = New List(Of ZGphPoint)
        Dim v As Double = 0, efd As Double = 0, dt As Double = 0.0005
        Dim sent As New Queue(Of Double)(Enumerable.Repeat(0.0, 40))
        For n As Integer = 0 To 12000
            Dim u As Double = Math.Max(0, k * (1.0 - v))
            If n Mod 20 = 0 Then
                vr.Add(New ZGphPoint(n * dt, u))
                vt.Add(New ZGphPoint(n * dt, v))
            End If
            sent.Enqueue(u)
            efd += dt * (sent.Dequeue() - efd) / te
            v += dt * (efd - v) / tdo
        Next
    End Sub

    <Fact>
    Public Sub TheSwarmFindsTheTimeConstantsOfARecordedStepResponse()
        Dim vr As List(Of ZGphPoint) = Nothing, vt As List(Of ZGphPoint) = Nothing
        RecordStep(2.0, 0.2, 19.0, vr, vt)

        Dim swarm As New AutoTuneSwarmAnalysis()
        swarm.Initialize(vr, vt, 0.01F, 10, 0.0F, CSng(vr(vr.Count - 1).Y), CSng(vt(vt.Count - 1).Y), 1.0F, IRegulation.FieldType.ExciterField)
        For i As Integer = 0 To 300
            Assert.Equal(AutoTuneSwarmAnalysis.AnalysisResults.Success, swarm.Analyze(i))
        Next

        ' The swarm is seeded at random: the fit lands within 30 % of T'do and 50 % of Te.
        Assert.InRange(swarm.GetBestTpdo(), 1.4, 2.6)
        Assert.InRange(swarm.GetBestTe(), 0.1, 0.3)
        ' The best simulated curve is kept for the screen, one value per recorded sample.
        Assert.Equal(vt.Count, swarm.GetResults(1).Count)

        ' Gains from the fitted constants lie near the gains of the true ones.
        Dim kp, ki, kd, kpTrue, kiTrue, kdTrue As Single
        SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.ExciterField, 0, CSng(swarm.GetBestTpdo()), CSng(swarm.GetBestTe()), kp, ki, kd)
        SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.ExciterField, 0, 2.0F, 0.2F, kpTrue, kiTrue, kdTrue)
        Assert.InRange(kp, kpTrue * 0.7, kpTrue * 1.3)
        Assert.InRange(kd, kdTrue * 0.4, kdTrue * 1.8)
        Near(2.1972 / 0.2, ki)
    End Sub

    Private Shared Sub Near(ByVal expected As Double, ByVal actual As Double, Optional ByVal tolerance As Double = 0.005)
        Assert.InRange(actual, expected - tolerance, expected + tolerance)
    End Sub

    <Fact>
    Public Sub PidGainsFollowTheDesignRulesOfEachField()
        Dim kp, ki, kd As Single
        ' Exciter field, rise-time design: T'do 5, Te 0.5, rise time 0.2 s.
        Assert.True(SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.ExciterField, 0, 5.0F, 0.5F, kp, ki, kd, 0.2F))
        Near(27.465, kd)
        Near(60.423, kp, 0.01)
        Near(10.986, ki)

        ' Main field, rise-time design: no derivative gain, Kp falls with the loop gain Kg.
        Assert.True(SwarmUtils.CalPIDGains(2.0F, IRegulation.FieldType.MainField, 0, 5.0F, 0.5F, kp, ki, kd, 0.2F))
        Near(27.465, kp)
        Near(27.465 / 5, ki)
        Assert.Equal(0.0F, kd)

        ' Main field, pole placement: T'do 4 gives Kp 31 and Ki 66.56.
        Assert.True(SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.MainField, 1, 4.0F, 0.5F, kp, ki, kd))
        Near(31.0, kp)
        Near(66.56, ki)

        ' Exciter field, pole placement: positive gains for a usual machine.
        Assert.True(SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.ExciterField, 1, 5.0F, 0.5F, kp, ki, kd))
        Near(93.26, kp, 0.01)
        Near(83.57, ki, 0.01)
        Near(26.81, kd, 0.01)
    End Sub

    <Fact>
    Public Sub ParticlesStayWithinTheirLimits()
        Assert.Equal(2.0, SwarmUtils.LimitDataToRange(5.0, 0.0, 2.0))
        Assert.Equal(0.1, SwarmUtils.LimitDataToRange(-1.0, 0.1, 2.0))
        Assert.Equal(1.5, SwarmUtils.LimitDataToRange(1.5, 0.1, 2.0))
        ' Both bounds are exclusive.
        Assert.False(SwarmUtils.IsBetween(1, 1, 2))
        Assert.True(SwarmUtils.IsBetween(1.5, 1, 2))
        For i As Integer = 1 To 100
            Assert.InRange(SwarmUtils.krand(), -1.0F, 1.0F)
        Next
    End Sub

End Class
