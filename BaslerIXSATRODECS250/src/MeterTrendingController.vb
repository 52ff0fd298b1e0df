' Downloads the device's trend log into a .log file that the user chooses. Download is attached to
' the Download button once the generated controls exist. It checks that trending is enabled, asks
' for a path and opens a modal WaitView. The WaitView calls back the three-argument
' StartSaveFilesProcess with that path, which reads report 402000010 and writes the received bytes
' to disk. Errors are logged, not rethrown.
Imports Basler.IXSATRO.MainLibrary
Imports System.IO
Imports Basler.Utilities

Public Class MeterTrendingController
    Inherits BaseMeterController

    ''' <summary>
    ''' These are passed to ReadReportFile as the success and failure messages it reports.
    ''' </summary>
    Public Const REPORT_DOWNLOAD_SUCCESSFUL As String = "Report Download Successful!"
    Public Const REPORT_DOWNLOAD_FAILED As String = "Report Download Failed!"

    Private Const _LOG_FILE_FILTER As String = "Log Files (*.log)|*.log"
    Private Const _SAVE_FILE_TITLE As String = "Save Downloaded File As..."

    Private Sub MeterLoadProfileController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("Download").Click, AddressOf Download
    End Sub

    Public Sub Download(sender As Object, e As EventArgs)
        ' A converted setting value of 0 stops the download before the save dialog opens.
        If CInt(App.GetSettingValue("DataLogSettings.trendSelectTrendEnable")) = 0 Then
            MessageBox.Show(ml_string(7658, "Trending must be enabled to continue."), _
                            ml_string(7659, "Trending Disabled"), MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End If

        Using dialog As New SaveFileDialog


            Try
                dialog.Filter = _LOG_FILE_FILTER
                dialog.Title = _SAVE_FILE_TITLE

                If dialog.ShowDialog() <> DialogResult.OK Then
                    Return
                End If

                Dim selectedFileInfo = New FileInfo(dialog.FileName)

                ' Appends .log when the chosen name has a different extension or none, so
                ' trend.txt becomes trend.txt.log. The comparison ignores case, so TREND.LOG is
                ' kept as it is.
                If selectedFileInfo.Extension.ToLower <> ".log" Then
                    dialog.FileName = String.Format("{0}.log", dialog.FileName)
                End If

                StartSaveFilesProcess(dialog.FileName)

            Catch ex As Exception
                Log.Error(ex)
            End Try
        End Using
    End Sub

    Private Sub StartSaveFilesProcess(state As String)
        Try
            Using waitDialog As New WaitView
                ' Passing the three-argument overload as the work callback and the file path as
                ' state lets the WaitView run the transfer while its modal dialog is shown.
                waitDialog.Initialize("*EMPTY*", ml_string(1228, "Initializing Download..."), "*EMPTY*", False, 100, 1,
                            False, AddressOf StartSaveFilesProcess, state, False)
                waitDialog.ShowDialog(DirectCast(View, ContainerControl))
            End Using
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub StartSaveFilesProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, _
                                      ByVal statusView As IStatusView, state As Object)
        Try
            Dim filePath As String = CType(state, String)
            SaveRequestToFile("402000010", ml_string(4745, "Reading ASCII Log"), filePath, statusView)


        Catch ex As Exception
            Log.Error(ex)
        Finally
            ' This runs in Finally so the wait dialog closes even when the read throws.
            closeFormDelegate.Invoke()
        End Try

    End Sub

    Private Function SaveRequestToFile(ByVal key As String, ByVal description As String, ByVal filepath As String,
                                       ByVal statusView As IStatusView, Optional packetWaitTimeMs As Integer = 10000) As Boolean
        Dim ret As Boolean = True

        Try
            ret = App.ServiceManager.FileTransferManager.ReadReportFile(key, description, REPORT_DOWNLOAD_SUCCESSFUL, REPORT_DOWNLOAD_FAILED, statusView, packetWaitTimeMs, True)

            If ret Then
                Dim buf() As Byte = App.ServiceManager.FileTransferManager.Buffer
                ' A successful read that returns zero bytes is reported to the user and counted as
                ' a failure, so no empty file is created.
                If buf.Length > 0 Then
                    FileUtils.CreateFile(buf, filepath)
                Else
                    MessageBox.Show(ml_string(7660, "No Trending data available."), _
                                    ml_string(7661, "Download Error"), MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    ret = False
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
            ret = False
        End Try

        Return ret
    End Function
End Class
