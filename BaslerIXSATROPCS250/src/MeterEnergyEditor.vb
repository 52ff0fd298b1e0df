' Editor form built on ScreenLibrary.BaseEditForm; its constructor runs base setup first, then
' InitializeComponent.
#Region " Imports "

#End Region

Partial Public Class MeterEnergyEditor
    Inherits ScreenLibrary.BaseEditForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
