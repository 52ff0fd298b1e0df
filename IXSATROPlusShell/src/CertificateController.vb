Imports System.IO

Imports System.Security.Cryptography.X509Certificates

Imports Org.BouncyCastle
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Crypto.Prng
Imports Org.BouncyCastle.X509
Imports Org.BouncyCastle.Math
Imports Org.BouncyCastle.Utilities
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.Asn1.X509
Imports Org.BouncyCastle.Asn1.Pkcs
Imports Org.BouncyCastle.Crypto.Generators
Imports Org.BouncyCastle.Crypto.Parameters
Imports Org.BouncyCastle.OpenSsl
Imports Org.BouncyCastle.Crypto.Operators
Imports Org.BouncyCastle.Pkcs

''' <summary>
''' Class that creates a self-signed certificate using the Bouncy Castle library
''' by calling the appropriate methods in the library.
''' </summary>
Public Class CertificateController
    Implements IDisposable
    ''' <summary>
    ''' The view fills these two SecureStrings through the Tag references set in the constructor.
    ''' This controller owns them and clears them in Dispose.
    ''' </summary>
    Private _password As New System.Security.SecureString
    Private _confirm As New System.Security.SecureString
    Private _cert As System.Security.Cryptography.X509Certificates.X509Certificate2 = Nothing
    Private WithEvents _view As CertificateView
    Private _msgCaption As String = MLString.ml_string(769, "Generate Certificate")
    ''' <summary>
    ''' The constructor is modal. ShowDialog blocks, so the Generate and Cancel handlers run inside
    ''' this call, and New returns only after the dialog closes.
    ''' </summary>
    Sub New()
        'create controller
        _view = New CertificateView()

        'set references to securestring in the view
        _view.uiPassword.Tag = _password
        _view.uiConfirm.Tag = _confirm

        'open cert view
        _view.ShowDialog()
        Dispose()
    End Sub

    Private Sub Generate() Handles _view.Generate
        Try
            Dim v As CertificateView = _view
            ' Clear any certificate from an earlier attempt, so a rejected or failed attempt
            ' leaves nothing for SaveCertificate to export.
            If _cert IsNot Nothing Then
                _cert.Reset()
            End If
            _cert = Nothing

            ' X509Name parses the subject as comma-separated "KEY=value" pairs, so a comma inside
            ' a value would start another attribute. That is why every field rejects ",". Example:
            ' "C=US, ST=IL, L=Town, O=Org, CN=host".
            Dim subj As New System.Text.StringBuilder
            Dim altN As New List(Of String)
            Dim email As String = ""
            ' C, ST, L, O, OU and e-mail are skipped when empty.
            If v.uiC.Text <> "" Then
                If v.uiC.Text.Contains(",") Then
                    MessageBox.Show(MLString.ml_string(1040, "Country contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    subj.AppendFormat("C={0}, ", v.uiC.Text.Split(" "c)(0))
                End If
            End If
            If v.uiST.Text <> "" Then
                If v.uiST.Text.Contains(",") Then
                    MessageBox.Show(MLString.ml_string(1041, "State contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    subj.AppendFormat("ST={0}, ", v.uiST.Text)
                End If
            End If
            If v.uiL.Text <> "" Then
                If v.uiL.Text.Contains(",") Then
                    MessageBox.Show(MLString.ml_string(1042, "Locality contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    subj.AppendFormat("L={0}, ", v.uiL.Text)
                End If
            End If
            If v.uiO.Text <> "" Then
                If v.uiO.Text.Contains(",") Then
                    MessageBox.Show(MLString.ml_string(1043, "Organization contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    subj.AppendFormat("O={0}, ", v.uiO.Text)
                End If
            End If
            If v.uiOU.Text <> "" Then
                If v.uiOU.Text.Contains(",") Then
                    MessageBox.Show(MLString.ml_string(1044, "Organizational Unit contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    subj.AppendFormat("OU={0}, ", v.uiOU.Text)
                End If
            End If
            ' Common Name is the only required field. It is appended last without a trailing ", ",
            ' so it must stay the final entry.
            If v.uiCN.Text = "" Then
                MessageBox.Show(MLString.ml_string(1045, "Common Name required"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf v.uiCN.Text.Contains(",") Then
                MessageBox.Show(MLString.ml_string(1046, "Common Name contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                subj.AppendFormat("CN={0}", v.uiCN.Text)
            End If

            ' The e-mail address is kept out of the subject string and passed separately, to be
            ' added as an extension.
            If v.uiEmail.Text <> "" Then
                If v.uiEmail.Text.Contains(",") Then
                    MessageBox.Show(MLString.ml_string(1047, "Email contains invalid ,"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    email = v.uiEmail.Text
                End If
            End If

            ' Common Name is always the first alternate name. Each line of the alternate names box
            ' adds one more entry, blank lines included.
            altN.Add(v.uiCN.Text)
            If v.uiAltNames.Text.Length > 0 Then
                Dim line As String = ""
                Using sr As New StringReader(v.uiAltNames.Text)
                    While line IsNot Nothing
                        line = sr.ReadLine
                        If line Is Nothing Then Exit While
                        altN.Add(line)
                    End While
                End Using
            End If
            'compare passwords
            If _password.IsEqualTo(_confirm) Then
                ' The key size is fixed at 1024 bits here, whatever sizes the generator's remarks
                ' list.
                _cert = GenerateSelfSignedCertificate(subj.ToString, altN.ToArray, v.uiFrom.Value, v.uiTo.Value, 1024, _password, email)
            Else
                MessageBox.Show(MLString.ml_string(1038, "Password and Confirmation do not match"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' _cert stays Nothing when the passwords differ, so nothing is saved.
            If _cert IsNot Nothing Then
                SaveCertificate()
            End If

            v = Nothing
        Catch ex As Exception
            ' Any failure in validation, generation or saving ends here with a general message,
            ' and the dialog stays open.
            MessageBox.Show(MLString.ml_string(1048, "Error Generating Certificate"), _msgCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub SaveCertificate()
        If _cert IsNot Nothing Then
            Dim fdlg As New SaveFileDialog
            fdlg.Filter = "cert files (*.pfx)|*.pfx|All files (*.*)|*.*"
            fdlg.DefaultExt = "pfx"
            fdlg.OverwritePrompt = True
            fdlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            If fdlg.ShowDialog <> DialogResult.OK Then Exit Sub
            ' When both passwords are empty, export without a password. Otherwise they must match
            ' again, because the user can edit them between steps.
            If _password.Length = _confirm.Length And _password.Length = 0 Then
                File.WriteAllBytes(fdlg.FileName, _cert.Export(X509ContentType.Pfx))
                ' Close ends the dialog; New then disposes the view and the SecureStrings. A
                ' cancelled save dialog skips this, so the user can try again.
                Close()
            ElseIf _password.IsEqualTo(_confirm) Then
                File.WriteAllBytes(fdlg.FileName, _cert.Export(X509ContentType.Pfx, _password))
                Close()
            Else
                MessageBox.Show(MLString.ml_string(1038, "Password and Confirmation do not match"), MLString.ml_string(1039, "Invalid Password"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Generates a self signed certificate with the parameters specified using the crypto library.
    ''' </summary>
    ''' <param name="subjectName">X500 distinguished name</param>
    ''' <param name="altNames">subject alternate names (can be null to specify no alternate names)</param>
    ''' <param name="start">The date from which the certificate is valid</param>
    ''' <param name="endTime">The date beyond which the certificate is no longer valid</param>
    ''' <param name="keyStrength">bit strength for the generated certificate</param>
    ''' <param name="password">optional password for the certificate</param>
    ''' <returns>A populated x509 certificate with private key</returns>
    ''' <remarks>
    ''' Creates the certificate using the BouncyCastle libraries. The certificate 
    ''' will use an RSA key pair of the bit strength specified in the request with 
    ''' SHA512 and RSA combined as the signature algorithm. Supports RSA 2048, RSA 
    ''' 1024, RSA 4096 and RSA 8192. Key strength values of 2048 and higher will result
    ''' in longer generation times (depending on the speed of the computer). For more 
    ''' information about BouncyCastle, go to the website http://www.bouncycastle.org.</remarks>
    Public Function GenerateSelfSignedCertificate(ByVal subjectName As String, ByVal altNames As String(), ByVal start As Date, ByVal endTime As Date, ByVal keyStrength As Integer, ByVal password As System.Security.SecureString, ByVal email As String) As System.Security.Cryptography.X509Certificates.X509Certificate2
        ' One CryptoAPI-backed SecureRandom serves the serial number, key generation and signing.
        Dim _randomGenerator As New CryptoApiRandomGenerator()
        Dim _random As New SecureRandom(_randomGenerator)

        'Create the certificate generator object
        Dim _certificateGenerator As New X509V3CertificateGenerator()
        ' Assign a random certificate serial number to the certificate.
        Dim _serialNumber As BigInteger = BigIntegers.CreateRandomInRange(BigInteger.One, BigInteger.ValueOf(Int64.MaxValue), _random)
        _certificateGenerator.SetSerialNumber(_serialNumber)

        ' Assign an X.509 Distinguished Name (X500 Name)
        Dim _subjectDN As New X509Name(subjectName)
        _certificateGenerator.SetSubjectDN(_subjectDN)
        _certificateGenerator.SetIssuerDN(_subjectDN) '(self signed so issuer is the subject)

        ' Set the validity period for the certificate
        Dim _notBefore As DateTime = start.Date   'valid from midnight of the start date
        ' Example: endTime 15 June 14:00 gives a NotAfter of 15 June 23:59:59.9999999.
        Dim _notAfter As DateTime = endTime.Date.AddDays(1).AddTicks(-1) 'end date should end at the last moment of the day
        _certificateGenerator.SetNotBefore(_notBefore)
        _certificateGenerator.SetNotAfter(_notAfter)

        ' An empty or missing e-mail adds no e-mail extension.
        If Not String.IsNullOrEmpty(email) Then
            _certificateGenerator.AddExtension(X509Name.EmailAddress, False, New Asn1.DerIA5String(email))
        End If

        'subject alternate names
        If altNames.Length > 0 Then
            Dim subjAltNames(altNames.Length - 1) As Asn1.Asn1Encodable
            For i As Integer = 0 To altNames.Length - 1
                ' Every alternate name, the Common Name included, is encoded as a DNS name.
                subjAltNames(i) = New GeneralName(GeneralName.DnsName, altNames(i))
            Next
            Dim subjectAltNames As New Asn1.DerSequence(subjAltNames)
            _certificateGenerator.AddExtension(X509Extensions.SubjectAlternativeName.Id, False, subjectAltNames)
        End If


        'The RSA Key Pair Generator 
        Dim _keyGenerationParameters As New KeyGenerationParameters(_random, keyStrength)
        Dim keyPairGenerator As New RsaKeyPairGenerator()
        keyPairGenerator.Init(_keyGenerationParameters)
        Dim subjectKeyPair As AsymmetricCipherKeyPair = keyPairGenerator.GenerateKeyPair()

        'Assign the generated key pair to public and private keys
        _certificateGenerator.SetPublicKey(subjectKeyPair.Public)
        Dim pKey As AsymmetricKeyParameter = subjectKeyPair.Private


        'The certificate is signed with the issuer's private key.  
        'using the sha512 algorithm
        Dim signatureFactory As ISignatureFactory = _
                        New Asn1SignatureFactory("SHA512WITHRSA", pKey, _random)

        'Generate an x509 certificate with the appropriate private and public key pairs 
        Dim _x509 As Org.BouncyCastle.X509.X509Certificate = _certificateGenerator.Generate(signatureFactory)

        ' The BouncyCastle private key is rebuilt as a .NET RSA key below. X509Certificate2 cannot
        ' take a BouncyCastle key directly.
        Dim pkin As PrivateKeyInfo = PrivateKeyInfoFactory.CreatePrivateKeyInfo(pKey)

        'set the certificate object
        Dim x509ret As New X509Certificate2(_x509.GetEncoded, "", X509KeyStorageFlags.Exportable)

        'Assign the RSA Private Key to the x509 Certificate
        Dim data As Byte() = pkin.ParsePrivateKey.GetDerEncoded

        Dim seq As Asn1.Asn1Sequence = Asn1.Asn1Sequence.FromByteArray(data)
        ' A PKCS#1 RSAPrivateKey has exactly 9 fields: version, n, e, d, p, q, dP, dQ and qInv.
        ' Any other count cannot be mapped to CRT parameters.
        If seq.Count <> 9 Then
            Throw New Org.BouncyCastle.OpenSsl.PemException("malformed sequence in RSA private key")
        End If
        Dim rsa As RsaPrivateKeyStructure = RsaPrivateKeyStructure.GetInstance(seq)
        Dim rsaparams As New RsaPrivateCrtKeyParameters(rsa.Modulus, rsa.PublicExponent, rsa.PrivateExponent, rsa.Prime1, rsa.Prime2, rsa.Exponent1, rsa.Exponent2, rsa.Coefficient)
        x509ret = x509ret.CopyWithPrivateKey(DotNetUtilities.ToRSA(rsaparams))


        Return x509ret
    End Function

    ''' <summary>
    ''' Cancel and a successful save both end here: the dialog closes, and New disposes what it
    ''' showed once ShowDialog has returned.
    ''' </summary>
    Private Sub Close() Handles _view.Cancel
        _view.Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting each field to Nothing after disposing makes a second Dispose call harmless.
        If _password IsNot Nothing Then _password.Dispose() : _password = Nothing
        If _confirm IsNot Nothing Then _confirm.Dispose() : _confirm = Nothing
        If _view IsNot Nothing Then _view.Dispose() : _view = Nothing
    End Sub
End Class
