' Manages numbered email blocks, each made of Mode, To, CC and Subject controls named "Email<n>…".
' Whenever a Mode combo changes, and for every Mode combo found after the controls are updated,
' that block's To, CC and Subject controls are enabled unless the mode is Disabled. During
' validation, To and CC values are checked against a regular expression, and blank text is stored
' as "0".
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class EmailController
    Inherits BaseSettingsController

    Public Enum EmailPriority
        Disabled = 0
        Normal
        High
    End Enum

    ''' <summary>
    ''' The local part allows letters, digits, underscore, hyphen and dot. The domain is either a
    ''' bracketed three-number prefix or dotted labels, and it must end in 2 to 4 letters or 1 to 3
    ''' digits, with an optional closing bracket.
    ''' </summary>
    Private Const EMAIL_PATTERN As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"
    ''' <summary>
    ''' Stands for "no address". Blank input is replaced with this value, and it passes validation.
    ''' </summary>
    Private Const EMPTY_EMAIL As String = "0"
    Private Const MODECONTROLNAME As String = "Email{0}Mode"
    Private Const TOCONTROLNAME As String = "Email{0}To"
    Private Const CCCONTROLNAME As String = "Email{0}CC"
    Private Const SUBJECTCONTROLNAME As String = "Email{0}Subject"

    Public Sub New()
        MyBase.New()
    End Sub

    Private Sub EmailController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateControlsState(View.Controls)
    End Sub

    Private Sub checkEmailPriority(ByVal emailNumber As Integer, ByVal dependentSettings() As String)
        Dim setting As Boolean = True

        ' Mode index 0 (Disabled) turns off that block's To, CC and Subject controls; Normal or
        ' High turns them on.
        If GetSelectedIndex(String.Format(MODECONTROLNAME, emailNumber.ToString())) = EmailPriority.Disabled Then
            setting = False
        End If

        SetEnabled(dependentSettings, setting)
    End Sub

#Region "Overrides"

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim emailCtrl As Control = CType(sender, Control)
        Dim emailNum As Integer = GetEmailNumber(emailCtrl.Name)

        If emailCtrl.Name.Contains("Email") AndAlso emailCtrl.Name.Contains("Mode") Then
            checkEmailPriority(emailNum, {String.Format(TOCONTROLNAME, emailNum.ToString()), String.Format(CCCONTROLNAME, emailNum.ToString()), String.Format(SUBJECTCONTROLNAME, emailNum.ToString())})
        End If
    End Sub

    Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)
        Dim ctrl As Control = CType(sender, Control)

        ' An empty or single-space entry becomes "0" before validation, so the error check below
        ' skips it.
        If ctrl.Text = "" Or ctrl.Text = " " Then
            ctrl.Text = EMPTY_EMAIL
        End If

        ' Any earlier error is cleared first, so a control only shows an error while its current
        ' text fails.
        ShowErrorProvider(ctrl, "")

        If ctrl.Name.Contains("Email") Then
            If ctrl.Name.Contains("To") OrElse ctrl.Name.Contains("CC") Then
                If Not IsValidEmail(ctrl.Text) AndAlso ctrl.Text <> EMPTY_EMAIL Then
                    ShowErrorProvider(ctrl, ml_string(511, "Email address does not appear to be valid"))
                End If
            End If
        End If

    End Sub

#End Region

    Private Function GetEmailNumber(ByVal ctlName As String) As Integer
        Dim emailNum As String = "0"
        ' Index 5 is the first character after "Email". Digits are gathered from there, so
        ' "Email12Mode" gives "012", which converts to 12. If no digit follows, the result is 0.
        Dim i As Integer = 5

        Do While IsNumeric(ctlName.Substring(i, 1))
            emailNum = emailNum & ctlName.Substring(i, 1)
            i += 1
        Loop

        Return CInt(emailNum)
    End Function

    Private Function IsValidEmail(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, EMAIL_PATTERN)
    End Function

    ''' <summary>
    ''' Walks nested containers recursively, so Mode combos inside panels or groups also have their
    ''' dependent controls set to match the loaded mode.
    ''' </summary>
    Private Sub UpdateControlsState(ByVal controls As Control.ControlCollection)
        For Each ctrl As Control In controls
            If ctrl.Controls.Count > 0 Then
                UpdateControlsState(ctrl.Controls)
            End If

            If TypeOf ctrl Is BaslerComboBoxAndLabel AndAlso ctrl.Name.Contains("Email") AndAlso ctrl.Name.Contains("Mode") Then
                Dim emailNum As Integer = GetEmailNumber(ctrl.Name)
                checkEmailPriority(emailNum, {String.Format(TOCONTROLNAME, emailNum.ToString()), String.Format(CCCONTROLNAME, emailNum.ToString()), String.Format(SUBJECTCONTROLNAME, emailNum.ToString())})
            End If
        Next
    End Sub

End Class
