' Gives the partial class a constructor that runs InitializeComponent whenever an instance is
' created.
Partial Class GeneralSummary

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
