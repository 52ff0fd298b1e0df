''' <summary>
''' The PCS-250 version-change rules: only the base rules, and the logic CC value that goes with
''' an application CC value.
''' </summary>
Public Class AppVersionRules
    Inherits BaseVersionRules

    Public Sub New(app As IApplication)
        MyBase.New(app)
    End Sub

    ''' <summary>
    ''' The PCS-250 has one logic generation, so every application CC value uses logic CC 1.
    ''' </summary>
    Public Function GetCompatibleLogicCCValue(activeCCVersion As Integer) As Integer
        Return 1
    End Function

End Class
