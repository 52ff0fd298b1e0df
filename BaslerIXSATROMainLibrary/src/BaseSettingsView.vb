''' <summary>
''' Settings view. Init limits docking to the document area. ViewType reports Settings, so
''' BaseView's tab menu and close actions work on the settings controllers.
''' </summary>
Public Class BaseSettingsView

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub Init()
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.Document

    End Sub

    Protected Overrides ReadOnly Property ViewType() As ViewTypeEnum
        Get
            Return Basler.IXSATRO.MainLibrary.BaseView.ViewTypeEnum.Settings
        End Get
    End Property

End Class
