Partial Class BaslerMeterUnits
    Inherits BaslerLabel

    Private Sub InitializeComponent()
        Me.Size = New System.Drawing.Size(91, 16)
        Me.Text = "BaslerMeterUnits"
    End Sub

End Class
