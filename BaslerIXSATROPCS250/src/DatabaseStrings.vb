Imports Basler.IXSATRO.DataLibrary

Public Class DatabaseStrings
    Implements IDatabaseStrings

    ' This function is called by the IXSATRO data library code ONLY when a String_Details row in the database
    '  supplies something for the Combo_Program_Data field.  This is used to populate a combobox and set a 
    '  combobox index from a string value corresponding to the set point the combobox represents.
    Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements DataLibrary.IDatabaseStrings.GetComboProgramDataString
        ' There are no stringID cases yet, so every call returns "**ERROR**" whatever
        ' comboProgramData holds.
        Select Case stringID

            Case Else
                Return "**ERROR**"
        End Select
    End Function


    ' This function is called by the IXSATRO data library code only when the code needs the value
    ' of a description label or other string that is displayed on IXSATRO screen.
    Public Function GetMLString(stringID As Integer) As String Implements DataLibrary.IDatabaseStrings.GetMLString

        ' There are no cases yet, so every stringID returns "**ERROR**".
        Select Case stringID

            Case Else
                Return "**ERROR**"  ' should not happen, need to update GetMLString

        End Select

    End Function


End Class
