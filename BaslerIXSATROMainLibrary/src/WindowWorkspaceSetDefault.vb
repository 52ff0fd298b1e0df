' Dialog that lets the user choose between the default workspace and a chosen workspace file for
' one plugin, keeping both choices in the registry under the plugin name plus "\WorkSpaceDefault".
' Load reads the two stored values, and a stored file that no longer exists forces the default.
' Selecting a file checks it by opening it as a window workspace data file and clears the name if
' that fails. Set writes both values and closes, while Cancel only hides the form with a Cancel
' result.
Imports Basler.IXSATRO.DataLibrary.DataFile.DataFileErrorType
Imports Basler.IXSATRO.DataLibrary.DataFileInfo.DataFileDataType
Imports System.Windows.Forms.OpenFileDialog
Imports System.Windows.Forms.DialogResult
Imports System.Windows.Forms.FileDialog
Imports System.Windows.Forms.MessageBox
Imports System.Windows.Forms.TextRenderer
Imports Basler.Utilities
Imports System.IO.File
Imports System.IO.Path
Imports System.Drawing
Imports System.Environment
Imports Basler.IXSATRO.DataLibrary

Public Class WindowWorkspaceSetDefault

    ''' <summary>
    ''' Full path of the chosen workspace file, or empty when none is valid; the label shows only a
    ''' shortened copy, and uiSet saves this value as it stands.
    ''' </summary>
    Private _fileName As String
    Private ReadOnly _pluginName As String

    Public Sub New(ByVal pluginName As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _pluginName = pluginName
    End Sub

    Private Sub WindowWorkspaceSetDefault_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Caption
        Me.Text = String.Format(MLString.ml_string(4746, "Set {0} Default Workspace"), _pluginName)
        'Set values from prior settings
        If RegistryUtils.GetSetting(_pluginName + "\WorkSpaceDefault", "UseDefaultWorkspace") = "0" Then
            uiUseSelected.Checked = True
        Else
            uiUseDefault.Checked = True
        End If
        'Check for own file
        Dim file As String = RegistryUtils.GetSetting(_pluginName + "\WorkSpaceDefault", "WorkspaceFile")
        ' File.Exists is False for an empty or missing path, so a file that was moved or deleted
        ' is cleared and the default option is forced.
        If Not Exists(file) Then
            file = ""
            uiUseDefault.Checked = True
        End If
        _fileName = file
        uiFilename.Text = ShortenPathString(file, uiFilename.Width, uiFilename.Font)
        ' ShortenPathString puts "..." into a path that is wider than the label, and the tooltip
        ' then shows the full path.
        If uiFilename.Text.Contains("...") Then
            Me.uiToolTip.SetToolTip(Me.uiFilename, _fileName)
        Else
            Me.uiToolTip.SetToolTip(Me.uiFilename, "")
        End If
    End Sub
    
    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiCancel.Click
        Me.DialogResult = Cancel
        Me.Hide()
    End Sub

    Private Sub uiSelectFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSelectFile.Click
        Dim file As String = String.Empty
        Using dlg As New OpenFileDialog()
            dlg.Filter = DataFile.WINDOWWORKSPACE_FILE_OPENFILTER
            dlg.FilterIndex = 1
            dlg.Title = String.Format(MLString.ml_string(4748, "Open {0} Workspace File..."), "IXSATROPlus®")
            dlg.CheckFileExists = True

            ' Cancelling returns early, so the previous _fileName, label and tooltip stay as they
            ' were.
            If dlg.ShowDialog() = Cancel Then Return
            file = dlg.FileName
        End Using
        Try
            Dim df As New DataFile()
            If Not df.OpenDataFile(file, Basler.IXSATRO.DataLibrary.DataFileInfo.DataFileDataType.WINDOW_WORKSPACE_FILE, _pluginName, "", Nothing) Then
                ' A failed open reports the data file's message unless the error is NONE or
                ' NO_GS_ENTRY. In every failed case the file is rejected, with or without a
                ' message.
                If Not df.ErrorType = Basler.IXSATRO.DataLibrary.DataFile.DataFileErrorType.NONE AndAlso
                      Not df.ErrorType = Basler.IXSATRO.DataLibrary.DataFile.DataFileErrorType.NO_GS_ENTRY Then
                    MessageBox.Show(df.ErrorMessage, MLString.ml_string(328, "File Open Error"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                End If
                file = ""
            End If

        Catch ex As Exception
            MessageBox.Show(MLString.ml_string(4750, "An error was encountered trying to open the workspace file"), MLString.ml_string(4749, "Unable to open workspace file."), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            file = ""
        End Try
        ' After a rejected file this is empty, so pressing Set would save an empty WorkspaceFile
        ' value.
        _fileName = file
        uiFilename.Text = ShortenPathString(file, uiFilename.Width, uiFilename.Font)
        If uiFilename.Text.Contains("...") Then
            Me.uiToolTip.SetToolTip(Me.uiFilename, _fileName)
        Else
            Me.uiToolTip.SetToolTip(Me.uiFilename, "")
        End If

    End Sub

    Private Sub uiSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSet.Click
        'Save the setting
        If uiUseDefault.Checked Then
            ' "1" means use the default and "0" means use the selected file, which matches the
            ' test in Load.
            RegistryUtils.SaveSetting(_pluginName + "\WorkSpaceDefault", "UseDefaultWorkspace", "1")
        Else
            RegistryUtils.SaveSetting(_pluginName + "\WorkSpaceDefault", "UseDefaultWorkspace", "0")
        End If
        RegistryUtils.SaveSetting(_pluginName + "\WorkSpaceDefault", "WorkspaceFile", _fileName)
        Me.Close()
    End Sub

    Private Sub uiUseDefault_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        uiUseDefault.CheckedChanged
        ' Each handler acts only when its own box becomes checked, and the other option's handler
        ' sets the opposite enabled state.
        If Me.uiUseDefault.Checked Then
            uiSelectFile.Enabled = False
        End If
    End Sub

    Private Sub uiUseSelected_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        uiUseSelected.CheckedChanged
        If Me.uiUseSelected.Checked Then
            uiSelectFile.Enabled = True
        End If
    End Sub

    Private Shared Function ShortenPathString(ByVal pathString As String, ByVal targetWidth As Integer, ByVal targetFont As Font) As String
        ' The copy is made because ModifyString makes MeasureText write the shortened text into
        ' the string it is given. For example, C:\Data\Workspaces\Long\Plant.wsp could become
        ' C:\Data\...\Plant.wsp when it does not fit targetWidth.
        Dim tempString As String = New String(pathString.ToCharArray())
        MeasureText(tempString, targetFont, New Size(targetWidth, 0), TextFormatFlags.ModifyString Or TextFormatFlags.PathEllipsis)
        Return tempString
    End Function

End Class
