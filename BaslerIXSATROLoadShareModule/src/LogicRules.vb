' Supplies a rule set whose overrides do no work: the library file name is empty, and the element
' and variable lists passed in are left as they are.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary

Public Class LogicRules
    Inherits BaseLogicRules
    Protected Overrides Function GetLogicLibraryFileName() As String
        Return String.Empty
    End Function

    Protected Overrides Function UpdateXMLPicFile(ByVal currentVersion As String, ByVal fileName As String) As Boolean
        ' Returns success without reading or writing the given file, whatever version is passed.
        Return True
    End Function

    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicElementList)
    End Sub

    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariableList)
    End Sub

End Class
