Imports System.Collections.ObjectModel

''' <summary>
''' Switches given on the program's command line.
''' </summary>
Public Class CommandLineParserTests

    <Fact>
    Public Sub RepeatedBareSwitchIsParsedOnce()
        Dim parser As New CommandLineParser(New ReadOnlyCollection(Of String)({"/debug", "/file:a.txt", "/debug"}))

        Assert.Equal("True", parser("debug"))
        Assert.Equal("a.txt", parser("file"))
        Assert.Equal(2, parser.ParameterCount)
    End Sub

End Class
