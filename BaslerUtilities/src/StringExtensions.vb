Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports System.Linq

Public Module StringExtensions

    ''' <summary>
    ''' Returns true if the text is a numeric zero, such as 0 or 0.00 (or 0,00 with a regional comma separator).
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Public Function IsNumericZero(text As String, Optional useRegionDecimalSeparator As Boolean = False) As Boolean

        If useRegionDecimalSeparator Then

            Dim expression As String

            If FormatUtils.GetRegionalDecimalSeparator() = "," Then
                expression = "^(0,[0]+|[0])$"
            Else
                expression = "^(0\.[0]+|[0])$"
            End If

            Return Regex.IsMatch(text, expression, RegexOptions.None)

        Else
            Return Regex.IsMatch(text, "^(0\.[0]+|[0])$", RegexOptions.None)
        End If

    End Function

    ''' <summary>
    ''' Replaces the format item in a specified string all occurrences with an equivalent ASCII character.
    ''' </summary>
    ''' <param name="value">string to be processed, example of arg value: Reactive Power (Var) {\186}</param>
    ''' <returns>value field ending in format specifying explicit ASCII character code.
    ''' Example returns: Reactive Power (Var) º</returns>
    <Extension()>
    Public Function ReplaceAscii(value As String) As String
        Dim pattern As String = "{\\(?<ascii>\d{3})}"
        Dim objRegex As Regex = New Regex(pattern)

        If objRegex.IsMatch(value) Then
            Dim matchEvaluator As MatchEvaluator = Function(m)
                                                       Dim oldValue As String = m.Value
                                                       Dim ch As Char = Convert.ToChar(CInt(m.Groups("ascii").Value))
                                                       Dim newValue As String = m.Value.Replace(oldValue, ch.ToString())
                                                       Return newValue
                                                   End Function

            Return objRegex.Replace(value, matchEvaluator)
        Else
            Return value
        End If
    End Function

    <Extension()>
    Public Function ReplaceLastOccurrence(ByVal source As String, ByVal find As String, ByVal replace As String) As String
        Dim place As Integer = source.LastIndexOf(find)

        If place >= 0 Then
            Return source.Remove(place, find.Length).Insert(place, replace)
        End If

        Return source
    End Function

    ''' <summary>
    ''' Returns true if string contains any of the values.
    ''' </summary>
    <Extension()>
    Public Function ContainsAny(str As String, ParamArray values As String()) As Boolean
        If Not String.IsNullOrEmpty(str) OrElse values.Length = 0 Then
            For Each value As String In values
                If str.Contains(value) Then
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Remove all whitespace characters from the specified string
    ''' </summary>
    ''' <param name="input">string to be processed</param>
    ''' <returns>string without whitespaces</returns>
    ''' <remarks>Whitespace characters include Unicode category values SpaceSeparator (20H, 1680H, 180EH, 2000H 200AH, 202FH, 205FH, 3000H),
    ''' LineSeparator (2028H), and ParagraphSeparator (2029H)</remarks>
    <Extension()>
    Public Function RemoveWhitespace(input As String) As String
        Dim charArray As Char() = input.ToCharArray
        Return New String(charArray.Where(Function(c) Not Char.IsWhiteSpace(c)).ToArray)
    End Function

End Module
