Public Module StringExtensions
    ''' <summary>
    ''' Searches a string for instances of "{LS_xxx}" and returns xxx portion.
    ''' </summary>
    ''' <param name="text">The string to search.</param>
    ''' <returns>The logic string ID string instance.</returns>
    <System.Runtime.CompilerServices.Extension()>
    Public Function GetLogicStringID(text As String) As String
        ' Uses the first match only; the capture ends at the first "}" after "{LS_".
        ' With no match, the ID is empty.
        Return System.Text.RegularExpressions.Regex.Match(text, "{LS_([^}]*)}").Groups(1).Value
    End Function

    <System.Runtime.CompilerServices.Extension()>
    Public Function ReplaceLogicStringID(text As String, logicUserSettings As DeviceData.LogicUserSettings) As String
        Dim logicStringID = GetLogicStringID(text)
        ' Replaces every occurrence of that one placeholder with its user text.
        Return text.Replace(String.Format("{{LS_{0}}}", logicStringID), logicUserSettings(logicStringID).UserSettingData)
    End Function

End Module
