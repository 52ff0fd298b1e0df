Imports System.Windows.Forms

''' <summary>
''' Keeps text boxes numeric by storing the last accepted text per control and reverting to it when
''' an edit does not parse. The Allow flags apply to every control one instance serves.
''' </summary>
Public Class NumericTextBoxInputManager

    ''' <summary>
    ''' Flags for various situations
    ''' </summary>
    Public AllowBlanks As Boolean = True
    ''' <summary>
    ''' Flags for various situations
    ''' </summary>
    Public AllowNegative As Boolean = True
    ''' <summary>
    ''' Flags for various situations
    ''' </summary>
    Public AllowDecimal As Boolean = True
    ''' <summary>
    ''' Caret position saved before an edit and restored after a revert.
    ''' </summary>
    Private _selStart As Integer = 0
    ''' <summary>
    ''' This keeps track of the current state. We're using this
    ''' field to determine when to IGNORE a text change.
    ''' </summary>
    Private _IgnoreTextChanged As Boolean
    ''' <summary>
    ''' Dictionary of controls to previous strings
    ''' </summary>
    ''' <remarks>This is used to maintain the last text</remarks>
    Private _tbDict As New Dictionary(Of Control, String)

    ''' <summary>
    ''' Sets the text state - use this method if you
    ''' want to set the control with text OUTSIDE of KeyUp
    ''' </summary>
    ''' <param name="sender"></param>
    Public Sub SetText(ByVal sender As System.Object)
        _IgnoreTextChanged = True
        Dim ctrl As Control = DirectCast(sender, Control)
        If (_tbDict.ContainsKey(ctrl)) Then
            _tbDict(ctrl) = ctrl.Text
        Else
            _tbDict.Add(ctrl, ctrl.Text)
        End If
        _IgnoreTextChanged = False
    End Sub

    ''' <summary>
    ''' The key is filtered first. The text is then stored as it was before the key lands, and a
    ''' later revert returns to that text. The TextBox cast throws for other control types.
    ''' </summary>
    Public Sub KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim ctrl As Control = CType(sender, Control)
        ' The selected text is replaced by the key, so it is left out of the symbol checks.
        Dim box As TextBox = CType(ctrl, TextBox)
        NumericTextBoxHandler.OnKeyPress(box.Text.Remove(box.SelectionStart, box.SelectionLength), e, AllowNegative, AllowDecimal)
        SetText(ctrl)
        _selStart = CType(ctrl, TextBox).SelectionStart
    End Sub

    ''' <summary>
    ''' Performs all needed validation. Returns true if the input is valid content.
    ''' if the format is not valid; returns false!
    ''' </summary>
    ''' <param name="sender"></param>
    Public Function KeyUp(ByVal sender As System.Object) As Boolean
        Try

            Dim ctrl As Control = DirectCast(sender, Control)

            Dim formatInfo As System.Globalization.NumberFormatInfo = System.Globalization.CultureInfo.CurrentCulture.NumberFormat
            Dim symbolDec As String = formatInfo.NumberDecimalSeparator
            Dim symbolNeg As String = formatInfo.NegativeSign

            'Otherwise text gets blanked out
            Dim bPartialEntryAllowed As Boolean = False

            ' A lone "-", "." or "-." does not parse but is the start of a number. These are
            ' accepted and stored so typing can go on, e.g. "-" then "5" gives "-5".
            If (AllowNegative And ctrl.Text.Trim() = symbolNeg.ToString()) Then
                bPartialEntryAllowed = True
            End If

            If (AllowDecimal And ctrl.Text.Trim() = symbolDec.ToString()) Then
                bPartialEntryAllowed = True
            End If

            If (AllowDecimal And AllowNegative And ctrl.Text.Trim() = (symbolNeg.ToString() + symbolDec.ToString())) Then
                bPartialEntryAllowed = True
            End If

            ' Case 1088 - code the control to accept an empty string as a blank
            If (String.IsNullOrEmpty(ctrl.Text.Trim()) And AllowBlanks) Then
                bPartialEntryAllowed = True
            End If

            If (bPartialEntryAllowed) Then
                SetText(ctrl)
                Return True
            End If

            ' The flag makes the TextChanged raised by the reverting assignment return at once
            ' instead of running this check again. With no stored text the box is cleared.
            If (Not IsTextNumeric(ctrl.Text)) Then

                _IgnoreTextChanged = True
                If _tbDict.ContainsKey(ctrl) Then
                    'Revert back to original
                    ctrl.Text = _tbDict(ctrl)
                    Try ' Case 3919
                        ' A failure while restoring the caret is ignored, and the revert stands.
                        CType(ctrl, TextBox).SelectionStart = _selStart
                    Catch ex As Exception
                        ' do nothing - if the textbox handles _selStart will be incremented if it gets past PrevSelStart + 1
                    End Try
                Else
                    ctrl.Text = String.Empty
                End If
                _IgnoreTextChanged = False
                Return False
            End If

            SetText(ctrl)
            Return True
        Catch ex As Exception
            ' No nothing!
        Finally
            ' The flag is cleared even when an exception escapes. Any exception makes KeyUp return
            ' False.
            _IgnoreTextChanged = False
        End Try
        Return False
    End Function

    Public Sub TextChanged(ByVal sender As Object)
        Try
            If (_IgnoreTextChanged) Then
                ' we have explicitly choosen to ignore this
                ' text change 
                Return
            End If

            ' Runs the same check as KeyUp, so pasted or code-set text is also caught. It is
            ' skipped while a revert is in progress.
            KeyUp(sender)
            Return

        Catch ex As Exception
            ' No nothing!
        End Try
    End Sub

    Public Overloads Function IsTextNumeric(ByVal sender As Object) As Boolean
        Return IsTextNumeric(CType(sender, Control).Text)
    End Function

    Public Overloads Function IsTextNumeric(ByVal txt As String) As Boolean

        Try
            Dim dVal As Double = 0.0
            ' Uses the current culture with Float and AllowThousands styles, so "1,000" and
            ' surrounding spaces pass where ',' is the group separator.
            If Double.TryParse(txt, dVal) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class 'NumericTextBoxInputManager
