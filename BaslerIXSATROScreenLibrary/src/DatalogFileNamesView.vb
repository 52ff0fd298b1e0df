' Derives a .cfg and a .dat file name from an editable base name, and asks before overwriting
' existing files when OK is pressed. Initialize sets the base name and folder first, and each edit
' to the base name regenerates both names.
Imports System.IO

Public Class DatalogFileNamesView
    Dim _folderPath As String
    Public Sub New()
        InitializeComponent()

    End Sub
    Public Sub Initialize(ByVal basefileName As String, ByVal folderPath As String)
        uiBaseFileName.Text = basefileName
        uiCFGFileName1.Text = ""
        uiDATFileName1.Text = ""
        _folderPath = folderPath
        ' Needed because an unchanged base name raises no TextChanged, which would leave both
        ' names blank.
        UpdateFileNames()
    End Sub

    Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOK.Click
        ' If either file already exists in the folder, the replace prompt is shown.
        If File.Exists(_folderPath + System.IO.Path.DirectorySeparatorChar + uiCFGFileName1.Text) OrElse
            File.Exists(_folderPath + System.IO.Path.DirectorySeparatorChar + uiDATFileName1.Text) Then
            Dim msg As String
            msg = MLString.ml_string(452, "Some of these files already exist in the specified directory.") _
                    + ControlChars.CrLf + MLString.ml_string(8214, "Do you want to replace them?")
            ' Answering No leaves DialogResult unset, so the dialog stays open.
            If MessageBox.Show(msg, MLString.ml_string(454, "Save As"), _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub uiCancel_Click(sender As Object, e As EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub uiBaseFileName_TextChanged(sender As Object, e As EventArgs) Handles uiBaseFileName.TextChanged
        UpdateFileNames()
    End Sub
    Private Sub UpdateFileNames()
        With uiBaseFileName
            ' A base name of Run7 yields Run7B1.cfg and Run7B1.dat.
            uiCFGFileName1.Text = .Text + "B1.cfg"
            uiDATFileName1.Text = .Text + "B1.dat"
        End With
    End Sub
End Class
