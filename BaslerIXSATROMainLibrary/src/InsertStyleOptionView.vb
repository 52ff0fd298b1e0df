' Shows a small input form where the user types an option code, and accepts it only if it exactly
' matches an entry in the list passed to the constructor. When the form loads, the text box is
' limited to the length of the first valid option. Keystrokes are filtered so that only letters,
' digits and control keys reach the box. OK closes the form with DialogResult.OK only on a match,
' after which the caller reads EnteredOption.
Imports System.Collections.Generic

Public Class InsertStyleOptionView


    Private _validOptions As List(Of String)

    Public ReadOnly Property EnteredOption As String
        Get
            Return uiOptionText.Text
        End Get
    End Property

    Public Sub New(ByVal validOptions As List(Of String))
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _validOptions = validOptions
    End Sub

    Private Sub InsertStyleOptionView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Utilities.FormUtils.CenterChildFormInOwner(Me, Me.Owner, False)
        If (_validOptions.Count > 0) Then
            ' The length limit comes from the first entry alone, e.g. a first option "AB12" allows
            ' 4 characters; an empty list leaves the box's default limit.
            uiOptionText.MaxLength = _validOptions(0).Length
        End If
    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
        ' List.Contains uses the default string comparer, so the match is case-sensitive.
        If (Not _validOptions.Contains(uiOptionText.Text)) Then
            Me.ErrorProvider.SetError(Me.uiOptionText, "")
            Me.ErrorProvider.SetError(Me.uiOptionText, MLString.ml_string(4823, "Invalid Option"))
        Else
            Me.ErrorProvider.SetError(Me.uiOptionText, "")
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub uiOptionText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiOptionText.KeyPress
        ' Letters of either case pass; digits and control keys such as Backspace also pass, except
        ' Enter, which is swallowed so the box never receives it.
        If (Not e.KeyChar.ToString().ToUpper() Like "[A-Z]") Then
            If (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                If (e.KeyChar = vbCr) Then 'enter key pressed
                    e.Handled = True
                End If
            Else
                e.Handled = True
            End If
        End If

    End Sub
End Class
