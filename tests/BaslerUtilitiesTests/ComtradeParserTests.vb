''' <summary>
''' Fault records in COMTRADE form: a configuration text and binary samples.
''' </summary>
Public Class ComtradeParserTests

    <Fact>
    Public Sub EachRowShowsTheDigitalStateOfItsOwnSample()
        Dim config As String = String.Join(vbCr, {"Relay,1,1999", "1,0A,1D", "1,Trip,,,0", "60", "1", "1000,2",
                                                  "01/01/2000,00:00:00.000", "01/01/2000,00:00:00.000", "BINARY", "1"})
        ' Sample number, time stamp and one status word per sample: Trip set, then clear.
        Dim data As Byte() = {1, 0, 0, 0, 0, 0, 0, 0, 1, 0,
                              2, 0, 0, 0, 1, 0, 0, 0, 0, 0}
        Dim parser As New ComtradeParser()

        parser.Parse(config, data)

        Assert.Contains("1", CStr(parser.DataFileTable.Rows(0)("Digital Channel 1")))
        Assert.DoesNotContain("1", CStr(parser.DataFileTable.Rows(1)("Digital Channel 1")))
    End Sub

End Class
