' Lets the user choose a settings or logic library file, proposes a destination path beside it,
' and passes both paths to DataFileConverter. Each label keeps the full path in its Tag and a
' width-fitted copy in its Text, with a tooltip holding the full path only when the copy is
' shortened. Picking a source enables Convert and destination selection, so the other handlers
' rely on the source having been chosen first; the destination picker may then replace the
' proposed path.
Imports System.IO
Imports SettingsFileConverter

Public Class MainForm

    Private Sub uiConvert_Click(sender As System.Object, e As System.EventArgs) Handles uiConvert.Click

        ' Tag is tested rather than Text because Text may be shortened with an ellipsis and would
        ' not name a real file.
        If File.Exists(uiFileToConvert.Tag.ToString) = False Then
            MessageBox.Show("Please select a files that exists to convert.", "File Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim convert As New DataFileConverter
        ' On a False result the converter's ErrorMessage is shown beneath the failure notice.
        Dim result As Boolean = convert.ConvertDataFile(uiFileToConvert.Tag.ToString, uiNewSettingsFile.Tag.ToString, True)

        If result = True Then
            MessageBox.Show("File conversion complete.")
        Else
            MessageBox.Show("File conversion failed." + vbNewLine + vbNewLine + convert.ErrorMessage)
        End If

    End Sub

    Private Sub uiExit_Click(sender As System.Object, e As System.EventArgs) Handles uiExit.Click

        Application.Exit()

    End Sub

    Private Sub uiFileToConvertSelect_Click(sender As System.Object, e As System.EventArgs) Handles uiFileToConvertSelect.Click

        Dim selectedfile As String = String.Empty
        Dim extension As String = String.Empty
        Dim folder As String = String.Empty

        Using ofd As New OpenFileDialog
            With ofd
                .Filter = String.Format("{0}|{1}", DataFile_Access.SETTINGS_FILE_FILTER, DataFile_Access.LOGICLIBRARY_FILE_FILTER)
                .FilterIndex = 1
                .Title = "Select IXSATROPlus Settings or Logic Library File..."
                .CheckFileExists = True
            End With

            Dim result As DialogResult = ofd.ShowDialog()
            ' Cancelling leaves the earlier selection, labels and enabled buttons unchanged.
            If result = Windows.Forms.DialogResult.Cancel Then Exit Sub

            selectedfile = ofd.FileName
            extension = IO.Path.GetExtension(selectedfile)
            folder = IO.Path.GetDirectoryName(selectedfile)

            ' The trailing backslash lets the destination be built by plain concatenation, e.g.
            ' folder "C:\data" and "site.bsl" give "C:\data\site.bslx".
            If Strings.Right(folder, 1) <> "\" Then folder = String.Format("{0}\", folder)

            ' These buttons are enabled only after a file is picked, so the other handlers can
            ' read uiFileToConvert.Tag.
            uiConvert.Enabled = True
            uiNewSettingsFileSelect.Enabled = True

        End Using

        uiFileToConvert.Text = CompactString(selectedfile, uiFileToConvert.Width, uiFileToConvert.Font, TextFormatFlags.PathEllipsis)
        uiFileToConvert.Tag = selectedfile
        ' An ellipsis in the fitted text means the path was shortened, so the tooltip shows the
        ' full path; otherwise it is cleared so an earlier path's tooltip does not remain.
        If uiFileToConvert.Text.Contains("...") Then
            ToolTip.SetToolTip(uiFileToConvert, selectedfile)
        Else
            ToolTip.SetToolTip(uiFileToConvert, "")
        End If

        ' The default destination keeps the source folder and name and appends "x" to the
        ' extension.
        Dim newsettingsfile As String = String.Format("{0}{1}{2}x", folder, Path.GetFileNameWithoutExtension(selectedfile), extension)
        uiNewSettingsFile.Text = CompactString(newsettingsfile, uiNewSettingsFile.Width, uiNewSettingsFile.Font, TextFormatFlags.PathEllipsis)
        uiNewSettingsFile.Tag = newsettingsfile
        If uiNewSettingsFile.Text.Contains("...") Then
            ToolTip.SetToolTip(uiNewSettingsFile, newsettingsfile)
        Else
            ToolTip.SetToolTip(uiNewSettingsFile, "")
        End If

    End Sub

    Private Sub uiNewSettingsFileSelect_Click(sender As System.Object, e As System.EventArgs) Handles uiNewSettingsFileSelect.Click

        Dim extension As String = Path.GetExtension(uiFileToConvert.Tag.ToString)
        Dim filter As String
        Dim title As String
        Dim newextension As String

        ' Only an exact, case-sensitive ".bsl" selects the logic library filter; every other
        ' extension, ".BSL" included, falls to the settings filter.
        If extension = ".bsl" Then
            filter = DataFile_SQLCE.LOGICLIBRARY_FILE_FILTER
            title = "Save IXSATROPlus Logic Library File As..."
            newextension = ".bslx"
        Else
            filter = DataFile_SQLCE.SETTINGS_FILE_FILTER
            title = "Save IXSATROPlus Settings File As..."
            newextension = ".bstx"
        End If

        Dim newfile As String = String.Empty

        Using sfd As New SaveFileDialog
            With sfd
                .Filter = filter
                .FilterIndex = 1
                .Title = title
            End With

            Dim result As DialogResult = sfd.ShowDialog
            If result = Windows.Forms.DialogResult.Cancel Then Exit Sub

            Dim tempext As String = IO.Path.GetExtension(sfd.FileName)

            ' The new extension is appended when missing, compared without case: "out.txt" becomes
            ' "out.txt.bstx", while "out.BSTX" is kept as typed.
            If Not String.Equals(tempext, newextension, System.StringComparison.OrdinalIgnoreCase) Then
                newfile = String.Format("{0}{1}", sfd.FileName, newextension)
            Else
                newfile = sfd.FileName
            End If

        End Using

        uiNewSettingsFile.Text = CompactString(newfile, uiNewSettingsFile.Width, uiNewSettingsFile.Font, TextFormatFlags.PathEllipsis)
        uiNewSettingsFile.Tag = newfile
        If uiNewSettingsFile.Text.Contains("...") Then
            ToolTip.SetToolTip(uiNewSettingsFile, newfile)
        Else
            ToolTip.SetToolTip(uiNewSettingsFile, "")
        End If

    End Sub

#Region "FileSystem Functions"

    Private Shared Function CompactString(ByVal MyString As String, ByVal Width As Integer, ByVal Font As Font, ByVal FormatFlags As TextFormatFlags) As String
        ' MeasureText with ModifyString rewrites the string it is given in place, so a copy is
        ' passed to leave the caller's string intact; a height of 0 lets only the width limit the
        ' text.
        Dim result As String = String.Copy(MyString)
        TextRenderer.MeasureText(result, Font, New Size(Width, 0), FormatFlags Or TextFormatFlags.ModifyString)
        Return result
    End Function

#End Region

End Class
