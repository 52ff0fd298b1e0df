Public Class CTVTView
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region "Designer"

    Public Sub New()
        ' Base view is built before InitializeComponent adds the designer controls.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
