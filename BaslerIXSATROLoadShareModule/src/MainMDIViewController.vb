' Main window controller that uses only inherited base behavior.
Imports Basler.IXSATRO.MainLibrary

Public Class MainMDIViewController

    Inherits BaseMainMDIViewController

#Region " Constructors "

    Public Sub New()

    End Sub

#End Region


End Class
