Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Base constructor runs first, so the inherited tooltip controller exists before styling.
''' </summary>
Public Class AppMeterView
#Region "Construction and Finalization"

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

End Class
