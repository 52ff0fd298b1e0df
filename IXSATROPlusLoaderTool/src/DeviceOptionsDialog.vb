' Collects a device's name, device type, barcode and settings file, then adds or edits an entry
' through the application's SettingFiles. The caller assigns FileInfo and calls the ShowDialog
' overload, which fills the device list from the available plugins and, when editing, pre-fills
' the fields from FileInfo. Each change to the name, device or barcode, and each file pick,
' re-runs CheckOKButton, so OK is enabled only when all four inputs are present. Pressing OK
' copies the inputs back into FileInfo and closes the dialog only if the save reports success.
Imports Basler.IXSATRO
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainLibrary

Friend Class DeviceOptionsDialog

    Private Const DEFAULT_DEVICE As String = "-1"

#Region " Fields "

    Private _app As Domain
    Private _isEdit As Boolean
    ''' <summary>
    ''' Stays empty until the user browses for a file, so an edit without browsing keeps FileInfo's
    ''' existing FullPath.
    ''' </summary>
    Private _fullFileName As String = String.Empty
    ''' <summary>
    ''' Read when editing and written by UpdateData, so the caller must assign it before showing the
    ''' dialog.
    ''' </summary>
    Private _FileInfo As SettingFiles.FileInformation

#End Region

#Region " Properties "

    Public Property FileInfo As SettingFiles.FileInformation
        Get
            Return _FileInfo
        End Get
        Set(ByVal value As SettingFiles.FileInformation)
            _FileInfo = value
        End Set
    End Property

#End Region

#Region " Overloaded Method "

    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal app As Domain, ByVal isEdit As Boolean) As DialogResult

        _app = app
        _isEdit = isEdit

        For Each item As PluginCollection.PluginItem In app.AvailablePlugins.PluginItems
            uiDevice.Properties.Items.Add(item.DeviceName)
        Next

        If (isEdit) Then
            Me.Text = String.Format(ml_string(184, "{0}: Edit Device"), _app.DisplayName)
            uiName.Text = FileInfo.Description
            uiDevice.SelectedItem = FileInfo.DeviceType
            uiBarcode.Text = FileInfo.BarCode
            uiFile.Text = FileInfo.FullPath
            uiFileName.Text = FileInfo.FileName
            ' Runs the check once so the OK button matches the pre-filled values.
            CheckOKButton()
        Else
            Me.Text = String.Format(ml_string(185, "{0}: Add Device"), _app.DisplayName)
            ' Pre-selects the device type last saved successfully, while OK stays disabled until
            ' name, barcode and file are filled in.
            uiDevice.SelectedItem = _app.ApplicationOptions.LastFileAddedType
            uiOkButton.Enabled = False
        End If

        Return MyBase.ShowDialog(owner)

    End Function

#End Region

#Region " Methods "

    Private Function UpdateData() As Boolean

        FileInfo.Description = uiName.Text
        FileInfo.DeviceType = uiDevice.Text
        FileInfo.BarCode = uiBarcode.Text
        FileInfo.FileName = uiFileName.Text

        ' Only the directory is kept here, since the file name is stored on its own; for example,
        ' C:\cfg\a.xml gives FullPath C:\cfg and FileName a.xml.
        If Not String.IsNullOrWhiteSpace(_fullFileName) Then
            FileInfo.FullPath = System.IO.Path.GetDirectoryName(_fullFileName)
        End If

        ' The Boolean from Edit or AddNew decides whether the OK handler closes the dialog.
        If _isEdit Then
            Return _app.SettingFiles.Edit(_app, FileInfo)
        Else
            Return _app.SettingFiles.AddNew(_app, FileInfo)
        End If

    End Function

    Private Function CheckOKButton() As Boolean

        Dim OK As Boolean = True

        ' The file box text changes only through the browse button, so a file must be picked in
        ' add mode.
        If (String.IsNullOrWhiteSpace(uiName.Text) OrElse _
            uiDevice.SelectedIndex = -1 OrElse _
            String.IsNullOrWhiteSpace(uiBarcode.Text) OrElse _
            String.IsNullOrWhiteSpace(uiFile.Text)) Then
            OK = False
        End If

        uiOkButton.Enabled = OK
        Return OK

    End Function

#End Region

#Region " Control Event Handlers "

    Private Sub uiCancelButton_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles uiCancelButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub uiFile_ButtonClick(ByVal sender As System.Object, _
                                   ByVal e As DevExpress.XtraEditors.Controls.ButtonPressedEventArgs) Handles uiFile.ButtonClick
        Dim title As String = String.Format(ml_string(156, "Open {0} Settings File..."), "IXSATROPlus®")

        Using file As New OpenFileDialog()
            file.Filter = DataFile.SETTINGS_FILE_OPENFILTER
            file.FilterIndex = 1
            file.Title = title
            file.CheckFileExists = True

            If (file.ShowDialog() = DialogResult.OK) Then
                _fullFileName = file.FileName
                uiFile.Text = _fullFileName
                ' SafeFileName is the bare name without its folder.
                uiFileName.Text = file.SafeFileName
                CheckOKButton()
            End If
        End Using
    End Sub

    Private Sub uiOkButton_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles uiOkButton.Click
        If (UpdateData()) Then
            ' The device type is remembered only after a successful save, which is the value the
            ' add mode pre-selects next time.
            _app.ApplicationOptions.LastFileAddedType = uiDevice.Text
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub uiName_EditValueChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles uiName.EditValueChanged
        CheckOKButton()
    End Sub

    Private Sub uiDevice_SelectedIndexChanged(ByVal sender As System.Object, _
                                              ByVal e As System.EventArgs) Handles uiDevice.SelectedIndexChanged
        CheckOKButton()
    End Sub

    Private Sub uiBarcode_EditValueChanged(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles uiBarcode.EditValueChanged
        CheckOKButton()
    End Sub

#End Region

End Class
