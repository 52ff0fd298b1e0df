Imports System.Windows.Forms

''' <summary>
''' Shared helpers for numeric text boxes. All symbols come from the current culture, so the filter
''' follows the user's regional settings.
''' </summary>
Public Class NumericTextBoxHandler
    ''' <summary>
    ''' Preported key press implementation for textboxes on the
    ''' KeyPress event.
    ''' </summary>
    Public Shared Sub OnKeyPress(ByVal txt As String, _
                                 ByVal e As KeyPressEventArgs, _
                                 ByVal allowNeg As Boolean, _
                                 ByVal allowDec As Boolean, _
                                 Optional bSpaceOk As Boolean = True)
        'Check to see if the key pressed is consistent with numeric values
        Dim formatInfo As System.Globalization.NumberFormatInfo = _
           System.Globalization.CultureInfo.CurrentCulture.NumberFormat
        Dim symbolDec As String = formatInfo.NumberDecimalSeparator
        Dim symbolGrp As String = formatInfo.NumberGroupSeparator
        Dim symbolNeg As String = formatInfo.NegativeSign
        Dim strKey As String = e.KeyChar.ToString()

        ' Setting e.Handled drops the key. Digits and the group separator always pass this block.
        ' Backspace also passes. Any other key is dropped unless spaces are allowed and the key is
        ' a space.
        If (Not (Char.IsDigit(e.KeyChar))) Then
            If (strKey.Equals(symbolDec)) Then
                If Not (allowDec) OrElse txt.Contains(symbolDec) Then e.Handled = True
                Return
            ElseIf Not (strKey.Equals(symbolGrp)) Then
                If (strKey.Equals(symbolNeg)) Then
                    If Not (allowNeg) OrElse txt.Contains(symbolNeg) Then e.Handled = True
                    Return
                ElseIf (e.KeyChar <> vbBack) Then    ' If not a back key -> kill input
                    If Not bSpaceOk Then
                        e.Handled = True            'Field not allowing spaces
                    Else
                        ' Field allowing spaces: only a space gets through
                        If e.KeyChar <> " "c Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If

        'Filters out pressing the negative or decimal multiple times (after the first one)
        If (strKey.Equals(symbolDec) And txt.Contains(symbolDec.ToString()) Or _
            strKey.Equals(symbolNeg) And txt.Contains(symbolNeg.ToString())) Then
            ' txt is the text before this key lands, so a second decimal or negative sign is
            ' dropped even when allowed. And binds tighter than Or, so each symbol pairs with its
            ' own Contains check.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Simply displays an error message if the current value in the
    ''' textbox control is not within the specified range
    ''' </summary>
    Public Shared Function ValidateRange(ByVal ctrl As TextBox, _
                                         ByVal Min As Single, _
                                         ByVal Max As Single) As Boolean
        'Version 1.24c changed the limit check from "<=" to "<"  This changes all uses of this function.
        If CSng(ctrl.Text) < (Min - 0.0000000001) Or CSng(ctrl.Text) > (Max + 0.0000000001) Then
            ' The bounds are inclusive. CSng throws on empty or non-numeric text, so callers must
            ' check the text first. A passing value resets the background to White, replacing any
            ' other colour set before.
            ctrl.BackColor = System.Drawing.Color.OrangeRed
            Return False
        Else
            ctrl.BackColor = Color.White
            Return True
        End If

    End Function
End Class 'NumericTextBoxHandler
