Imports System.IO

''' <summary>
''' Static helpers that read and write files, asking for the path in a dialog when none is given. On
''' failure they show a message box and then rethrow, so callers still see the exception.
''' </summary>
Public Class FileUtils
    ''' <summary>creates a file containing the specified bytes</summary>
    Public Shared Sub CreateFile(ByVal data() As Byte, ByVal fileNameAndPath As String)
        Dim fStream As FileStream = Nothing
        Try
            ' FileMode.Create overwrites an existing file and truncates it to the new data.
            fStream = New FileStream(fileNameAndPath, FileMode.Create, FileAccess.ReadWrite)
            '... write the data to the file
            fStream.Write(data, 0, data.Length)
            ' The stream is closed before the timestamps are set, so no later write through it can
            ' change them.
            DisposeFileStream(fStream)
            fStream = Nothing

            '... set the file dates so that they reflect the date and time that this file was written
            File.SetLastWriteTime(fileNameAndPath, Date.Now)
            File.SetLastAccessTime(fileNameAndPath, Date.Now)
        Catch ex As Exception
            ' fStream is still Nothing when the constructor failed; DisposeFileStream ignores
            ' Nothing.
            DisposeFileStream(fStream)
            MessageBox.Show(ex.Message, _
                String.Format(MLString.ml_string(68, "Error Writing Data To File:  {0}"), fileNameAndPath), _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation)
            Throw
        End Try
    End Sub

    ''' <summary> Creates a file with the specified text string.  If
    ''' the fileNameAndPath is an empty string, a FileSaveAs dialog box is displayed
    ''' otherwise it is not displayed and the specified fileNameAndPath is used.</summary>
    ''' <returns>Returns true if successful, false Otherwise. If no file is choosen in the SaveFileDialog,
    ''' the return value will be true and fileNameAndPath will b an empty string. </returns>
    Public Shared Function CreateTextFile( _
            ByVal text As String, _
            Optional ByRef fileNameAndPath As String = "", _
            Optional ByVal filter As String = "*EMPTY*", _
            Optional ByVal filterIndex As Integer = 1, _
            Optional ByVal dialogTitle As String = "*EMPTY*", _
            Optional ByVal initialDirectory As String = "", _
            Optional ByVal suppressMessages As Boolean = False, _
            Optional ByVal defaultExtension As String = "") _
        As Boolean

        ' Optional defaults must be compile-time constants, so the localized texts from ml_string
        ' cannot be defaults. This marker stands for "use the localized default", while "" stays a
        ' real empty value.
        Const EMPTY_FILTER As String = "*EMPTY*"

        ' Return vaue. Assume success until we learn otherwise.
        Dim returnValue As Boolean = True
        If filter = EMPTY_FILTER Then
            filter = MLString.ml_string(69, "Text Files (*.txt)|*.txt|All Files (*.*)|*.*")
        End If
        If dialogTitle = EMPTY_FILTER Then
            dialogTitle = MLString.ml_string(70, "Save File As...")
        End If
        ' An empty extension always becomes ".txt", so every save goes through the extension check
        ' below.
        If defaultExtension = "" Then
            defaultExtension = ".txt"
        ElseIf Not defaultExtension.StartsWith(".") Then
            defaultExtension = "." & defaultExtension
        End If
        Try
            If fileNameAndPath = "" Then
                ' ...No path specified. Display save file dialog
                ' ... to allow the user to specify a file and path.
                Dim saveFileDialog As New SaveFileDialog

                ' ... Configure the SaveFileDialog
                saveFileDialog.Filter = filter
                saveFileDialog.FilterIndex = filterIndex
                saveFileDialog.RestoreDirectory = True
                saveFileDialog.Title = dialogTitle
                saveFileDialog.InitialDirectory = initialDirectory


                ' ... Show the SaveFileDialog
                Dim dialogResult As DialogResult = saveFileDialog.ShowDialog()
                ' Cancel returns True and leaves fileNameAndPath as "". Callers must test the path
                ' to tell a cancel from a write.
                If dialogResult = Windows.Forms.DialogResult.Cancel Then
                    Return True
                ElseIf dialogResult <> Windows.Forms.DialogResult.OK Then
                    Return False
                End If

                ' ... User selected file in the dialog.
                ' ... Set out parameter to the output.
                fileNameAndPath = saveFileDialog.FileName
                saveFileDialog.Dispose()
            End If

            ' ... To this point, the output parameter fileNameAndPath was either input
            ' ... by the user or was specified in the save file dialog.
            ' ... Do appropriate cleanup for user convenience.
            Dim info As New FileInfo(fileNameAndPath)
            ' FileInfo.Extension includes the dot. A name without an extension gets the default
            ' appended; a name that already has an extension is kept as it is.
            If (info.Extension = "") Then
                fileNameAndPath = String.Format("{0}{1}", fileNameAndPath, defaultExtension)
            End If

            ' ... write the text to a text file
            Dim writer As StreamWriter = File.CreateText(fileNameAndPath)
            writer.Write(text)
            DisposeStreamWriter(writer)

            '... set the file dates so that they reflect the date and time that this file was written
            File.SetLastWriteTime(fileNameAndPath, Date.Now)
            File.SetLastAccessTime(fileNameAndPath, Date.Now)
        Catch ex As Exception
            ' suppressMessages only hides the message box; the exception is still rethrown.
            If Not suppressMessages Then
                MessageBox.Show(ex.Message, _
                                String.Format(MLString.ml_string(71, "Error Writing Text To File:  {0}"), fileNameAndPath), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
            End If
            returnValue = False
            Throw
        End Try

        Return returnValue

    End Function

    ''' <summary>opens the file as text</summary>
    ''' <returns>returns empty string if the fileNameAndPath is an empty string and the user selects from a dialog box and cancels</returns>
    Public Shared Function OpenTextFile(Optional ByRef fileNameAndPath As String = "", _
                                        Optional ByVal showFilePathInFormTitle As Boolean = True, _
                                        Optional ByVal initialDirectory As String = "") As String
        Dim fStream As FileStream = Nothing
        Dim output As String = String.Empty
        Try
            If fileNameAndPath = "" Then
                ' ...No path specified. Display open file dialog
                ' ... to allow the user to select a file and path.
                Dim openFileDialog As New OpenFileDialog

                ' ... Configure the OpenFileDialog
                openFileDialog.Filter = MLString.ml_string(69, "Text Files (*.txt)|*.txt|All Files (*.*)|*.*")
                openFileDialog.FilterIndex = 2
                openFileDialog.RestoreDirectory = True
                openFileDialog.InitialDirectory = initialDirectory
                openFileDialog.Title = MLString.ml_string(72, "Open File as Text...")

                ' Every result other than OK, not only Cancel, returns "". An empty file also
                ' returns "", so check fileNameAndPath to tell them apart.
                If openFileDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                    Return String.Empty ' initilized to string.empty above
                End If

                ' ... User selected file in the dialog.
                ' ... Set out parameter to the output.
                fileNameAndPath = openFileDialog.FileName
                openFileDialog.Dispose()
            End If

            ' ... open a text file - FileAccess.Read will allow multiple processes to use the file for reading -- (FileShare.Read flag enables this)
            fStream = File.Open(fileNameAndPath, FileMode.Open, FileAccess.Read, FileShare.Read)
            If Not fStream Is Nothing Then
                ' Files larger than Integer.MaxValue bytes make CInt throw OverflowException,
                ' which is shown and rethrown. A zero-length file gives Dim b(-1), an empty array.
                Dim fLen As Integer = CInt(fStream.Length)
                Dim b(fLen - 1) As Byte
                fStream.Read(b, 0, fLen)
                output = BinaryUtils.ByteArrayToAscii(b)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, MLString.ml_string(73, "Error Opening Text File"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Throw
        Finally
            ' Finally also runs after the early Return on a cancelled dialog, when fStream is
            ' still Nothing.
            DisposeFileStream(fStream)
        End Try

        Return output
    End Function

    ''' <summary>Reads the contents of a text file and displays them in a new window</summary>
    ''' <param name="fileNameAndPath">The full path of the file.  Use an empty string to display a dialog box 
    ''' prompting the user to select the file to view.</param>
    ''' <param name="showFilePathInFormTitle">If true, the form's caption will be the full path of the file
    ''' otherwise it will be just the filename</param>
    ''' <param name="isViewModal">If true, the viewer will be displayed modally, else modelessly</param>
    ''' <remarks>Opens the file as a binary file, translates the byte array into text
    ''' and writes the text to the viewer.
    ''' </remarks>
    Public Shared Sub OpenTextFileAndDisplay(Optional ByRef fileNameAndPath As String = "", _
                                            Optional ByVal showFilePathInFormTitle As Boolean = True, _
                                            Optional ByVal owner As ContainerControl = Nothing, _
                                            Optional ByVal isViewModal As Boolean = False, _
                                            Optional ByVal initialDirectory As String = "")

        ' OpenTextFile updates fileNameAndPath ByRef, so the caption below shows the chosen path.
        ' Exceptions propagate before any viewer is created.
        Dim viewText As String = OpenTextFile(fileNameAndPath, showFilePathInFormTitle, initialDirectory)
        If fileNameAndPath = "" Then
            Return
        End If
        Dim viewer As New TextFileViewer
        viewer.WriteToOutput(viewText)
        If showFilePathInFormTitle Then
            viewer.Text = fileNameAndPath
        Else
            ' Drops folder and extension, e.g. "C:\logs\run.txt" gives "run".
            viewer.Text = Path.GetFileNameWithoutExtension(fileNameAndPath)
        End If
        If isViewModal Then
            ' ... show this viewer as a model - i.e. disable all other forms in the app
            viewer.ShowDialog(owner)
            ' A form shown with ShowDialog is not disposed when it closes, unlike one shown with
            ' Show.
            viewer.Dispose()
        Else
            viewer.Show()
        End If
    End Sub

    'each line is terminated with a carriage return
    ''' <summary>appends each individual line to a file</summary>
    Public Shared Sub AppendLineToFile(ByVal line As String, _
                                       ByVal fileNameAndPath As String)

        ' File.AppendText creates the file if it is missing. WriteLine ends the line with
        ' Environment.NewLine.
        Dim streamWriter As StreamWriter = File.AppendText(fileNameAndPath)
        streamWriter.WriteLine(line)
        DisposeStreamWriter(streamWriter)
        File.SetLastWriteTime(fileNameAndPath, Date.Now)
        File.SetLastAccessTime(fileNameAndPath, Date.Now)

    End Sub

    ''' <summary>appends all of the lines to a file</summary>
    Public Shared Sub AppendTextToFile(ByVal text As String, _
                                       ByVal fileNameAndPath As String)

        ' Write adds no line break, so the text must carry its own.
        Dim streamWriter As StreamWriter = File.AppendText(fileNameAndPath)
        streamWriter.Write(text)
        DisposeStreamWriter(streamWriter)
        File.SetLastWriteTime(fileNameAndPath, Date.Now)
        File.SetLastAccessTime(fileNameAndPath, Date.Now)

    End Sub

    ''' <summary>Verify this file exists</summary>
    Public Shared Function CheckFileName(ByVal fileName As String, Optional ByVal view As IStatusView = Nothing) As Boolean

        Dim status As Boolean = True
        ' File.Exists returns False rather than throwing for an empty name or a directory path.
        If Not System.IO.File.Exists(fileName) Then
            If view IsNot Nothing Then
                view.UpdateMessage1(MLString.ml_string(74, "File does not exist!!  Please select a different file."))
            End If
            Return False
        End If
        Return status
    End Function

    'verify that this streamwriter is really closed, then dispose of it
    ''' <summary>dispose of a streamwriter</summary>
    Public Shared Sub DisposeStreamWriter(ByVal writer As StreamWriter)

        ' Nothing is accepted and ignored. Setting writer to Nothing clears only this ByVal copy,
        ' not the caller's variable.
        If writer IsNot Nothing Then
            writer.Flush()
            writer.Close()
            writer.Dispose()
            writer = Nothing
        End If

    End Sub

    ''' <summary>dispose of a filestream</summary>
    Public Shared Sub DisposeFileStream(ByVal fStream As FileStream)

        ' Nothing is accepted and ignored. Setting fStream to Nothing clears only this ByVal copy,
        ' not the caller's variable.
        If fStream IsNot Nothing Then
            fStream.Flush()
            fStream.Close()
            fStream.Dispose()
            fStream = Nothing
        End If
    End Sub

    'to get the full path only use: fPath = IO.Path.GetFullPath(fileName)
    ''' <summary>Gets the contents of the file as bytes</summary>
    ''' <param name="fileName">Full path and file name</param>
    ''' <remarks></remarks>
    Public Shared Function GetFileBytes(ByVal fileName As String) As Byte()
        Dim b() As Byte
        ' This File.Open overload shares nothing, so other opens of the file fail while it is
        ' read. An empty file yields an empty array, and files over Integer.MaxValue bytes
        ' overflow CInt.
        Using fStream As System.IO.FileStream = File.Open(fileName, FileMode.Open, FileAccess.Read)
            ReDim b(CInt(fStream.Length) - 1)
            fStream.Read(b, 0, CInt(fStream.Length))
        End Using
        Return b
    End Function

    ''' <summary>
    ''' Orders file names as Windows treats them, without regard to case: a.txt and A.TXT are equal.
    ''' </summary>
    Public Shared Function FileNameComparer(ByVal x As String, ByVal y As String) As Integer
        Return StringComparer.OrdinalIgnoreCase.Compare(x, y)
    End Function
End Class
