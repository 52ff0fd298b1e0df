' Passes each click and source-option change on the settings compare setup form straight to a
' controller and holds no logic of its own, so Initialize must run before any handler fires.
Imports System.Windows.Forms

Public Class SettingsCompareSetupView
#Region "Private Fields"
    ''' <summary>
    ''' Set only by Initialize; every handler below calls through it.
    ''' </summary>
    Private _controller As SettingsCompareSetupController
#End Region
#Region "Public Methods"
    Public Sub Initialize(ByVal controller As SettingsCompareSetupController)
        _controller = controller

        ' The window title comes from localized string 595, with the product name filling its {0}
        ' slot.
        Text = String.Format(MLString.ml_string(595, "{0} Settings Compare Setup"), "IXSATROPlus®")
    End Sub
#End Region
#Region "Events"
    ''' <summary>
    ''' One handler serves all three left source options, so it runs both for the option that
    ''' becomes checked and for the one that becomes unchecked.
    ''' </summary>
    Private Sub uiLeftSettingsSource_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiLeftFromDisk.CheckedChanged, uiLeftFromMemory.CheckedChanged, uiLeftFromUnit.CheckedChanged
        _controller.uiLeftSettingsSource_CheckedChanged()
    End Sub

    Private Sub uiLeftOpen_Click(sender As System.Object, e As System.EventArgs) Handles uiLeftOpen.Click
        _controller.uiLeftOpen_Click()
    End Sub

    Private Sub uiRightOpen_Click(sender As System.Object, e As System.EventArgs) Handles uiRightOpen.Click
        _controller.uiRightOpen_Click()
    End Sub

    Private Sub uiLeftSelectUnit_Click(sender As System.Object, e As System.EventArgs) Handles uiLeftSelectUnit.Click
        _controller.uiLeftSelectUnit_Click()
    End Sub

    Private Sub uiRightSelectUnit_Click(sender As System.Object, e As System.EventArgs) Handles uiRightSelectUnit.Click
        _controller.uiRightSelectUnit_Click()
    End Sub

    Private Sub uiCompare_Click(sender As System.Object, e As System.EventArgs) Handles uiCompare.Click
        _controller.uiCompare_Click()
    End Sub

    Private Sub uiClose_Click(sender As System.Object, e As System.EventArgs) Handles uiClose.Click
        _controller.uiClose_Click()
    End Sub

    ''' <summary>
    ''' Does the same for the three right source options and calls the controller's right-side
    ''' method.
    ''' </summary>
    Private Sub uiSettingsSource_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles uiRightFromUnit.CheckedChanged, uiRightFromMemory.CheckedChanged, uiRightFromDisk.CheckedChanged
        _controller.uiRightSettingsSource_CheckedChanged()
    End Sub
#End Region
End Class
