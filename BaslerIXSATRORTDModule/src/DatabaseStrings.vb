' Answers the framework's string lookups for this module. Every ID yields "**ERROR**" for both
' combo program data and ML strings, because neither Select Case has a case other than Else.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.DataLibrary

Public Class DatabaseStrings

  Implements IDatabaseStrings

  Public Function GetComboProgramDataString(stringID As Integer, comboProgramData As String) As String Implements IDatabaseStrings.GetComboProgramDataString

    Select Case stringID
      Case Else
        Return "**ERROR**"
    End Select

  End Function

  Public Function GetMLString(stringID As Integer) As String Implements IDatabaseStrings.GetMLString

    Select Case stringID
      Case Else
        Return "**ERROR**"
    End Select

  End Function

End Class
