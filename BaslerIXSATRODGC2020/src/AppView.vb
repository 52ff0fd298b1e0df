Imports Basler.IXSATRO.MainLibrary

Public Class AppView
#Region "Construction and Finalization"

    ''' <summary>
    ''' Settings screen base; its layout and text come from the form resources.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
End Class
