Imports Basler.IXSATRO.LogicLibrary
Imports Basler.DeviceLibrary
Imports Basler.Utilities

''' <summary>
''' Logic rules for this module. Every upgrade hook below leaves existing logic design
''' workspaces as they are.
''' </summary>
Public Class LogicRules

    Inherits Basler.IXSATRO.MainLibrary.BaseLogicRules

#Region "Abstract Method Overrides"


    Protected Overrides Function GetLogicLibraryFileName() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Ignores both arguments and always reports success, so no pic file is altered for any
    ''' version.
    ''' </summary>
    Protected Overrides Function UpdateXMLPicFile(ByVal currentVersion As String, ByVal fileName As String) As Boolean
        ' device specific logic pic upgrades go here
        Return True
    End Function

    ''' <summary>
    ''' Modify the logic elements to change pre-existing logic design workspaces when necessary
    ''' </summary>
    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicElementList)
        ' don't need to upgrade any logic elements yet
    End Sub

    ''' <summary>
    ''' Modify the logic variables to change pre-existing logic design workspaces when necessary
    ''' </summary>
    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariableList)
        ' don't need to upgrade any logic variables yet
    End Sub


#End Region

End Class
