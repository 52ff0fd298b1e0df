Imports Basler.IXSATRO.MainLibrary


Public Class SyncSettingsView
    Inherits BaseSettingsView

    'For event handling when parent screen needs to be part of this screen
    Public Event SyncTypeChanged(sender As Object, e As EventArgs)
    'need an event for enable change
    Public Event SyncCheckEnable(sender As Object, e As EventArgs)

    ''' <summary>
    '''  Initialize event handlers/load parent combo
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(controller As BaseController)
        ' Handlers below are wired by Handles, not here.
        MyBase.Controller = controller

    End Sub

    'Event handler to pass to parent screen
    Private Sub uiSyncTypeSelect_SelectedIndexChanged(sender As Object, e As EventArgs) Handles uiSyncTypeSelect.SelectedIndexChanged
        ' Passes on the type combo box as sender, not this view, so the parent sees which control
        ' changed.
        RaiseEvent SyncTypeChanged(sender, e)
    End Sub

    Private Sub uiSyncEnable_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiSyncEnable.CheckedChanged
        ' Same for the enable check box.
        RaiseEvent SyncCheckEnable(sender, e)
    End Sub

End Class
