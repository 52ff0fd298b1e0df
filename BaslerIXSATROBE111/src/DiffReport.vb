Public Class DiffReport
    Inherits MainLibrary.BaseMeterView

    ''' <summary>
    ''' The panel only raises these; the shown text changes only through UpdateReport.
    ''' </summary>
    Public Event DownloadReport()
    Public Event DownloadReportDebug()
    Public Event TriggerReport()
    Public Event SaveToFile()

    ''' <summary>
    ''' updates the text report
    ''' </summary>
    ''' <param name="txt"></param>
    ''' <remarks></remarks>
    Public Sub UpdateReport(ByVal txt As String)
        uiRpt.Text = txt
        ' Repaints at once so the new text shows before control returns to the message loop.
        uiRpt.Refresh()
    End Sub
    Private Sub uiDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDownload.Click
        RaiseEvent DownloadReport()
    End Sub

    Private Sub uiTrigger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTrigger.Click
        RaiseEvent TriggerReport()
    End Sub

    Private Sub uiDownloadDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDownloadDebug.Click
        RaiseEvent DownloadReportDebug()
    End Sub

    ''' <summary>
    ''' launches file dialog and saves text to file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiSaveToFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSaveToFile.Click
        Dim saveFilename As String = GetSaveFilename()
        If Not String.IsNullOrEmpty(saveFilename) Then
            System.IO.File.WriteAllText(saveFilename, uiRpt.Text)
        End If

    End Sub

    Private Sub uiRpt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiRpt.TextChanged
        ' Save is enabled only while the report holds text, so an empty report is not offered for
        ' saving.
        uiSaveToFile.Enabled = (uiRpt.Text <> String.Empty)
    End Sub

    ' Displays a SaveFileDialog so the user can pick the text file 
    ' the report is saved to.
    Private Function GetSaveFilename() As String
        Using saveFile1Dialog As New SaveFileDialog()

        ' Initialize the SaveFileDialog to specify text files 
        ' (*.txt) as the file format.
        saveFile1Dialog.Filter = ml_string(4302, "Text File|*.txt")
        saveFile1Dialog.Title = ml_string(4303, "Save to Text File")

        ' Determine whether the user selected a file name from the 
        ' saveFileDialog.
        If saveFile1Dialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim fi As New IO.FileInfo(saveFile1Dialog.FileName)

            ' Ensure that the file name has the .txt extension.
            If fi.Extension.ToLower() <> ".txt" Then
                ' Lowercase comparison keeps names ending in ".TXT" as they are; any other name
                ' gets .txt appended, so "report.log" becomes "report.log.txt".
                saveFile1Dialog.FileName = String.Format("{0}.txt", saveFile1Dialog.FileName)
            End If
        End If
        ' FileName stays empty when the dialog is cancelled, which the caller treats as nothing to
        ' save.
        Return saveFile1Dialog.FileName
        End Using
    End Function
End Class
