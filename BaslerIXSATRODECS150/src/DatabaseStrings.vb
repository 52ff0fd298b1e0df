Imports Basler.IXSATRO.DataLibrary

Partial Public Class DatabaseStrings
    Implements IDatabaseStrings

    ''' <summary>
    ''' Returns "**ERROR**" unless strGetID ends up non-empty.
    ''' </summary>
    Public Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString

        'say no id by default, gets set if we find one
        Dim strGetID As String = String.Empty
        Dim strProgramData As String = String.Empty
        'handle one off problems - program data different.
        'see if we can get a normal id
        Select Case stringID
            Case Else
                strProgramData = "**ERROR**"
        End Select

        'if it hasn't been set in the above switch
        'try to find normal combo string
        If strGetID = String.Empty Then
            'default to "**ERROR**"
            strProgramData = "**ERROR**"
        End If

        'handle case where we are getting ProgramData,;, values.
        If strProgramData <> "**ERROR**" Then
            strProgramData = GetIndividualComboString(strGetID, comboProgramData)
        End If
        Return strProgramData

    End Function

    ''' <summary>
    ''' Entry i of the id list pairs with entry i of the program data, so the program data needs
    ''' at least as many entries as there are ids. Every id must convert with CInt; an empty
    ''' stringID does not. Example: ids "-999,12" with data "5,7" give "5," followed by the text
    ''' for 12.
    ''' </summary>
    Private Function GetIndividualComboString(ByVal stringID As String, ByVal comboProgramData As String) As String
        'create arrays from the comma delimitted strings
        Dim strID() As String = stringID.Split(CChar(","))
        Dim strProgramData() As String = comboProgramData.Split(CChar(","))
        'build resulting string
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 0 To strID.Length - 1
            If sb.Length <> 0 Then
                sb.Append(",")
            End If
            'test for -999, put in associated programdata
            If CInt(strID(i)) = -999 Then
                sb.Append(strProgramData(i))
            Else
                sb.Append(GetMLString(CInt(strID(i))))
            End If
        Next
        Return sb.ToString

    End Function

End Class
