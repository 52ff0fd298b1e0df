' Breaker monitoring screen that shows a CT source control. The control is enabled only when the
' monitoring mode is not at index 0 and the style chart rules report more than one set of CTs.
Imports Basler.IXSATRO.ScreenLibrary
Public Class BreakerMonitoringController
    Inherits Basler.IXSATRO.ScreenLibrary.BreakerMonitoringController

    Private Const CT_SOURCE As String = "BMSource"

    Protected Overrides ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub UpdateCTSourceSelection()

        If GetSelectedIndex("BMMode") = 0 Then
            SetEnabled(CT_SOURCE, False)
            Exit Sub
        End If

        If BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber) Then
            SetEnabled(CT_SOURCE, True)
        Else
            SetEnabled(CT_SOURCE, False)
        End If

    End Sub

End Class
