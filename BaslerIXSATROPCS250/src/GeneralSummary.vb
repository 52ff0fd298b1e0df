' Constructing an instance runs InitializeComponent, which sets up its components.
Partial Class GeneralSummary

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
