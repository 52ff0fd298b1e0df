Imports System.IO
Imports System.Net

''' <summary>
''' For the loader's tests only. Usage: LoaderHost.exe &lt;store folder&gt; &lt;settings file&gt; &lt;device port&gt; &lt;password&gt; &lt;read-back folder&gt; &lt;device type&gt;
''' Opens the loader's main window on its store in the given folder, holding one entry for the settings file
''' (of that device type) and Ethernet options for 127.0.0.1 at the port, presses Upload and answers
''' the message boxes. Writes each message box text to standard output.
''' </summary>
Module Host

    Private ReadOnly Messages As New List(Of String)

    <STAThread>
    Function Main(args() As String) As Integer
        ' The entry and the options are saved to the store first; the window reads them when it loads.
        Dim setup As New Domain With {.CommonAppDataFolder = args(0)}
        Dim deviceType As String = args(5)
        setup.SettingFiles.AddNew(setup, New SettingFiles.FileInformation With {
            .DeviceType = deviceType, .BarCode = "UPLOAD-1", .Description = "Upload test",
            .FullPath = Path.GetDirectoryName(args(1)), .FileName = Path.GetFileName(args(1))})
        setup.ApplicationOptions(deviceType) = New AppOptions.DeviceSettings With {
            .DefaultConnectionMethod = AppOptions.ConnectionMethod.Ethernet,
            .IPAddress = IPAddress.Loopback, .IPPort = CInt(args(2)),
            .UploadCredentials = New AppOptions.Credentials With {.UserName = "", .Password = args(3)},
            .SaveAfterUploadEnabled = True,
            .SaveSettingsFileFolderOption = AppOptions.SettingsFileFolderOptions.SingleFolder,
            .DefaultSettingsFileSavePath = args(4)}
        setup.SaveSettings()

        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, AddressOf AnswerMessageBoxes
        timer.Start()
        Using form As New MainForm(New Domain With {.CommonAppDataFolder = args(0)})
            form.Show()
            Application.DoEvents()
            DirectCast(form.Controls.Find("uiUpload", True).Single(), Button).PerformClick()
            form.Close()
        End Using
        timer.Stop()

        For Each text As String In Messages
            Console.WriteLine(text)
        Next
        Return 0
    End Function

    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.GetType().Name.Contains("MessageBox") Then
                ' Mono's message box draws its text itself (field msgbox_text); elsewhere it is a control's.
                Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text))))
                f.DialogResult = DialogResult.OK
                f.Close()
            End If
        Next
    End Sub

End Module
