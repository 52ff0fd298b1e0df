Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' The BE1-11 database strings. The device database holds its texts itself, so no string ID is
''' mapped here: every ID returns "**ERROR**", as in the other plug-ins.
''' </summary>
Public Class DatabaseStrings
    Implements IDatabaseStrings

    ' Called by the data library only when a String_Details row supplies Combo_Program_Data.
    Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements DataLibrary.IDatabaseStrings.GetComboProgramDataString
        Select Case stringID
            Case Else
                Return "**ERROR**"
        End Select
    End Function

    ' Called by the data library when the code needs a description label or other screen string.
    Public Function GetMLString(stringID As Integer) As String Implements DataLibrary.IDatabaseStrings.GetMLString
        Select Case stringID
            Case Else
                Return "**ERROR**"
        End Select
    End Function

End Class
