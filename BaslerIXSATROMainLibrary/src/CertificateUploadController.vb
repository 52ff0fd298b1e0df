' Runs the certificate upload dialog. Init builds the view, fills the certificate-type list and
' blocks in ShowDialog, so all later work happens in the view's event handlers. The handlers move
' through a small state machine kept in _importState: picking a certificate file imports it into
' Cert, and a missing password or private key moves to a state that asks for it. The Upload button
' then finishes the pending import and sends the result to the device. Both import steps read the
' password from _securePassword, which the key handlers fill while the box shows only asterisks.
Imports System.Security.Cryptography.X509Certificates
Imports Org.BouncyCastle.OpenSsl
Imports System.IO
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Pkcs
Imports Org.BouncyCastle.Security
Imports Basler.IXSATRO.Communications
Imports Basler.Utilities

Partial Public Class CertificateUploadController
    Inherits BaseSettingsController

    Private _app As IApplication
    Private WithEvents _view As CertificateUpload
    Private _connection As Comm
    ''' <summary>
    ''' Backing store for the typed password. Certificate import and private key import both read
    ''' it, and a change of certificate type clears it.
    ''' </summary>
    Private __securePassword As New Security.SecureString
    Public ReadOnly Property _securePassword As Security.SecureString
        Get
            Return __securePassword
        End Get
    End Property
    ''' <summary>
    ''' Holds the certificate being prepared. ImportCertificate and ImportPrivateKey replace it, and
    ''' Upload reads it.
    ''' </summary>
    Public Cert As X509Certificate2
    ''' <summary>
    ''' Passed only to the last SendFile of each first-type upload branch; it is true when live mode
    ''' is ActivateOnly.
    ''' </summary>
    Private _sendActivate As Boolean = False

    ''' <summary>
    ''' Changed only through UpdateGui(state); Upload_Handler picks its action from it.
    ''' </summary>
    Private _importState As state
    Public Enum state
        None
        NeedCertPassword
        CertComplete
        NeedPrivateKey
        NeedPrivateKeyPassword
        UploadComplete
    End Enum

    Dim _msgCaption As String = MLString.ml_string(5069, "Upload Certificate")

    ''' <summary>
    ''' The view must exist before InitCertTypeSelection and UpdateGui, because both touch its
    ''' controls.
    ''' </summary>
    Public Sub Init(app As IApplication)
        _app = app
        _sendActivate = (_app.ProgramData.LiveModeOperation = IApplication.LiveModeOperations.ActivateOnly)
        _connection = _app.ServiceManager.Comm.Connection
        _view = New CertificateUpload()

        ' Each import resets it and loads the chosen file into a new one.
        Cert = New X509Certificate2()
        InitCertTypeSelection()
        UpdateGui(state.None)

        _view.ShowDialog()

    End Sub

#Region "EventHandlers"
    ''' <summary>
    ''' Clears both file names, both password boxes and the secure password, then returns to None,
    ''' so a certificate or password chosen for the old type is not reused.
    ''' </summary>
    Private Sub CertTypeChanged() Handles _view.CertTypeChanged
        _view.uiCertificateFileName.Text = ""
        _view.uiPassword.Text = ""
        _view.uiPrivateKeyFileName.Text = ""
        _view.uiPassword2.Text = ""
        _securePassword.Clear()
        UpdateGui(state.None)
    End Sub

    Private Sub GetCertificate() Handles _view.GetCertificateFile
        Dim OFD As New System.Windows.Forms.OpenFileDialog()
        OFD.Filter = "Certificate files (*.cer;*.crt;*.der;*.pem;*.pfx)|*.cer;*.crt;*.der;*.pem;*.pfx|" &
             "All files (*.*)|*.*"
        OFD.InitialDirectory = DeviceMRUList.GetMRUPath(_app.ProgramData.DeviceName, DeviceMRUList.KeyTypes.MiscellaneousFiles)
        If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _view.uiCertificateFileName.Text = OFD.FileName
            ' The import runs at once with whatever password is already typed. On failure it
            ' switches to NeedCertPassword and the password box appears.
            ImportCertificate()
            UpdateGui()
        End If
    End Sub

    ''' <summary>
    ''' Only records the file and asks for its password. The key is parsed later, in Upload_Handler,
    ''' once the password has been typed.
    ''' </summary>
    Private Sub GetPrivateKey() Handles _view.GetPrivateKeyFile
        Dim OFD As New System.Windows.Forms.OpenFileDialog()
        OFD.Filter = "Private Key files (*.key;*.der;*.pem)|*.key;*.der;*.pem|" &
             "All files (*.*)|*.*"
        OFD.InitialDirectory = DeviceMRUList.GetMRUPath(_app.ProgramData.DeviceName, DeviceMRUList.KeyTypes.MiscellaneousFiles)
        If OFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            _view.uiPrivateKeyFileName.Text = OFD.FileName
            UpdateGui(state.NeedPrivateKeyPassword)
        End If
    End Sub

    ''' <summary>
    ''' CertComplete uploads directly. NeedCertPassword retries the certificate import with the
    ''' password typed now. NeedPrivateKeyPassword joins the key first. In any other state the
    ''' button does nothing.
    ''' </summary>
    Private Sub Upload_Handler() Handles _view.Upload
        Select Case _importState
            Case state.CertComplete
                Upload()
            Case state.NeedCertPassword
                If ImportCertificate() Then
                    Upload()
                End If
            Case state.NeedPrivateKeyPassword
                If ImportPrivateKey() Then
                    Upload()
                End If
        End Select
    End Sub

    Private Sub Upload()
        Dim CertType As IConnection.CertType
        Dim privateKeyPage As UInt32 = 0
        Dim certificatePage As UInt32 = 0
        Dim secure As Boolean = False
        Dim certPages As List(Of UInt32) = Nothing
        ' Remembered so the Finally block, or the success path for other types, can restore the
        ' real-time service's earlier pause setting.
        Dim prevOfflineState = _app.ServiceManager.PauseRealTimeService

        _app.ServiceManager.PauseRealTimeService = True
        Try
            ' Fills CertType, both page numbers and certPages from the device. If this returns
            ' False, the dialog only reports the error.
            If _connection.GetSecurityKeys(CertType, privateKeyPage, certificatePage, certPages) = True Then
                ' Index 0 is the first entry from GetCertificateTypes and is sent in the layout
                ' given by the device's CertType. A higher index maps to certPages(index - 1); for
                ' example, index 2 sends to certPages(1).
                Select Case _view.uiCertType.SelectedIndex
                    Case 0
                        If CertType = IConnection.CertType.PKI_PCKS12 Then

                            Using writer As StringWriter = New StringWriter()
                                Dim keyWriter As PemWriter = New PemWriter(writer)
                                ' GetKeyPair reads Cert.PrivateKey, so the certificate must hold a
                                ' private key; the Exportable import flag allows this. The key is
                                ' written as PEM text.
                                keyWriter.WriteObject(DotNetUtilities.GetKeyPair(Cert.PrivateKey).Private)
                                keyWriter.Writer.Flush()
                                Dim PrivateKeyStr As String = writer.ToString()
                                secure = _app.SendFile(privateKeyPage.ToString, BinaryUtils.ConvertAsciiToByteArray(PrivateKeyStr, DeviceDataType.String, True))
                                writer.Close()
                            End Using

                            Using writer As StringWriter = New StringWriter()
                                Dim certWriter As PemWriter = New PemWriter(writer)
                                certWriter.WriteObject(DotNetUtilities.FromX509Certificate(Cert))
                                certWriter.Writer.Flush()
                                Dim PublicKeyStr As String = writer.ToString()
                                ' AndAlso skips the certificate send when the key send failed.
                                ' Only this last send passes _sendActivate.
                                secure = secure AndAlso _app.SendFile(certificatePage.ToString, BinaryUtils.ConvertAsciiToByteArray(PublicKeyStr, DeviceDataType.String, True),,, True, _sendActivate)
                            End Using

                        ElseIf CertType = IConnection.CertType.PKI_PCKS12_CERTIFICATE Then
                            ' A single PFX export carries both the certificate and its private
                            ' key.
                            secure = _app.SendFile(certificatePage.ToString, Cert.Export(X509ContentType.Pfx),,, True, _sendActivate)

                        ElseIf CertType = IConnection.CertType.PKI_X509_CERTIFICATE Then
                            ' The certificate is sent DER-encoded first. The private key follows
                            ' only if that send succeeds, as the DER encoding of the inner key
                            ' structure that ParsePrivateKey takes out of the PKCS#8 wrapper.
                            secure = _app.SendFile(certificatePage.ToString, Cert.Export(X509ContentType.Cert))
                            If secure Then
                                secure = _app.SendFile(privateKeyPage.ToString, PrivateKeyInfoFactory.CreatePrivateKeyInfo(DotNetUtilities.GetKeyPair(Cert.PrivateKey).Private).ParsePrivateKey().GetDerEncoded(),,, True, _sendActivate)
                            End If
                        Else
                            ' An unknown device certificate type lands in the Catch below, which
                            ' shows the failure message.
                            Throw New Exception()
                        End If

                        If secure Then
                            MessageBox.Show(MLString.ml_string(5070, "Certificate Uploaded Successfully!  Ixsatro will disconnect from the device.  Reconnect to establish a secure connection."),
                                            _msgCaption,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)
                            ' After success the real-time service stays paused, because secure is
                            ' True and the Finally block does not restore it.
                            _app.ServiceManager.ForceDisconnect(MLString.ml_string(5071, "User closed the connection To device."), True, False, True)
                            _view.Close()
                        Else
                            Throw New Exception()
                        End If

                    Case Else
                        secure = _app.SendFile(certPages(_view.uiCertType.SelectedIndex - 1).ToString, Cert.Export(X509ContentType.Cert))
                        If secure Then
                            MessageBox.Show(MLString.ml_string(5072, "Certificate Uploaded Successfully!"),
                                            _msgCaption,
                                            MessageBoxButtons.OK,
                                            MessageBoxIcon.Information)
                            UpdateGui(state.None)
                            ' Restored here explicitly, because secure being True stops the
                            ' Finally block from doing it.
                            _app.ServiceManager.PauseRealTimeService = prevOfflineState
                        Else
                            Throw New Exception()
                        End If
                End Select
            Else
                MessageBox.Show(MLString.ml_string(5073, "Failed To Get device security keys"),
                                _msgCaption,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Every exception ends here, including the bare ones thrown above for an unknown type
            ' or a failed send.
            MessageBox.Show(MLString.ml_string(5074, "Certificate Upload Failed!"),
                            _msgCaption,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Error(ex)
        Finally
            ' On any failure the earlier pause state is restored; after a successful device
            ' certificate send the real-time service is left paused.
            If secure = False Then
                _app.ServiceManager.PauseRealTimeService = prevOfflineState
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Delete does not raise KeyPress, so it is handled here to keep the secure string matching the
    ''' box. A full selection clears everything. A partial selection removes SelectionLength
    ''' characters at SelectionStart, and each RemoveAt shifts the rest left, so the same index
    ''' repeats. With no selection, the character after the caret is removed.
    ''' </summary>
    Private Sub Password_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles _view.CertificatePasswordKeyDown
        Dim tb As TextBox = CType(sender, TextBox)
        Dim password As Security.SecureString = CType(tb.Tag, Security.SecureString)
        Try

            If e.KeyCode = Keys.Delete Then
                If tb.SelectionLength = tb.Text.Length Then
                    password.Clear()
                ElseIf tb.SelectionLength > 0 Then
                    For i = 0 To tb.SelectionLength - 1
                        password.RemoveAt(tb.SelectionStart)
                    Next
                ElseIf tb.SelectionStart < tb.Text.Length Then
                    password.RemoveAt(tb.SelectionStart)
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the secure string in step with the box by position. Backspace removes the character
    ''' before the caret, or the selection. A printable key first removes the selection, then
    ''' appends when the caret is at the end (caret 2 of length 2) or inserts at the caret (caret 0
    ''' gives InsertAt(0)).
    ''' </summary>
    Private Sub Password_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles _view.CertificatePasswordKeyPress

        Dim tb As TextBox = CType(sender, TextBox)
        Dim password As System.Security.SecureString = CType(tb.Tag, Security.SecureString)
        Try
            'backspace key
            If e.KeyChar = ChrW(Keys.Back) Then
                If tb.SelectionLength = 0 Then
                    If tb.SelectionStart > 0 Then _securePassword.RemoveAt(tb.SelectionStart - 1)
                ElseIf tb.SelectionLength > 0 Then
                    For i = 0 To tb.SelectionLength - 1
                        _securePassword.RemoveAt(tb.SelectionStart)
                    Next
                End If
            Else
                If Char.IsControl(e.KeyChar) = False And Char.IsHighSurrogate(e.KeyChar) = False And Char.IsLowSurrogate(e.KeyChar) = False Then
                    'printable characters
                    If tb.SelectionLength > 0 Then
                        For i = 0 To tb.SelectionLength - 1
                            _securePassword.RemoveAt(tb.SelectionStart)
                        Next
                    End If
                    If tb.SelectionStart = _securePassword.Length Then
                        _securePassword.AppendChar(e.KeyChar)
                    Else
                        _securePassword.InsertAt(tb.SelectionStart, e.KeyChar)
                    End If
                    ' The box receives only an asterisk, so its text length and caret positions
                    ' match the secure string, which the index logic above depends on.
                    e.KeyChar = "*"c
                Else
                    ' Other control characters and surrogate halves are swallowed, so they reach
                    ' neither the box nor the secure string.
                    e.Handled = True
                End If

            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

#End Region

#Region "Internal Functions"

    ''' <summary>
    ''' Items are added in the order returned. That order defines the index mapping used in Upload,
    ''' where index 0 is the special case.
    ''' </summary>
    Private Sub InitCertTypeSelection()
        For Each certType As String In _app.Security.GetCertificateTypes
            _view.uiCertType.Items.Add(certType)
        Next
        _view.uiCertType.AdjustComboBoxWidth()
        _view.uiCertType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Gives BouncyCastle's PemReader the password as a char array. The array is pinned so the
    ''' collector cannot leave moved copies behind. SetPassword must run before reading, and
    ''' ClearPassword after.
    ''' </summary>
    Private Class PasswordFinder
        Implements IPasswordFinder

        Private password As Char()
        Private gch As Runtime.InteropServices.GCHandle
        Public Sub New()
            ' A default handle is not allocated, so ClearPassword before SetPassword does nothing.
            gch = New Runtime.InteropServices.GCHandle()
        End Sub

        Public Sub SetPassword(ss As Security.SecureString)
            ' An empty secure string gives New Char(-1), a zero-length array, and the copy moves
            ' nothing.
            password = New Char(ss.Length - 1) {}
            gch = Runtime.InteropServices.GCHandle.Alloc(password, Runtime.InteropServices.GCHandleType.Pinned)
            Dim p As IntPtr = IntPtr.Zero
            Try
                ' The unmanaged copy is zeroed before it is freed, so the plain text is left only
                ' in the pinned array.
                p = Runtime.InteropServices.Marshal.SecureStringToCoTaskMemUnicode(ss)
                Runtime.InteropServices.Marshal.Copy(p, password, 0, ss.Length)
            Finally
                If p <> IntPtr.Zero Then
                    Runtime.InteropServices.Marshal.ZeroFreeCoTaskMemUnicode(p)
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Returns the same array, not a copy, so ClearPassword also wipes what the reader was
        ''' given.
        ''' </summary>
        Public Function GetPassword() As Char() Implements IPasswordFinder.GetPassword
            Return password
        End Function
        Public Sub ClearPassword()
            If gch.IsAllocated Then
                If password.Length > 0 Then Array.Clear(password, 0, password.Length)
                gch.Free()
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Sets only the controls named for the current state. NeedCertPassword and CertComplete leave
    ''' every other control as it was.
    ''' </summary>
    Private Sub UpdateGui()
        Select Case _importState
            Case state.None
                _view.uiPrivateKeyGroupBox.Visible = False
                _view.uiPassword.Visible = False
                _view.uiPasswordLabel.Visible = False

                _view.uiUpload.Enabled = False
                _view.uiPasswordLabel2.Visible = False
                _view.uiPassword2.Visible = False
                _view.uiPrivateKeyGroupBox.Visible = False
            Case state.NeedCertPassword
                _view.uiUpload.Enabled = True

                _view.uiPasswordLabel.Show()
                _view.uiPassword.Visible = True

            Case state.NeedPrivateKey

                _view.uiPrivateKeyGroupBox.Visible = True
                _view.uiUpload.Enabled = False
                _view.uiPasswordLabel.Visible = False
                _view.uiPassword.Visible = False

            Case state.NeedPrivateKeyPassword

                _view.uiPasswordLabel2.Visible = True
                _view.uiPassword2.Visible = True

                _view.uiUpload.Enabled = True

            Case state.CertComplete
                _view.uiUpload.Enabled = True
            Case state.UploadComplete
                _view.uiUpload.Enabled = False
        End Select
    End Sub

    Private Sub UpdateGui(ByVal requestedState As state)
        _importState = requestedState
        UpdateGui()
    End Sub


    ''' <summary>
    ''' Returns True only when Cert is ready to upload. For index 0 the certificate must already
    ''' hold a private key; otherwise the state moves to NeedPrivateKey and the key file group
    ''' appears. Other types need only the certificate.
    ''' </summary>
    Private Function ImportCertificate() As Boolean
        Dim success As Boolean = False
        Try
            ' Releases the previous certificate's resources before it is replaced.
            Cert.Reset()
            ' Exportable is needed because Upload later exports the certificate and reads its
            ' private key.
            ' Mono's certificates cannot be changed once made (Import throws), so the file is loaded
            ' into a new one.
            Cert = New X509Certificate2(_view.uiCertificateFileName.Text, _securePassword, X509KeyStorageFlags.Exportable)

            If Cert IsNot Nothing Then
                If (_view.uiCertType.SelectedIndex = 0) Then
                    If Cert.HasPrivateKey Then
                        success = True
                        UpdateGui(state.CertComplete)
                    Else
                        UpdateGui(state.NeedPrivateKey)
                    End If
                Else
                    UpdateGui(state.CertComplete)
                    success = True
                End If
            Else
                Throw New Exception()
            End If
        Catch ex As Exception
            'Bad password
            If Runtime.InteropServices.Marshal.GetHRForException(ex) = -2147024810 Then
                If _view.uiPassword.Visible Then
                    MessageBox.Show(MLString.ml_string(4908, "Invalid Password"),
                                    _msgCaption,
                                    MessageBoxButtons.OK,
                                    MessageBoxIcon.Error)
                Else
                    _view.uiPassword.Visible = True
                End If
                UpdateGui(state.NeedCertPassword)
            Else

                MessageBox.Show(MLString.ml_string(5075, "Failed To load certificate."),
                                _msgCaption,
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
                ' Any other load failure returns to None, so a new file must be chosen.
                UpdateGui(state.None)
                Log.Error(ex)
            End If
        End Try
        Return success
    End Function

    ''' <summary>
    ''' Reads the PEM private key file (decrypted with the typed key password when it is encrypted)
    ''' and joins the key to the imported certificate, which Upload then sends with it.
    ''' </summary>
    Private Function ImportPrivateKey() As Boolean
        Try
            Dim keyObject As Object
            ' The box shows only asterisks: the typed key password is in _securePassword.
            Dim finder As New PasswordFinder()
            Try
                ' ClearPassword runs in Finally, so the pinned copy is wiped even when reading
                ' throws.
                finder.SetPassword(_securePassword)
                Using reader As New StreamReader(_view.uiPrivateKeyFileName.Text)
                    ' ReadObject returns a key pair for a traditional PEM key and a bare key
                    ' parameter for PKCS#8; both cases are handled below.
                    keyObject = New PemReader(reader, finder).ReadObject()
                End Using
            Finally
                finder.ClearPassword()
            End Try
            Dim privateKey As AsymmetricKeyParameter = TryCast(keyObject, AsymmetricKeyParameter)
            If TypeOf keyObject Is AsymmetricCipherKeyPair Then privateKey = DirectCast(keyObject, AsymmetricCipherKeyPair).Private
            Dim rsaKey As Parameters.RsaPrivateCrtKeyParameters = TryCast(privateKey, Parameters.RsaPrivateCrtKeyParameters)
            ' Only RSA keys with CRT parameters are accepted. Any other key type ends in the error
            ' message.
            If rsaKey Is Nothing Then Throw New InvalidDataException("The file holds no RSA private key.")

            ' CopyWithPrivateKey returns a new certificate, which replaces Cert. It throws when
            ' the key does not match the certificate's public key.
            Cert = Cert.CopyWithPrivateKey(DotNetUtilities.ToRSA(rsaKey))
            UpdateGui(state.CertComplete)
            Return True
        Catch ex As Exception
            MessageBox.Show(MLString.ml_string(5078, "Failed To load the private key."),
                            _msgCaption,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
            Log.Error(ex)
            ' Stays in NeedPrivateKeyPassword, so the user can retype the password and press
            ' Upload again.
            UpdateGui(state.NeedPrivateKeyPassword)
            Return False
        End Try
    End Function

#End Region

End Class
