''' <summary>
''' Small dialog that asks for, sets or removes the password of a data file. The password is kept
''' in the file's DataFileInfo as an MD5 key; OK is returned only when the job was done.
''' </summary>
Public Class DataFilePassword

    ''' <summary>
    ''' Indicates the mode of the form
    ''' </summary>
    Public Enum PasswordMode
        ''' <summary>Asks for the password of a protected file before it is opened.</summary>
        GetPassword
        ''' <summary>Sets a new password (entered twice).</summary>
        SetPassword
        ''' <summary>Removes the password after the current one is entered.</summary>
        RemovePassword
    End Enum

    Private ReadOnly _fileInfo As DataFileInfo
    Private ReadOnly _formMode As PasswordMode

    Public Sub New(ByVal fileInfo As DataFileInfo, ByVal formMode As PasswordMode)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _fileInfo = fileInfo
        _formMode = formMode

        ' Only setting a password needs the second (verify) entry.
        If _formMode = PasswordMode.SetPassword Then
            Me.Text = MLString.ml_string(61, "Set File Password")
        Else
            If _formMode = PasswordMode.GetPassword Then
                Me.Text = MLString.ml_string(62, "File Password")
            Else
                Me.Text = MLString.ml_string(63, "Remove File Password")
            End If
            uiVerifyLabel.Visible = False
            uiVerify.Visible = False
        End If
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        Dim done As Boolean

        Select Case _formMode
            Case PasswordMode.SetPassword
                If uiPassword.Text.Length = 0 OrElse uiPassword.Text <> uiVerify.Text Then
                    MessageBox.Show(MLString.ml_string(64, "The passwords entered do not match."), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                _fileInfo.SetFilePassword(uiPassword.Text)
                done = True
            Case PasswordMode.GetPassword
                done = _fileInfo.CheckFilePassword(uiPassword.Text)
            Case Else
                done = _fileInfo.UnsetFilePassword(uiPassword.Text)
        End Select

        ' A wrong password keeps the dialog open for another try; Cancel ends it.
        If done Then
            Me.DialogResult = DialogResult.OK
        Else
            MessageBox.Show(MLString.ml_string(65, "The password you supplied is incorrect."), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            uiPassword.SelectAll()
            uiPassword.Focus()
        End If
    End Sub

    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
