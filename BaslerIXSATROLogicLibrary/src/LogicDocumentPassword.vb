Imports Northwoods.Go

''' <summary>
''' The <see cref="LogicDocumentPassword"/>
''' is a small dialog that is displayed when a user attempts to lock
''' a logic symbol and wants to verify the password.
''' </summary>
''' <remarks></remarks>
Public Class LogicDocumentPassword
#Region " Constants "

    ''' <summary>
    ''' Indicates the mode of the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum PasswordMode
        ''' <summary>
        ''' Indicates setting (or resetting) the password
        ''' </summary>
        ''' <remarks></remarks>
        SetPassword

        ''' <summary>
        ''' Indicates verifying the password, but not clearing it
        ''' </summary>
        ''' <remarks></remarks>
        VerifyPassword

        ''' <summary>
        ''' Indicates removing the password from the logic document. 
        ''' </summary>
        ''' <remarks></remarks>
        RemovePassword
    End Enum

#End Region

#Region " Private Members "

    ''' <summary>
    ''' Member for <see cref="FormMode"/>
    ''' </summary>
    ''' <remarks></remarks>
    Private _formMode As PasswordMode

    ''' <summary>
    ''' Member for <see cref="GraphDocument"/>
    ''' </summary>
    ''' <remarks></remarks>
    Private _graphDoc As BaslerGoObjects.LogicGraphDocument

    ''' <summary>
    ''' Member for the actual <see cref="Password"/>
    ''' </summary>
    ''' <remarks></remarks>
    Private _password As String

#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Gets the password
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Password() As String
        Get
            Return _password
        End Get
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="formMode"></param>
    ''' <param name="graphDoc"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal formMode As PasswordMode, ByVal graphDoc As BaslerGoObjects.LogicGraphDocument)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        _formMode = formMode
        _graphDoc = graphDoc
    End Sub

    ''' <summary>
    ''' Generates an MD5 based encrypted password based on the data
    ''' parameter supplied
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function GenerateDocumentPassword(ByVal password As String, ByVal extraData As String) As String

        Dim basePassword As String = password + extraData

        Return GenerateMD5Password(basePassword)

    End Function

#End Region

