''' <summary>
''' Declares a class whose only member, an empty Load handler, adds no setup when loading.
''' </summary>
Public Class MeterStatus

    Private Sub MeterStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
