''' <summary>
''' Rules the jobs rest on: the style-number parts (character positions and their letter or digit values) and the
''' main memory version the style number screen and the firmware checks compare.
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub StylePart_LetterOrDigit_GivesItsValue_AndAnUnknownLetterThrows()
        Dim domain As New Domain
        Const style As String = "DGC-2020-51ANNRSNN"
        Assert.Equal("5", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.CT, GetType(IDGC2020.CtModes)))
        Assert.Equal("1", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.GenFrequency, GetType(IDGC2020.GenFrequencyModes)))
        Assert.Equal("4", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.Modem, GetType(IModem.ModemModes)))
        Assert.Equal("0", domain.GetEnumValue(style, IDGC2020.StyleNumberPart.GenProtection, GetType(IDGC2020.GenProtectionModes)))
        Assert.Throws(Of ArgumentException)(Function() domain.GetEnumValue("DGC-2020-51ANNRQNN", IDGC2020.StyleNumberPart.GenProtection, GetType(IDGC2020.GenProtectionModes)))
    End Sub

    <Fact>
    Public Sub LogicRuleNames_ForStandardProtectionAndNoSync_AreTheSameValues()
        ' DeviceLogicRules names the standard protection Config and no synchronizer None; LogicRules says S and N.
        Assert.Equal(IDGC2020.GenProtectionModes.S, IDGC2020.GenProtectionModes.Config)
        Assert.Equal(IDGC2020.AutoSyncModes.N, IDGC2020.AutoSyncModes.None)
        Assert.Equal(CInt(IDGC2020.GenProtectionModes.S), CInt(AppCommonKeys.GenProtection._1Function))
    End Sub

End Class
