Imports System.Text
Imports Basler.IXSATRO.DataLibrary

Partial Public Class DatabaseStrings
    Implements IDatabaseStrings

#Region "Public methods"

    ''' <summary>
    ''' Gets a string for the Combo control to display
    ''' </summary>
    ''' <param name="stringID">ID of a multiple strings used to make the combo control choice</param>
    ''' <param name="comboProgramData">Comma delimited string of program data for the Combo</param>
    ''' <returns>String; string to use to populate the combo by combining GetMLString()</returns>
    Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString

        Dim localizationID As String = String.Empty
        Dim comboStr As String = String.Empty
        Dim stringIDInt As Integer = stringID

        'Initialize the comboStr as an error in case of string DB error (i.e. missing string).
        comboStr = "**ERROR**"

        If localizationID = String.Empty Then
            comboStr = "**ERROR**"
        End If

        If comboStr <> "**ERROR**" Then
            comboStr = GetIndividualComboString(localizationID, comboProgramData)
        End If

        Return comboStr

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Retrieves the combo choice data by constructing the data out of individual strings
    ''' </summary>
    ''' <param name="stringID">Comma delimited strings IDs of the combo control choices</param>
    ''' <param name="comboProgramData">Comma delimited string of program data for the Combo</param>
    ''' <returns>String; the constructed string to use for the combo control choices</returns>
    Private Function GetIndividualComboString(stringID As String, comboProgramData As String) As String

        ' Choice IDs and program values are paired by position, so comboProgramData needs at least
        ' as many comma-separated entries as stringID; fewer throws IndexOutOfRangeException, and
        ' extra entries are ignored.
        Dim individualStringIDs As String() = stringID.Split(","c)
        Dim valueStrings As String() = comboProgramData.Split(","c)
        Dim comboChoices As New StringBuilder()

        For index As Integer = 0 To (individualStringIDs.Length - 1)

            'add a comma after the first combo choice
            If (comboChoices.Length <> 0) Then
                comboChoices.Append(",")
            End If

            ' An ID of -999 takes the choice from the program value at the same position instead
            ' of the text store. For example, IDs "-999,40" with data "Auto,x" give "Auto,"
            ' followed by the text for ID 40. A non-numeric ID makes CInt throw.
            If (CInt(individualStringIDs(index)) = -999) Then
                comboChoices.Append(valueStrings(index))
            Else
                comboChoices.Append(GetMLString(CInt(individualStringIDs(index))))
            End If

        Next

        Return comboChoices.ToString

    End Function

#End Region

End Class
