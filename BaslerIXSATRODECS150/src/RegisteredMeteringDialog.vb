' Edits the plugin's registered-metering settings. The overloaded ShowDialog shows the form only
' when the application implements IDECS_150. It fills both checkboxes from that plugin first.
' Close writes both checkbox values back to the plugin and returns OK. Cancel returns Cancel and
' leaves the plugin unchanged.
Imports Basler.IXSATRO.MainLibrary

Public Class RegisteredMeteringDialog
    Private _app As Basler.IXSATRO.MainLibrary.IApplication

    Private _plugin As IDECS_150

    ''' <summary>
    ''' If the application does not implement IDECS_150, this returns Abort without ever showing the
    ''' form.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window, ByVal app As IApplication) As System.Windows.Forms.DialogResult
        _app = app
        If TypeOf app Is IDECS_150 Then
            _plugin = CType(app, IDECS_150)
            uichkEnable.Checked = _plugin.EnableRegisteredMetering
            uichkRegisterBinaryPoints.Checked = _plugin.EnableRegisteredBinaryPoints
            Return MyBase.ShowDialog(owner)
        Else
            Return System.Windows.Forms.DialogResult.Abort
        End If
    End Function

    Private Sub RegisteredMeteringDialog_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The text is set here, so each showing replaces whatever the designer assigned.
        Label1.Text = "When enabled, registers all open views with the device."
        Label1.Text &= Environment.NewLine
        Label1.Text &= "When disabled, the ResetFastMetering key is sent to the device to restore the original metering keys"
    End Sub

    Private Sub uiClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiClose.Click
        ' _plugin stays Nothing if the base ShowDialog was called directly.
        If _plugin IsNot Nothing Then
            _plugin.EnableRegisteredBinaryPoints = uichkRegisterBinaryPoints.Checked
            _plugin.EnableRegisteredMetering = uichkEnable.Checked
        End If

        MyBase.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCancel.Click
        MyBase.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
