Imports Basler.IXSATRO.CustomControls

Partial Public Class ImpedanceSummary

    ''' <summary>
    ''' All LED and legend controls stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
