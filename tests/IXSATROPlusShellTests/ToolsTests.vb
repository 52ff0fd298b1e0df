' Drives the shell's certificate, language, activation and About jobs through their real forms.
' Each UI test hands WithDialogs a handler, which is called with the forms that open, and an
' action that starts the job. It then asserts on what the handler recorded and on the shell's
' state afterwards. Handlers set a form's Tag on first sight so they act on it once, and they
' press buttons through BeginInvoke so the click runs after the handler returns. Certificate
' generation is also called directly on an object built without its constructor. Tests that change
' the UI culture put it back in a Finally block.
Imports System.IO
Imports System.Globalization
Imports System.Runtime.Serialization
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading

''' <summary>
''' Tools and Help jobs: the self-signed certificate the shell generates, the activation dialog
''' refusing a wrong key, the language choice, and the versions About lists.
''' </summary>
Public Class ToolsTests

    ''' <summary>
    ''' Copies the text into a SecureString one character at a time, the form in which the generator
    ''' and the password boxes take passwords; an empty text gives an empty SecureString.
    ''' </summary>
    Private Shared Function Secure(text As String) As SecureString
        Dim s As New SecureString
        For Each c As Char In text
            s.AppendChar(c)
        Next
        Return s
    End Function

    <Fact>
    Public Sub GeneratedCertificate_LoadsBackFromPfxWithItsKey()
        ' The controller's constructor shows its dialog; the generator needs none of its state.
        Dim controller = CType(FormatterServices.GetUninitializedObject(GetType(CertificateController)), CertificateController)
        ' The end date is a date at midnight; the generator stretches it to the last second of
        ' that day, which is checked below.
        Dim validTo As Date = Date.Today.AddDays(30)
        Dim cert As X509Certificate2 = controller.GenerateSelfSignedCertificate(
            "C=US, ST=IL, L=Town, O=Org, CN=device.local", {"device.local", "alt.local"}, Date.Today, validTo, 1024, Secure("secret"), "user@example.com")
        Assert.True(cert.HasPrivateKey)

        ' Exporting with a password and loading the bytes back shows that the private key travels
        ' in the PFX, not only in the in-memory object.
        Dim pfx As Byte() = cert.Export(X509ContentType.Pfx, "secret")
        Dim back As New X509Certificate2(pfx, "secret", X509KeyStorageFlags.Exportable)
        Assert.Equal(cert.Thumbprint, back.Thumbprint)
        Assert.Contains("CN=device.local", back.Subject)
        ' A subject equal to its issuer is what makes the certificate self-signed.
        Assert.Equal(back.Subject, back.Issuer)
        ' For example, validTo at midnight 30 days on gives a NotAfter of 23:59:59 that same day:
        ' one day is added, then one second is taken off.
        Assert.Equal(validTo.AddDays(1).AddSeconds(-1), back.NotAfter) ' to the last second of its last day
        Assert.True(back.HasPrivateKey)

        ' The key that came back signs what the certificate's public key verifies.
        Dim data As Byte() = {1, 2, 3, 4}
        ' Signing with the reloaded private key and verifying with the certificate's public key
        ' shows that the two form one RSA pair.
        Dim signature As Byte() = CType(back.PrivateKey, RSACryptoServiceProvider).SignData(data, "SHA256")
        Assert.True(CType(back.PublicKey.Key, RSACryptoServiceProvider).VerifyData(data, "SHA256", signature))

        ' The same PFX must not load with another password.
        Assert.ThrowsAny(Of CryptographicException)(Function() New X509Certificate2(pfx, "wrong"))
    End Sub

    <Fact>
    Public Sub GeneratedCertificate_IsValidFromTheChosenStartDate()
        Dim controller = CType(FormatterServices.GetUninitializedObject(GetType(CertificateController)), CertificateController)
        ' A start ten days ahead makes NotBefore differ from today, so the assertion catches a
        ' generator that starts from the current date instead of the chosen one.
        Dim start As Date = Date.Today.AddDays(10)
        Dim cert As X509Certificate2 = controller.GenerateSelfSignedCertificate(
            "CN=device.local", {"device.local"}, start, start.AddDays(30), 1024, Secure("secret"), "")
        Assert.Equal(start, cert.NotBefore)
    End Sub

    <Fact>
    Public Sub GenerateCertificate_Cancel_GivesTheMainWindowBack()
        Using shell As MainShell = NewShell(FindTestPlugins())
            shell.Show()
            WithDialogs(
                Sub(f)
                    ' Only the certificate view is answered; its Cancel is clicked after the
                    ' handler returns.
                    If TypeOf f Is CertificateView Then f.BeginInvoke(Sub() Find(Of Button)(f, "uiCancel").PerformClick())
                End Sub,
                Sub() shell.uiToolsGenerateCertificate.PerformClick())

            ' Cancelling the dialog must leave the shell enabled again.
            Assert.True(shell.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub GenerateCertificate_TheChosenCountrysCodeIsTheSubjectsC()
        ' The name is a Guid in its 32-digit N form, placed beside a new plug-in folder, so no
        ' earlier run's file can satisfy the check.
        Dim pfx As String = Path.Combine(Path.GetDirectoryName(NewPluginFolder()), Guid.NewGuid().ToString("N") & ".pfx")
        ' The DialogCloser answers the save dialog by typing this path and clicking Save, then
        ' clears FileName, so a second file dialog does not get the path.
        Using shell As MainShell = NewShell(FindTestPlugins()), closer As New DialogCloser With {.FileName = pfx}
            shell.Show()
            WithDialogs(
                Sub(f)
                    Dim view = TryCast(f, CertificateView)
                    ' The handler can be called again for the same view; the Tag marks it filled,
                    ' so the fields are set and Save is clicked only once.
                    If view Is Nothing OrElse view.Tag IsNot Nothing Then Return
                    view.Tag = "filled"
                    ' The list item reads code, dash, country name; the assertion below expects
                    ' only the code AL in the subject.
                    view.uiC.SelectedItem = "AL - Albania"
                    view.uiCN.Text = "device.local"
                    ' The password boxes keep what is typed in the controller's secure strings (their Tags).
                    For Each box As TextBox In {view.uiPassword, view.uiConfirm}
                        ' Both boxes get the same characters, so the password and its confirmation
                        ' match, while the boxes' Text stays empty.
                        Dim typed As SecureString = DirectCast(box.Tag, SecureString)
                        For Each c As Char In "secret"
                            typed.AppendChar(c)
                        Next
                    Next
                    ' Save runs after the handler returns, through the form's message queue.
                    view.BeginInvoke(Sub() view.uiSave.PerformClick())
                End Sub,
                Sub() shell.uiToolsGenerateCertificate.PerformClick())
        End Using

        ' The subject is read after the shell is disposed. Splitting it on comma-space and testing
        ' for a whole element means C=AL must be its own component, not part of another one.
        Assert.Contains("C=AL", New X509Certificate2(pfx, "secret").Subject.Split({", "}, StringSplitOptions.None))
    End Sub

    <Fact>
    Public Sub SelectLanguage_TheDefaultLanguageUndoesDeutsch_NowAndAtTheNextStart()
        ' The culture is saved so the Finally block can restore the thread's culture whatever the
        ' test leaves behind.
        Dim before As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Try
            WithDialogs(
                Sub(f)
                    Dim dialog = TryCast(f, SelectLanguage)
                    If dialog Is Nothing OrElse dialog.Tag IsNot Nothing Then Return
                    dialog.Tag = "answered"
                    ' Deutsch is picked from the list and then Default is ticked; the test expects
                    ' Default to win.
                    dialog.uiCulturesList.SelectedItem = dialog.uiCulturesList.Items.Cast(Of CultureInfo)().First(Function(c) c.Name = "de")
                    dialog.uiDefault.Checked = True
                    dialog.BeginInvoke(Sub() dialog.uiOK.PerformClick())
                End Sub,
                Sub() Call New SelectLanguage().LoadSettingsAndShow(True))
            ' The running thread keeps the culture it had before the dialog opened.
            Assert.Equal(before, Thread.CurrentThread.CurrentUICulture)

            ' The next start reads the saved choice and shows no dialog.
            Call New SelectLanguage().LoadSettingsAndShow(False)
            ' A second load with False stands for the next start: the saved choice is read without
            ' a dialog and must also be the earlier culture.
            Assert.Equal(before, Basler.Utilities.SelectedLanguage.SelectedCulture)
        Finally
            ' Both the thread culture and the library's stored culture are reset, so later tests
            ' start from the same language.
            Thread.CurrentThread.CurrentUICulture = before
            Basler.Utilities.SelectedLanguage.SelectedCulture = before
        End Try
    End Sub

    <Fact>
    Public Sub APluginWithoutTheChosenLanguage_IsRefused_AndTheShellComesBack()
        Dim before As CultureInfo = Thread.CurrentThread.CurrentUICulture
        Dim refusals As Integer = 0
        Try
            Using shell As MainShell = NewShell(FindTestPlugins())
                shell.Show()
                ' German is set after the shell is shown and before the launch, so the launch
                ' checks the plug-in against German.
                Thread.CurrentThread.CurrentUICulture = New CultureInfo("de")
                WithDialogs(
                    Sub(f)
                        ' Only the no-translations view is counted, and only once per form,
                        ' through its Tag.
                        If TypeOf f IsNot NoTranslationsView OrElse f.Tag IsNot Nothing Then Return
                        f.Tag = "closed"
                        refusals += 1
                        f.BeginInvoke(Sub() Find(Of Button)(f, "uiClose").PerformClick())
                    End Sub,
                    Sub() Assert.False(shell.LaunchPlugin(TEST_DEVICE)))

                ' Exactly one refusal must appear, LaunchPlugin must return False, and the shell
                ' must be usable again.
                Assert.Equal(1, refusals)
                Assert.True(shell.Enabled)
            End Using
        Finally
            Thread.CurrentThread.CurrentUICulture = before
        End Try
    End Sub

    <Fact>
    Public Sub HelpAbout_ListsThePluginVersion_ShortAndFull()
        Using shell As MainShell = NewShell(FindTestPlugins())
            ' The shell takes the test-mode switch through its command-line handling before About
            ' is opened.
            shell.ProcessCommandLine(Args("-testmode"))
            Dim shown As New List(Of String)
            WithDialogs(
                Sub(f)
                    Dim about = TryCast(f, AboutView)
                    If about Is Nothing OrElse about.Tag IsNot Nothing Then Return
                    about.Tag = "read"
                    ' The build info is read twice, before and after ticking full versions, so
                    ' both forms are checked.
                    shown.Add(about.uiBuildInfo.Text)
                    about.uiShowFullVersions.Checked = True
                    shown.Add(about.uiBuildInfo.Text)
                    about.BeginInvoke(Sub() about.Close())
                End Sub,
                Sub() shell.uiHelpAbout.PerformClick())

            ' The build's version 1.0.0, read part by part in both forms.
            Assert.Equal(2, shown.Count)
            ' The expected 1.00.00 is version 1.0.0 with its second and third parts written as two
            ' digits.
            Assert.All(shown, Sub(text) Assert.Contains(TEST_DEVICE & " Version 1.00.00 (Not Activated)", text))
        End Using
    End Sub

    <Fact>
    Public Sub ToolsActivate_RefusesAWrongKey()
        Dim plugins As PluginCollection = FindTestPlugins()
        Using shell As MainShell = NewShell(plugins)
            Dim errors As New List(Of String)
            ' The stage walks the exchange: at 0 the form is filled and submitted, at 1 the test
            ' waits for the refusal box, at 2 the activation form is cancelled, and 3 means done.
            Dim stage As Integer = 0
            WithDialogs(
                Sub(f)
                    Dim activation = TryCast(f, PluginActivation)
                    If activation IsNot Nothing Then
                        If stage = 0 Then
                            stage = 1
                            ' The form gets the test device, an e-mail address and a made-up
                            ' 20-character key, and is then submitted.
                            Find(Of ComboBox)(activation, "uiDevice").SelectedItem = TEST_DEVICE
                            Find(Of TextBox)(activation, "uiEmailAddress").Text = "user@example.com"
                            Find(Of TextBox)(activation, "uiActivationKey").Text = "0123456789ABCDEF0123"
                            activation.BeginInvoke(Sub() Find(Of Button)(activation, "uiActivatePlugin").PerformClick())
                        ElseIf stage = 2 Then
                            stage = 3
                            activation.BeginInvoke(Sub() Find(Of Button)(activation, "uiCancel").PerformClick())
                        End If
                    ElseIf stage = 1 AndAlso f.Text <> "" Then
                        ' The refusal's message box.
                        stage = 2
                        ' At stage 1, any captioned form other than the activation form is taken
                        ' as the refusal; its caption is kept and the form is closed.
                        errors.Add(f.Text)
                        f.BeginInvoke(Sub() f.Close())
                    End If
                End Sub,
                Sub() shell.uiToolsActivateDevice.PerformClick())

            ' There must be one refusal titled Activation Error, and stage 3 shows that the
            ' activation form was cancelled after it.
            Assert.Equal({"Activation Error"}, errors)
            Assert.Equal(3, stage)
            ' A refused key must leave the plug-in inactive and write no activation store file.
            Assert.False(plugins(TEST_DEVICE).PluginActive)
            Assert.False(File.Exists(PluginCollection.ActivationStoreFile))
        End Using
    End Sub

    ''' <summary>
    ''' The certificate password box keeps the typed password as it shows it: a key typed over a selection at the start
    ''' goes where the selection was, and backspace at the start of the box removes nothing.
    ''' </summary>
    <Fact>
    Public Sub CertificatePassword_KeepsTheTypedCharactersInPlace()
        Using view As New CertificateView
            Dim password As New SecureString
            view.uiPassword.Tag = password
            view.Show()
            Dim box As TextBox = view.uiPassword
            ' Replays one key press: the box's own OnKeyPress runs by reflection, and if it leaves
            ' the key unhandled, the lambda does the TextBox's default edit.
            Dim press = Sub(key As Char)
                            Dim e As New KeyPressEventArgs(key)
                            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {e})
                            ' What the box then does with the key.
                            If e.Handled Then Return
                            If key = ControlChars.Back Then
                                ' Backspace with no selection removes the character before the
                                ' caret; at position 0 nothing is selected, so nothing is removed.
                                If box.SelectionLength = 0 AndAlso box.SelectionStart > 0 Then box.Select(box.SelectionStart - 1, 1)
                                box.SelectedText = ""
                            Else
                                box.SelectedText = e.KeyChar
                            End If
                        End Sub
            ' Reads the secure password back as plain text so it can be compared.
            Dim typed = Function() Runtime.InteropServices.Marshal.PtrToStringBSTR(Runtime.InteropServices.Marshal.SecureStringToBSTR(password))
            For Each key As Char In "abcd"
                press(key)
            Next
            ' With abcd typed and ab selected, x replaces the selection, giving xcd in the secure
            ' string.
            box.Select(0, 2)
            press("x"c)
            Assert.Equal("xcd", typed())
            ' With the caret at the start, backspace must leave both the secure string and the box
            ' at three characters.
            box.Select(0, 0)
            press(ControlChars.Back)
            Assert.Equal("xcd", typed())
            Assert.Equal(3, box.Text.Length)
        End Using
    End Sub

End Class
