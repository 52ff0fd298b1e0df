''' <summary>
''' Supplied by each device plug-in: turns the string IDs held in its device database into display
''' text.
''' </summary>
Public Interface IDatabaseStrings
    ''' <summary>Text of a description label or other string shown on screen.</summary>
    Function GetMLString(ByVal stringID As Integer) As String
    ''' <summary>Combo box text for a String_Details row that carries Combo_Program_Data.</summary>
    Function GetComboProgramDataString(ByVal stringID As Integer, ByVal comboProgramData As String) As String
End Interface
