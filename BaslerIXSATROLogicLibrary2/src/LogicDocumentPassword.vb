Imports System
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms
Imports Basler.IXSATRO.LogicLibrary2.BaslerGoObjects

''' <summary>
''' Handles password protection of locked logic diagram
''' </summary>
Friend Class LogicDocumentPassword

    Private _formMode As PasswordMode
    Private _graphDoc As BaslerGoDocument
    Private _password As String

    ''' <summary>
    ''' Defines a password modes for this form
    ''' </summary>
    Enum PasswordMode
        ''' <summary>
        ''' Set password mode
        ''' </summary>
        SetPassword

        ''' <summary>
        ''' Verify password mode
        ''' </summary>
        VerifyPassword

        ''' <summary>
        ''' Remove password mode
        ''' </summary>
        RemovePassword

    End Enum

#Region "Form Properties"

    ''' <summary>
    ''' Gets the password that was verified
    ''' </summary>
    Public ReadOnly Property Password() As String
        Get
            Return _password
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New(ByVal formMode As PasswordMode, ByVal graphDoc As BaslerGoDocument)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _formMode = formMode
        _graphDoc = graphDoc

    End Sub

    ''' <summary>
    ''' Generates A MD5 encrypted version of the password
    ''' </summary>
    ''' <remarks>The extraData string is appended to the password before hashing.
    ''' Changing this function will result in reverting to unprotected logic
    ''' since stored passwords would no longer match.
    ''' </remarks>
    Public Shared Function GenerateDocumentPassword(ByVal password As String, ByVal extraData As String) As String

        Return GenerateMD5Password(password & extraData)

    End Function

#End Region

#Region "Form Events"

    Private Sub LogicDocumentPassword_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' make form visible 
        Me.Opacity = 100R

    End Sub

    ''' <summary>
    ''' Shows appropriate password input fields
    ''' </summary>
    Private Sub LogicDocumentPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.SuspendLayout()

        If _formMode = PasswordMode.SetPassword Then
            Me.Text = ml_string(383, "Protect Locked Logic")
            Me.Height = 116
            Me.uiPasswordLabel.Visible = False
            Me.uiVerifyLabel.Visible = False
            Me.uiVerifyMessage.Visible = False
        ElseIf _formMode = PasswordMode.VerifyPassword Then
            Me.Text = ml_string(384, "Confirm Password")
            Me.Height = 172
            Me.uiVerifyLabel.Location = New Point(16, 20)
            Me.uiPasswordLabel.Visible = False
            Me.uiPasswordOptionalLabel.Visible = False
        Else
            Me.Text = ml_string(385, "Unprotect Locked Logic")
            Me.Height = 116
            Me.uiPasswordLabel.Location = New Point(16, 20)
            Me.uiVerifyLabel.Visible = False
            Me.uiVerifyMessage.Visible = False
            Me.uiPasswordOptionalLabel.Visible = False
        End If

        Me.ResumeLayout()

    End Sub

    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Determines what to do based on _formMode
    ''' </summary>
    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click

        If _formMode = PasswordMode.SetPassword Then

            Dim md5String As String = GenerateDocumentPassword(uiPassword.Text.Trim, _graphDoc.Name)

            ' If MD5 string is the generated from a blank password then protect logic doc
            ' Note:  this covers the case where no password is entered but the LogicName
            '        is used for the MD5 string
            If md5String = GenerateDocumentPassword("", _graphDoc.Name) Then
                _graphDoc.LogicDocumentProtected = True
                _graphDoc.LogicDocumentPassword = md5String
                _graphDoc.UndoManager = New Northwoods.Go.GoUndoManager
                _graphDoc.IsModified = True
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Return
            End If

            Dim passwordVerifierForm As New LogicDocumentPassword(PasswordMode.VerifyPassword, _graphDoc)

            If passwordVerifierForm.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                uiPassword.Focus()

            ElseIf md5String = passwordVerifierForm.Password Then
                _graphDoc.LogicDocumentProtected = True
                _graphDoc.LogicDocumentPassword = md5String
                _graphDoc.UndoManager = New Northwoods.Go.GoUndoManager
                _graphDoc.IsModified = True
                Me.DialogResult = Windows.Forms.DialogResult.OK

            Else
                MessageBox.Show(ml_string(386, "Verification password is not identical."), ml_string(387, "Password Verify Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                uiPassword.Focus()

            End If

            passwordVerifierForm.Dispose()
            passwordVerifierForm = Nothing


        ElseIf _formMode = PasswordMode.VerifyPassword Then
            _password = GenerateDocumentPassword(uiPassword.Text.Trim, _graphDoc.Name)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Dim md5String As String = GenerateDocumentPassword(uiPassword.Text.Trim, _graphDoc.Name)

            If md5String = _graphDoc.LogicDocumentPassword Then
                _graphDoc.LogicDocumentPassword = String.Empty
                _graphDoc.LogicDocumentProtected = False
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                Me.Opacity = 0R
                MessageBox.Show(ml_string(388, "The password you supplied is incorrect.  Verify that the " & _
                "CAPS LOCK key is off and be sure to use the correct capitalization."), ml_string(389, "Password Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Opacity = 100R
                uiPassword.Focus()
            End If

        End If

    End Sub

#End Region

#Region "Private Helpers"

    ''' <summary>
    ''' Generates a MD5 Hash based on the password 
    ''' </summary>
    ''' <param name="data">Password + extra data appended to password(Optional)</param>
    ''' <returns>A string containing a MD5 password hash</returns>
    Private Shared Function GenerateMD5Password(ByVal data As String) As String

        Dim encoder As New UTF8Encoding
        Dim bytes() As Byte = encoder.GetBytes(data)
        Dim md5 As New MD5CryptoServiceProvider
        Dim signature() As Byte
        Dim out As New StringBuilder
        Dim b As Byte

        signature = md5.ComputeHash(bytes)

        For Each b In signature
            out.Append(String.Format("{0:X2}", b))
        Next b

        Return out.ToString

    End Function

#End Region

End Class
