''' <summary>
''' Shows a credentials prompt whose user-name row can be hidden, in which case the form shrinks to
''' close the gap. When Log On is clicked, the trimmed entries are stored and checked. The dialog
''' closes with OK only when they pass, after which the caller reads UserName and Password. Cancel
''' closes it with Cancel.
''' </summary>
Public Class LogonView
    Private _userName As String = ""
    Private _password As String = ""
    Private _showUserName As Boolean = True
    Private _logOnButtonClicked As Boolean = False

    Public Sub New(Optional ByVal showUserName As Boolean = True)
        InitializeComponent()

        _showUserName = showUserName

        uiUsername.CharacterCasing = CharacterCasing.Normal
        uiPassword.CharacterCasing = CharacterCasing.Normal
        uiUsername.Visible = showUserName
        uiUserNameLbl.Visible = showUserName
        ResizeForm()
    End Sub

    ReadOnly Property UserName() As String
        Get
            Return _userName
        End Get
    End Property

    ReadOnly Property Password() As String
        Get
            Return _password
        End Get
    End Property

    Private Sub uiLogOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiLogOn.Click
        ' Both values are stored before validation, so after a rejected click the properties
        ' already hold that attempt's trimmed text.
        _userName = uiUsername.Text.Trim
        _password = uiPassword.Text.Trim

        ' The user name is required only while its field is shown; with it hidden, only a password
        ' is needed.
        If _showUserName AndAlso _userName.Length < 1 Then
            MessageBox.Show(MLString.ml_string(512, "Please enter a user name."), _
                            MLString.ml_string(512, "Please enter a user name."), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            Exit Sub
        End If

        If _password.Length < 1 Then
            MessageBox.Show(MLString.ml_string(513, "Please enter a password."), _
                            MLString.ml_string(513, "Please enter a password."), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Assigning DialogResult on a form shown with ShowDialog closes it and returns this value
        ' to the caller.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub uiCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ResizeForm()
        If Not _showUserName Then
            ' Removes the combined height of the hidden text box and its label, so a 200-pixel
            ' form with rows of 20 and 13 becomes 167.
            Size = New Size(Width, Height - uiUsername.Height - uiUserNameLbl.Height)
        End If
    End Sub
End Class
