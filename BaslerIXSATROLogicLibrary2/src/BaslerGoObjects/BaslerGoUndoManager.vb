' Turns the action names that the Go undo manager hands in for undoable edits into text looked up
' through MLString, leaving any name it does not list to the base GoUndoManager.
Imports Northwoods.Go

Namespace BaslerGoObjects

  ''' <summary>
  ''' Undo manager that provides localized presentation names for undoable actions.
  ''' </summary>
  Public Class BaslerGoUndoManager
    Inherits GoUndoManager

    ''' <summary>
    ''' This has been over-ridden to provide localized strings of actions.
    ''' </summary>
    ''' <param name="tname">String to be used in method.</param>
    ''' <returns>tname translated.</returns>
    Public Overrides Function GetPresentationName(ByVal tname As String) As String
      ' The whole name must match one of these cases exactly. A match is passed to
      ' MLString.ml_string with a numeric string ID plus the same English text, so "Cut" becomes
      ' ml_string(84, "Cut") and "Move Selection" becomes ml_string(235, "Move Selection").
      Select Case tname
        Case "Collapsed"
          Return MLString.ml_string(226, "Collapsed")
        Case "Collapsed SubGraph"
          Return MLString.ml_string(227, "Collapsed SubGraph")
        Case "Copy"
          Return MLString.ml_string(86, "Copy")
        Case "Copy Selection"
          Return MLString.ml_string(228, "Copy Selection")
        Case "Cut"
          Return MLString.ml_string(84, "Cut")
        Case "Delete Selection"
          Return MLString.ml_string(229, "Delete Selection")
        Case "Drag Created"
          Return MLString.ml_string(230, "Drag Created")
        Case "Drop"
          Return MLString.ml_string(231, "Drop")
        Case "Expanded All SubGraphs"
          Return MLString.ml_string(232, "Expanded All SubGraphs")
        Case "Expanded"
          Return MLString.ml_string(233, "Expanded")
        Case "Expanded SubGraph"
          Return MLString.ml_string(234, "Expanded SubGraph")
        Case "Move Selection"
          Return MLString.ml_string(235, "Move Selection")
        Case "New Link"
          Return MLString.ml_string(236, "New Link")
        Case "Paste"
          Return MLString.ml_string(88, "Paste")
        Case "Relink"
          Return MLString.ml_string(237, "Relink")
        Case "Resize"
          Return MLString.ml_string(238, "Resize")
        Case "Text Edit"
          Return MLString.ml_string(239, "Text Edit")
        ' Any other name, including an action name added later, reaches the base implementation as
        ' received, so its own presentation text is used.
        Case Else
          Return MyBase.GetPresentationName(tname)
      End Select
    End Function

  End Class

End Namespace
