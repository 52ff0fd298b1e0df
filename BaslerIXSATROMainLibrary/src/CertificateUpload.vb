''' <summary>
''' Acts as a form that does no work of its own: button clicks, key events from both password boxes
''' and changes of the certificate type selection are passed on as public events. The owning code
''' handles those events to pick files, check password input and upload, while closing is the only
''' action done here.
''' </summary>
Public Class CertificateUpload

#Region "Events"

    ''' <summary>
    ''' Raised with no arguments, so a handler gets no index or value and must read the selection
    ''' itself.
    ''' </summary>
    Public Event CertTypeChanged()
    Public Event GetCertificateFile()
    Public Event GetPrivateKeyFile()
    ''' <summary>
    ''' The original sender and arguments are passed through, so a handler can tell uiPassword from
    ''' uiPassword2.
    ''' </summary>
    Public Event CertificatePasswordKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
    Public Event CertificatePasswordKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    Public Event Import()
    Public Event Upload()

#End Region

    Private Sub uiCertificateFileOpen_Click(sender As System.Object, e As System.EventArgs) Handles uiCertificateFileOpen.Click
        RaiseEvent GetCertificateFile() ' raise event
    End Sub

    Private Sub uiPrivateKeyFileOpen_Click(sender As System.Object, e As System.EventArgs) Handles uiPrivateKeyFileOpen.Click
        RaiseEvent GetPrivateKeyFile() ' raise event
    End Sub

    Private Sub uiUpload_Click(sender As System.Object, e As System.EventArgs) Handles uiUpload.Click
        RaiseEvent Upload() ' raise event
    End Sub

    ''' <summary>
    ''' Closing is handled locally and raises no event.
    ''' </summary>
    Private Sub uiClose_Click(sender As System.Object, e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A single handler serves both password boxes for each key event.
    ''' </summary>
    Private Sub uiCertificatePassword_PreviewKeyDown(sender As Object, e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles uiPassword.PreviewKeyDown, uiPassword2.PreviewKeyDown
        RaiseEvent CertificatePasswordKeyDown(sender, e) ' raise event
    End Sub

    Private Sub uiCertificatePassword_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles uiPassword.KeyPress, uiPassword2.KeyPress
        RaiseEvent CertificatePasswordKeyPress(sender, e) ' raise event
    End Sub

    Private Sub uiCertSelection_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles uiCertType.SelectedIndexChanged
        RaiseEvent CertTypeChanged() ' raise event
    End Sub
End Class
