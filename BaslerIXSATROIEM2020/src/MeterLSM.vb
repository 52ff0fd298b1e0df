''' <summary>
''' Each LED's Bit number, 0 through 12, is set in InitializeComponent.
''' </summary>
Public Class MeterLSM
    Inherits IXSATRO.MainLibrary.BaseMeterView

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
