''' <summary>
''' The PID calculator screen's rules (BasePidCalcController): gains from T'do and Te, the default
''' Te, the time-constant choices and the stored calculation records.
''' </summary>
Public Class PidCalculatorTests

    <Fact>
    Public Sub GainsArePlacedByPolePlacementFromTdoAndTe()
        Dim kp, ki, kd As Single
        Assert.True(BasePidCalcController.CalculateGains(5.0F, 0.5F, kp, ki, kd))
        ' The exciter-field pole-placement design of the auto-tune screen.
        Dim kp2, ki2, kd2 As Single
        SwarmUtils.CalPIDGains(1.0F, IRegulation.FieldType.ExciterField, BasePidCalcController.POLE_PLACEMENT_DESIGN, 5.0F, 0.5F, kp2, ki2, kd2)
        Assert.Equal(kp2, kp)
        Assert.Equal(ki2, ki)
        Assert.Equal(kd2, kd)
        Assert.InRange(kp, 93.25F, 93.27F)

        ' A machine whose design asks for a negative Kd gets 0, as on the auto-tune screen.
        Assert.True(BasePidCalcController.CalculateGains(15.0F, 0.05F, kp, ki, kd))
        Assert.Equal(0.0F, kd)

        ' No time constant, no gains: the values passed in are left alone.
        kp = 7
        Assert.False(BasePidCalcController.CalculateGains(0.0F, 0.5F, kp, ki, kd))
        Assert.False(BasePidCalcController.CalculateGains(5.0F, -1.0F, kp, ki, kd))
        Assert.Equal(7.0F, kp)
    End Sub

    <Fact>
    Public Sub TheDefaultTeIsASixthOfTdoWithinTheTeChoices()
        Assert.Equal(1.0F, BasePidCalcController.DefaultTe(6.0F), 4)
        Assert.Equal(0.5F, BasePidCalcController.DefaultTe(3.0F), 4)
        ' Clamped to the first and last choice.
        Assert.Equal(BasePidCalcController.TE_MIN, BasePidCalcController.DefaultTe(0.1F), 4)
        Assert.Equal(BasePidCalcController.TE_MAX, BasePidCalcController.DefaultTe(15.0F), 4)

        Dim tdo = BasePidCalcController.TimeConstantChoices(BasePidCalcController.TDO_MIN, BasePidCalcController.TDO_MAX, BasePidCalcController.TDO_STEP)
        Assert.Equal(29, tdo.Count)
        Assert.Equal(1.0F, tdo.First())
        Assert.Equal(15.0F, tdo.Last())
        Dim te = BasePidCalcController.TimeConstantChoices(BasePidCalcController.TE_MIN, BasePidCalcController.TE_MAX, BasePidCalcController.TE_STEP)
        Assert.Equal(20, te.Count)
        Assert.Contains(BasePidCalcController.DefaultTe(4.2F), te)
    End Sub

    <Fact>
    Public Sub ARecordIsStoredAsOneLineAndReadBack()
        Dim rec As New BasePidCalcController.PidRecord With {.Name = "Unit 2" & vbTab & "hydro", .Kp = 93.26F, .Ki = 83.57F, .Kd = 26.81F,
                                                              .Td = 0.01F, .Ka = 10, .Tdo = 5, .Te = 0.5F}
        ' A tab in the name would split the line: it is stored as a blank.
        Dim back = BasePidCalcController.PidRecord.Parse(rec.ToLine())
        Assert.Equal("Unit 2 hydro", back.Name)
        Assert.Equal(rec.Kp, back.Kp)
        Assert.Equal(rec.Te, back.Te)

        Assert.Null(BasePidCalcController.PidRecord.Parse("Unit 3" & vbTab & "1"))
        Assert.Null(BasePidCalcController.PidRecord.Parse(rec.ToLine().Replace("93.26", "x")))
    End Sub

End Class
