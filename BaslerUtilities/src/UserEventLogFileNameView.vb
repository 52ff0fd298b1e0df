''' <summary>
''' Form for viewing and changing the user event log's file path. Initialize must run first: it
''' binds the EventLogFile, shows its path and shows the warning only while a temp file is in use.
''' Browsing only fills the text box; Save writes the trimmed path to the log and hides the warning.
''' </summary>
Public Class UserEventLogFileNameView

#Region "Methods"

    Public Sub Initialize(ByVal log As EventLogFile)
        _log = log
        uiFileName.Text = _log.FileNameAndPath

        If (_log.FileNameState = EventLogFile.EventLogFileNameState.TempFileUsed) Then
            uiTempFileWarningLabel.Visible = True
        Else
            uiTempFileWarningLabel.Visible = False
        End If

    End Sub

#End Region

#Region "Private Methods"
    Private Sub uiSave_Click(sender As Object, e As EventArgs) Handles uiSave.Click
        ' The trimmed text goes to Save as typed or browsed, with no check here that it is
        ' non-empty.
        _log.Save(uiFileName.Text.Trim())
        uiTempFileWarningLabel.Visible = False
        CustomMessageBoxController.ShowMessage(MLString.ml_string(85, "New User Eventlog File Name Saved."), "", MLString.ml_string(86, "File Name Saved"), MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
    End Sub

    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub uiCreateFileName_Click(sender As Object, e As EventArgs) Handles uiCreateFileName.Click
        Dim FileNamePath As String = String.Empty

        Using fileDialog As New SaveFileDialog
            Dim LogFilesFilterString = String.Format(MLString.ml_string(88, "{0} Log Files (*.log)"), "IXSATROPlus®")

            fileDialog.Filter = String.Format("{0}|*.log", LogFilesFilterString)
            fileDialog.FilterIndex = 1
            fileDialog.RestoreDirectory = True
            fileDialog.Title = MLString.ml_string(87, "Create User Eventlog File Name")

            ' Cancelling returns without touching the text box, so the previously shown path
            ' stays.
            If (fileDialog.ShowDialog() <> DialogResult.OK) Then
                Return
            End If

            FileNamePath = fileDialog.FileName.Trim()

        End Using ' fileDialog

        uiFileName.Text = FileNamePath

    End Sub
#End Region

#Region "Private variables"
    Private _log As EventLogFile
#End Region

End Class
