Imports Basler.IXSATRO.LogicLibrary

''' <summary>
''' Logic rules for the F6 device. No elements or variables are updated, the library file name is
''' empty, and pic file updates always report success.
''' </summary>
Public Class LogicRules
    Inherits BaseLogicRules

#Region "Public Methods"


    Protected Overrides Sub UpdateLogicElements(ByVal logicElements As LogicElementList)
        'Nothing to update yet.
    End Sub

    Protected Overrides Sub UpdateLogicVariables(ByVal logicVariables As DeviceLogicVariableList)
        'There are no system logic variables for F6.
    End Sub

    Protected Overrides Function GetLogicLibraryFileName() As String
        'Always return empty. F6 is not ready for logic yet.
        Return String.Empty
    End Function

    Protected Overrides Function UpdateXMLPicFile(ByVal currentVersion As String, ByVal fileName As String) As Boolean
        'There are no pic file updates to worry about for the F6 device.
        Return True
    End Function
#End Region '/Public Methods

End Class
