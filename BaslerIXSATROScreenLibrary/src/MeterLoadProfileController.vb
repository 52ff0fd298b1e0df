' Downloads load profile records to disk. A click on the Download button asks for a folder and
' then for file names in the load-profile mode of FaultFileNamesView. The CFG record is fetched
' first, and the DAT record only if that succeeds. Each fetch runs StartSaveFileProcess under a
' modal WaitView, and the outcome comes back through the State field of the DownloadArgs passed as
' state. Only NoData and Fail produce a message, while exceptions are only logged.
Imports System.IO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class MeterLoadProfileController
  Inherits BaseMeterController

  Private _loadProfileApp As ILoadProfileApp

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    ' An app that does not implement ILoadProfileApp makes this cast throw.
    _loadProfileApp = CType(app, ILoadProfileApp)

    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub MeterLoadProfileController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AddHandler AutoGenView.ControlTable("Download").Click, AddressOf Download
  End Sub

  Public Sub Download(sender As Object, e As EventArgs)
    Try
      Using dialog As New FolderBrowserDialog
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
          Using fileNamesView As New FaultFileNamesView(FaultFileNamesView.FormModeEnum.LoadProfile)
            ' The selected path gets a trailing separator and "LP-" is passed as the prefix for
            ' the file-name dialog.
            fileNamesView.Initialize("LP-", 1, dialog.SelectedPath + Path.DirectorySeparatorChar)
            If fileNamesView.ShowDialog = Windows.Forms.DialogResult.OK Then
              Dim description As String = MLString.Ml_string(462, "Reading CFG Record")
              Dim Saveregtitle As String = MLString.Ml_string(637, "Save CFG File")

              ' Starting at Fail means a result that is never reassigned is reported as a failure.
              Dim result As ReportController.DownloadStates = ReportController.DownloadStates.Fail

              'Update the Status of the file download being completed
              result = DownloadFile(dialog.SelectedPath + Path.DirectorySeparatorChar + CType(fileNamesView.uiCFGFileName1, System.Windows.Forms.TextBox).Text, _
                                    _loadProfileApp.ConfigKey, _
                                    description, "CFG Files (*.cfg)|*.cfg", Saveregtitle)

              ' After a CFG failure or NoData, the DAT step is skipped and that CFG result is what
              ' gets reported below.
              If result = ReportController.DownloadStates.Success Then
                'Update the Status of the file download being completed
                description = MLString.Ml_string(463, "Reading DAT Record")
                Saveregtitle = MLString.Ml_string(641, "Save DAT File")
                result = DownloadFile(dialog.SelectedPath + Path.DirectorySeparatorChar + CType(fileNamesView.uiDATFileName1, System.Windows.Forms.TextBox).Text, _
                                      _loadProfileApp.DatKey, _
                                      description, "DAT Files (*.dat)|*.dat", Saveregtitle)
              End If

              ' Success falls through with no message.
              If result = ReportController.DownloadStates.NoData Then
                MessageBox.Show(MLString.Ml_string(1243, "There is currently no Load Profile data to download."), MLString.Ml_string(1244, "No Load Profile Data"), MessageBoxButtons.OK, MessageBoxIcon.Information)
              ElseIf result = ReportController.DownloadStates.Fail Then
                MessageBox.Show(MLString.Ml_string(1245, "There was an error downloading Load Profile data."), MLString.Ml_string(1246, "Load Profile Data Download Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
              End If
            End If
          End Using
        End If
      End Using
    Catch ex As Exception
      ' Any exception from the dialogs or downloads is logged and the user sees no message.
      Log.Error(ex)
    End Try
  End Sub
  Private Function DownloadFile(ByVal filename As String,
                                ByVal key As String,
                                ByVal description As String,
                                ByVal filter As String,
                                ByVal title As String) As ReportController.DownloadStates
    ' If the wait view throws before args is built, args stays Nothing and the function returns
    ' Fail.
    Dim args As ReportController.DownloadArgs = Nothing
    Try
      Using waitForm As New Utilities.WaitView()
        args = New ReportController.DownloadArgs(key, description, filename, ReportController.ReportReadType.AllEvents)
        ' StartSaveFileProcess and args are handed to the wait view, and StartSaveFileProcess
        ' casts the state back to DownloadArgs to record its result.
        waitForm.Initialize("*EMPTY*", "*EMPTY*", "*EMPTY*",
                            False, 100, 1, False,
                            AddressOf StartSaveFileProcess,
                            args, False)
        waitForm.ShowDialog(CType(View, ContainerControl))
      End Using
    Catch ex As Exception
      Log.Error(ex)
    End Try
    ' Otherwise the result is whatever State StartSaveFileProcess wrote into the shared args.
    If args Is Nothing Then
      Return ReportController.DownloadStates.Fail
    Else
      Return args.State
    End If
  End Function


  Private Sub StartSaveFileProcess(closeFormDelegate As WaitView.CloseFormDelegate, statusView As IStatusView, state As Object)
    Try
      Dim args As ReportController.DownloadArgs = CType(state, ReportController.DownloadArgs)


      With args
        If App.ServiceManager.FileTransferManager.ReadReportFile(.Key, .Description, "Report Download Successful!", "Report Download Failed!", statusView, 10000, True) Then
          ' A successful read with an empty buffer writes no file and reports NoData.
          If App.ServiceManager.FileTransferManager.Buffer.Length > 0 Then
            FileUtils.CreateFile(App.ServiceManager.FileTransferManager.Buffer, .FilePath)
            .State = ReportController.DownloadStates.Success
          Else
            .State = ReportController.DownloadStates.NoData
          End If
        Else
          .State = ReportController.DownloadStates.Fail
        End If
      End With
    Catch ex As Exception
      Log.Error(ex)
    Finally
      ' Calling it in Finally means it runs after success, failure or an exception alike.
      closeFormDelegate.Invoke()
    End Try
  End Sub

End Class
