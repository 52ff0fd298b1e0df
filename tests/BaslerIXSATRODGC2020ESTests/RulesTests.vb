''' <summary>
''' Rules the jobs rest on: the style-number parts (character positions after "DGC-2020ES-") and the engine
''' sensing text a style part is read back from.
''' </summary>
Public Class RulesTests

    <Fact>
    Public Sub StylePart_IsTheCharacterAtItsPosition_AndAShortStyleThrows()
        Dim domain As New Domain
        Const style As String = "DGC-2020ES-5B2002"
        Assert.Equal("5", domain.GetEnumValue(style, IDGC2020ES.StyleNumberPart.CT, GetType(IDGC2020ES.CtModes)))
        Assert.Equal("B", domain.GetEnumValue(style, IDGC2020ES.StyleNumberPart.EngineSensing, GetType(IDGC2020ES.EngineSensingModes)))
        Assert.Equal("2", domain.GetEnumValue(style, IDGC2020ES.StyleNumberPart.MainsFailure, GetType(IDGC2020ES.MainsFailureModes)))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() domain.GetEnumValue("DGC-2020ES-5", IDGC2020ES.StyleNumberPart.MainsFailure, GetType(IDGC2020ES.MainsFailureModes)))
    End Sub

    <Fact>
    Public Sub EngineSensing_UnknownOrEmptyText_IsReadAsA()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                For Each text As String In {"", "b", "X"}
                    domain.SaveSetting(Domain.STYLE_ENGINE_SENSING_NAME, text)
                    Assert.Equal(IDGC2020ES.EngineSensingModes.A, domain.EngineSensing)
                Next
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
