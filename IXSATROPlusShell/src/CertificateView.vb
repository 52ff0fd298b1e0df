Imports System.Windows.Forms
Imports System.Security

Public Class CertificateView

    'Add events specific to source of client generation
    Public Event Generate()
    Public Event Cancel()

    Private Sub Password_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles uiPassword.PreviewKeyDown, uiConfirm.PreviewKeyDown
        Dim txb As TextBox = CType(sender, TextBox)
        ' Tag must hold a SecureString before any key arrives, or the calls below throw.
        Dim ss As SecureString = CType(txb.Tag, SecureString)
        ' Delete raises no KeyPress, so it is mirrored here before the box changes its text.
        If e.KeyCode = Keys.Delete Then
            If txb.SelectionLength = txb.Text.Length Then 'All text will be deleted  
                ss.Clear()
            ElseIf txb.SelectionLength > 0 Then 'This part of text will be deleted
                For i As Integer = 0 To txb.SelectionLength - 1
                    ' Removing at the same index works because each removal shifts later
                    ' characters left; start 2, length 3 removes the original 2, 3 and 4.
                    ss.RemoveAt(txb.SelectionStart)
                Next
            Else 'A single character will be deleted
                If txb.SelectionStart < txb.Text.Length Then
                    ss.RemoveAt(txb.SelectionStart)
                End If
            End If
        End If
    End Sub

    Private Sub Password_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiPassword.KeyPress, uiConfirm.KeyPress
        Dim txb As TextBox = CType(sender, TextBox)
        Dim ss As SecureString = CType(txb.Tag, SecureString)
        If e.KeyChar = ControlChars.Back Then 'backspace
            If txb.SelectionLength = 0 Then 'no selection: the character before the caret, none at position 0
                If txb.SelectionStart > 0 Then ss.RemoveAt(txb.SelectionStart - 1)
            ElseIf txb.SelectionLength > 0 Then 'Multiple characters selected
                For i As Integer = 0 To txb.SelectionLength - 1
                    ss.RemoveAt(txb.SelectionStart)
                Next
            End If
        ElseIf Not Char.IsControl(e.KeyChar) And Not Char.IsHighSurrogate(e.KeyChar) And Not Char.IsLowSurrogate(e.KeyChar) Then
            'If text is selected then all the characters in the selection should be removed from the secure string
            If txb.SelectionLength > 0 Then
                For i As Integer = 0 To txb.SelectionLength - 1
                    ss.RemoveAt(txb.SelectionStart)
                Next
            End If
            If txb.SelectionStart = ss.Length Then 'Append Character when the caret is at the end
                ss.AppendChar(e.KeyChar)
            Else
                ss.InsertAt(txb.SelectionStart, e.KeyChar)
            End If
            'Update Character with *
            e.KeyChar = "*"c
        Else 'Control and surrogate characters are not processed in secure string
            ' Dropping the key keeps the box and the secure string the same length.
            e.Handled = True
        End If
    End Sub

    Private Sub uiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSave.Click
        RaiseEvent Generate()
    End Sub

    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
        RaiseEvent Cancel()
    End Sub

End Class
