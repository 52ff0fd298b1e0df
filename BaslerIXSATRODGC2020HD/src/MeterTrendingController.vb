' Downloads the device's trending log into a .log file the user picks. The Download button handler
' checks that trending is enabled and asks for a path with a save dialog. It then shows a modal
' wait view, which calls back into the three-parameter StartSaveFilesProcess overload with the
' path passed as state. That overload reads the report through the file transfer manager and
' writes the returned buffer to disk, and failures are logged.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports System.IO
Imports System.Windows.Forms
Imports Basler.ConfigSettings
Imports Basler.IXSATRO.DataLibrary

Public Class MeterTrendingController
    Inherits BaseMeterController

#Region " Constants "

    Public Const REPORT_DOWNLOAD_SUCCESSFUL As String = "Report Download Successful!"
    Public Const REPORT_DOWNLOAD_FAILED As String = "Report Download Failed!"
    Private Const _LOG_FILE_FILTER As String = "Log Files (*.log)|*.log"
    Private Const _SAVE_FILE_TITLE As String = "Save Downloaded File As..."

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

    ''' <summary>
    ''' The Download control is looked up in the generated control table, so its click handler can
    ''' only be attached once those controls have been added.
    ''' </summary>
    Private Sub MeterLoadProfileController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddHandler AutoGenView.ControlTable("Download").Click, AddressOf Download
    End Sub

#Region "Download Handlers"

    Private Sub Download(ByVal sender As Object, ByVal e As EventArgs)

        ' A stored value of 0 means trending is off, and the download stops before any dialog is
        ' shown.
        If CInt(App.GetSettingValue("DataLogSettings.trendSelectTrendEnable")) = 0 Then
            MessageBox.Show(MLString.ml_string(5244, "Trending must be enabled to continue."), MLString.ml_string(5245, "Trending Disabled"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Using saveFileDialog As New SaveFileDialog
            Try
                saveFileDialog.Filter = _LOG_FILE_FILTER
                saveFileDialog.Title = _SAVE_FILE_TITLE

                If saveFileDialog.ShowDialog() <> DialogResult.OK Then
                    Return
                End If

                Dim FileInfo As New FileInfo(saveFileDialog.FileName)

                ' The extension check ignores case, so "trend.LOG" is kept as it is, while "trend"
                ' becomes "trend.log" and "trend.txt" becomes "trend.txt.log".
                If FileInfo.Extension.ToLower <> ".log" Then
                    saveFileDialog.FileName = String.Format("{0}.log", saveFileDialog.FileName)
                End If

                StartSaveFilesProcess(saveFileDialog.FileName)

            Catch ex As Exception
                Log.Error(ex)
            End Try
        End Using

    End Sub

#End Region

#Region "Save File Methods"

    Private Sub StartSaveFilesProcess(ByVal state As String)
        Try
            Using WaitView As New WaitView
                ' The callback argument resolves to the delegate overload below, and the file path
                ' travels to it as the state object.
                WaitView.Initialize("*EMPTY*", MLString.ml_string(5230, "Initializing Download..."), "*EMPTY*", False, 100, 1, False, AddressOf StartSaveFilesProcess, state, False)
                WaitView.ShowDialog(View)
            End Using
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub StartSaveFilesProcess(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal waitview As IStatusView, ByVal state As Object)
        Try
            Dim filePath As String = DirectCast(state, String)

            SaveRequestToFile("401700010", "Reading ASCII Log", filePath, waitview)
        Catch ex As Exception
            Log.Error(ex)
        Finally
            ' Invoking the close delegate in Finally ends the modal wait dialog even when the read
            ' throws, so ShowDialog above can return.
            closeFormDelegate.Invoke()
        End Try
    End Sub

    Private Function SaveRequestToFile(ByVal key As String, ByVal description As String, ByVal filepath As String, ByVal statusView As IStatusView, Optional ByVal packetWaitTimeMs As Integer = 10000) As Boolean
        Dim success As Boolean = True
        Try
            ' On success the report bytes are not returned by the call; they are read afterwards
            ' from the manager's Buffer property.
            success = App.ServiceManager.FileTransferManager.ReadReportFile(key, description, REPORT_DOWNLOAD_SUCCESSFUL, REPORT_DOWNLOAD_FAILED, statusView, packetWaitTimeMs, True)

            If success Then
                Dim buffer As Byte() = App.ServiceManager.FileTransferManager.Buffer
                ' An empty buffer counts as a failure, so no file is created and the user is told
                ' there is no data.
                If buffer.Length > 0 Then
                    FileUtils.CreateFile(buffer, filepath)
                Else
                    MessageBox.Show(MLString.ml_string(5246, "No Trending data available."), MLString.ml_string(5247, "Download Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    success = False
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
            success = False
        End Try

        Return success
    End Function

#End Region

End Class
