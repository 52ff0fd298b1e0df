Partial Public Class DatabaseStrings

    ''' <summary>
    ''' English text of each string ID this plug-in's database and combo lists name; the text is
    ''' passed to MLString.ml_string as the fallback of its translation.
    ''' </summary>
    Private Shared ReadOnly _mlStrings As New Dictionary(Of Integer, String) From {
        {5995, "Generator"}, {7409, "Generator Per Unit"}, {7410, "Generator Primary"},
        {5015, "Generator Overvoltage (59)"}, {5016, "Generator Undervoltage (27)"}}

    ''' <summary>
    ''' Text for stringID, or "**ERROR**" (the marker GetComboProgramDataString uses) when the ID has none.
    ''' </summary>
    Public Function GetMLString(ByVal stringID As Integer) As String Implements Basler.IXSATRO.DataLibrary.IDatabaseStrings.GetMLString
        Dim text As String = Nothing
        If Not _mlStrings.TryGetValue(stringID, text) Then Return "**ERROR**"
        Return MLString.ml_string(stringID, text)
    End Function

End Class
