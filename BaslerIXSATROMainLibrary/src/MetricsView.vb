''' <summary>
''' Turns close requests into hiding, so the form object stays alive.
''' </summary>
Public Class MetricsView

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' &H10 is WM_CLOSE; not passing it to the base class prevents closing.
        If m.Msg = &H10 Then
            Me.Hide()
        Else
            MyBase.WndProc(m)
        End If
    End Sub

End Class