#Region " Event Handlers "

    Private Sub LogicDocumentPassword_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Opacity = 100
    End Sub

    ''' <summary>
    ''' Handles the Load event of the <see cref="LogicDocumentPassword"/> class.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub LogicDocumentPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Concentrate on the setup of the correct for display
        '  and visibility of the controls
        Me.SuspendLayout()

        ' Determine the mode of the password form - set or reset
        '  or just verify the password.  Adjust the form as needed.
        If (_formMode = PasswordMode.SetPassword) Then
            ' SET PWD
            '  The user is trying to set the password, this
            '  is the first time the user is setting the password on this
            '  logic diagram.  Please tailor the form into a single password entry
            '  (away from the verification password and Warning status messages)
            Me.Text = MLString.ml_string(461, "Protect Locked Logic")
            Me.Height = 116

            Me.uiPasswordLabel.Visible = False
            Me.uiVerifyLabel.Visible = False
            Me.uiVerifyMessage.Visible = False
        ElseIf (_formMode = PasswordMode.VerifyPassword) Then
            ' VERIFY
            '  The user has set the password and the user wants to verify the
            '  password.  Please tailor the form into verifying the password.
            '  This way, a user cannot inadvertently set the password with this form.
            Me.Text = MLString.ml_string(462, "Confirm Password")
            Me.Height = 172

            Me.uiVerifyLabel.Location = New System.Drawing.Point(16, 20)
            Me.uiPasswordLabel.Visible = False
            uiPasswordOptionalLabel.Visible = False
        Else
            ' REMOVE or UNLOCK PWD
            '  The user wants to remove the password from the logic diagram.
            '  Please tailor the form into entering the 
            '  password only.  This is giving the user the ability
            '  to remove the password under the known password.
            '  This is not giving the user the ability to set the password
            '  on the logic diagram.
            Me.Text = MLString.ml_string(463, "Unprotect Locked Logic")
            Me.Height = 116

            Me.uiPasswordLabel.Location = New System.Drawing.Point(16, 20)
            uiVerifyLabel.Visible = False
            uiVerifyMessage.Visible = False
            uiPasswordOptionalLabel.Visible = False
        End If

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Handles the Click event of the <see cref="uiCancel"/> control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Handles the Click event of the <see cref="uiOK"/> control.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click

        ' The dialog result is based on the valid dialog result path - OK
        '  For the set password: is always OK
        '  For verify password: OK only when the password matches or Cancel is false (part of verification process)
        '  For the remove password: OK only when the password matches
        '  It is every great possibility that the user may hit Cancel and try to disgruntle the process

        ' Determine the mode of the password form - set or reset
        '  or just verify the password.  Process each differently.
        If (_formMode = PasswordMode.SetPassword) Then
            ' SET PWD
            '  The user is trying to set the password, this
            '  is the first time the user is setting the password on this
            '  logic diagram.  Set the password immediately and
            '  issue a dialog result that is OK for processing.

            ' store the password away for further processing internally
            '  this may be a FirstTime password or a verified password
            '  if this is a resetting of the password
            Dim userPassword As String
            userPassword = GenerateDocumentPassword(uiPassword.Text.Trim(), _graphDoc.Name)

            ' The user may need to verify his/her password... check for FirstTime
            If (userPassword = GenerateDocumentPassword(String.Empty, _graphDoc.Name)) Then
                ' The user is setting the password for the FIRST TIME, 
                '  and did NOT enter a password.  Ok, act accordingly,
                '  the logic diagram will be protected and the user
                '  can enter the password, but not re-enter or verify later.
                _graphDoc.LogicDocumentProtected = True
                _graphDoc.LogicDocumentPassword = userPassword
                ' Setting the Undo Manager on the graph doc to mark the document
                '  as modified... re-using the entered password (blank in this case) 
                '  so the undo action does not need remember anything in memory (just the setting)
                _graphDoc.UndoManager = New GoUndoManager
                _graphDoc.IsModified = True
                Me.DialogResult = DialogResult.OK
            Else
                ' The user is entering a specific password for the FIRST TIME 
                '  So, verify the password before setting it on the document.

                Dim verifyPassword As LogicDocumentPassword
                verifyPassword = New LogicDocumentPassword(PasswordMode.VerifyPassword, _graphDoc)
                Dim verifyPasswordResult As DialogResult
                verifyPasswordResult = verifyPassword.ShowDialog()

                If (verifyPasswordResult = Windows.Forms.DialogResult.Cancel) Then
                    ' Aborted verification -- Cancel!
                    Me.uiPassword.Focus()
                ElseIf (userPassword = verifyPassword.Password) Then
                    ' User verification was successful with the secondary form, setting password and OK'ed dialog result
                    _graphDoc.LogicDocumentProtected = True
                    _graphDoc.LogicDocumentPassword = userPassword
                    ' Setting the Undo Manager on the graph doc to mark the document
                    '  as modified... re-using the entered password so the undo action does not 
                    '  need to remember anything in memory (just the setting)
                    _graphDoc.UndoManager = New GoUndoManager
                    _graphDoc.IsModified = True
                    Me.DialogResult = DialogResult.OK
                Else
                    ' The password verification process ended unsuccessful - User did not verify properly
                    '  Let the user know and inhibit the setting of the password
                    Windows.Forms.MessageBox.Show(MLString.ml_string(464, "Verification password is not identical."), MLString.ml_string(465, "Password Verify Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.uiPassword.Focus()
                End If

                ' Destroy the verify password form to get clean for exit
                verifyPassword.Dispose()
                verifyPassword = Nothing
            End If
        ElseIf (_formMode = PasswordMode.VerifyPassword) Then
            ' VERIFY PWD
            '  The user has set the password and the user wants to verify the
            '  password.  Store the password in the password property (via FormMode)
            '  to avoid the problem of the first set being the right password coming
            '  in from a resetting and not actually verifying what gets entered.
            '  This prevents a hack and forces a verify of a un-verified password set.

            ' Place the password into memory... 
            '  even if it is wrong because the original calling user
            '  will check the integrity of the password. 
            _password = GenerateDocumentPassword(uiPassword.Text.Trim(), _graphDoc.Name)
            Me.DialogResult = DialogResult.OK
        Else
            ' REMOVE PWD
            '  The user is trying to remove the password from the logic diagram.

            ' Generate the password against the graph document name and take a shot at it...

            Dim newPassword As String = GenerateDocumentPassword(uiPassword.Text.Trim(), _graphDoc.Name)

            If (newPassword = _graphDoc.LogicDocumentPassword) Then
                ' The password is correct!  Unlock it.
                _graphDoc.LogicDocumentPassword = String.Empty
                _graphDoc.LogicDocumentProtected = False
                Me.DialogResult = DialogResult.OK
            Else
                ' The password is not correct!  
                '  Tell the user to try something else...
                '  Do NOT unlock document
                '  Set dialog result to cancel so no changes or situations occur
                Me.Opacity = 0
                Windows.Forms.MessageBox.Show(MLString.ml_string(466, "The password you supplied is incorrect.  Verify that the CAPS LOCK key is off and be sure to use the correct capitalization."), MLString.ml_string(467, "Password Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Opacity = 100
                Me.uiPassword.Focus()
            End If
        End If


    End Sub
#End Region

#Region " MD5 Generator "

    ''' <summary>
    ''' Generates an MD5 password based on the incoming data string
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GenerateMD5Password(ByVal data As String) As String
        ' Create a new Encoder
        Dim e As New System.Text.UTF8Encoding()

        ' Convert the string into a byte[]
        Dim bytedata As Byte() = e.GetBytes(data)

        Dim md5 As New System.Security.Cryptography.MD5CryptoServiceProvider

        ' Encrypt the byte[] into a new byte[]
        Dim hash As Byte() = md5.ComputeHash(bytedata)

        ' Convert back into a string
        Dim sb As System.Text.StringBuilder
        sb = New System.Text.StringBuilder

        For Each b As Byte In hash
            sb.Append(String.Format("{0:X2}", b))
        Next b

        Return sb.ToString
    End Function

#End Region

End Class
