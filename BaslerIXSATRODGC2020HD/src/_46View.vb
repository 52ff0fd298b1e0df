''' <summary>
''' After base initialization, hides the 1P and 3P curve-constant and voltage-restraint groups,
''' which only 51 views use.
''' </summary>
Public Class _46View

    Public Overrides Sub Initialize(controller As MainLibrary.BaseController)
        MyBase.Initialize(controller)

        'These are only relevant in 51 views
        Me.uiCurveConstants1P.Visible = False
        Me.uiCurveConstants3P.Visible = False
        Me.uiVoltRestraintGroup1P.Visible = False
        Me.uiVoltRestraintGroup3P.Visible = False
    End Sub

End Class
