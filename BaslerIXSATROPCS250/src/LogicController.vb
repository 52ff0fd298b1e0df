' Concrete controller adding nothing beyond the base constructor it calls.
Imports Basler.IXSATRO.ScreenLibrary
Public Class LogicController
    Inherits LogicControllerBase

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

End Class
