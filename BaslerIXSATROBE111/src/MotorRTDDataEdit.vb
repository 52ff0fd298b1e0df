Imports Basler.IXSATRO.DataLibrary

Public Class MotorRTDDataEdit

    ''' <summary>
    ''' The seven RTD group fields stay Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class
