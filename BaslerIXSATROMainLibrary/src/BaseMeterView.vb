''' <summary>
''' Metering view. Init lets it float or dock right, top, bottom or as a document. ViewType reports
''' Metering, so BaseView's tab menu and close actions work on the metering controllers.
''' </summary>
Public Class BaseMeterView

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub Init()
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.Float Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockRight Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockTop Or WeifenLuo.WinFormsUI.Docking.DockAreas.DockBottom Or WeifenLuo.WinFormsUI.Docking.DockAreas.Document

    End Sub

    Protected Overrides ReadOnly Property ViewType() As ViewTypeEnum
        Get
            Return Basler.IXSATRO.MainLibrary.BaseView.ViewTypeEnum.Metering
        End Get
    End Property

End Class
