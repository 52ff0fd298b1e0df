' A three-button dialog that stands in for the standard message box and adds a separate details
' text area. Callers call Initialize before showing it. Initialize sets the texts, stores the
' button layout in _buttons, and relabels or hides the three buttons for that layout. Each click
' handler records which button was pressed, then reads _buttons to turn that button into the
' matching DialogResult before closing. The Closing handler uses that record to turn any close
' without a button click into Cancel.
Imports System.ComponentModel

Public Class CustomMessageBox

#Region " Enums "

    ''' <summary>
    ''' Identifies which physical button closed the dialog; None means it closed without any button
    ''' click.
    ''' </summary>
    Enum ButtonPressed : None : Button1 : Button2 : Button3 : End Enum

#End Region

#Region " Private Data "

    ''' <summary>
    ''' Stays None until a click handler sets it; CustomMessageBox_Closing checks it to decide
    ''' whether to force Cancel.
    ''' </summary>
    Private _buttonPressed As ButtonPressed = ButtonPressed.None
    ''' <summary>
    ''' Layout chosen in Initialize; the click handlers read it to map a button to a DialogResult,
    ''' so it must match the labels set by InitButtons. It stays OK if Initialize is never called.
    ''' </summary>
    Private _buttons As MessageBoxButtons = MessageBoxButtons.OK

#End Region

#Region " Private Sub Classes "
#End Region

#Region " Friend Methods "

    ''' <summary>
    ''' Must run before the form is shown. wrapMessageDetails controls whether uiMessageDetails
    ''' wraps long lines.
    ''' </summary>
    Friend Sub Initialize(ByVal message As String, ByVal messageDetails As String, ByVal caption As String, _
                            ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal wrapMessageDetails As Boolean)
        uiMessage.Text = message
        Me.Text = caption
        uiMessageDetails.Text = messageDetails
        uiMessageDetails.WordWrap = wrapMessageDetails
        ' Stored before InitButtons so the click handlers later see the same layout the labels
        ' were built from.
        _buttons = buttons
        InitButtons(buttons)
        InitIcon(icon)
    End Sub

#End Region

#Region " Private properties "
#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Two-choice layouts use the outer buttons 1 and 3 and hide button 2; three-choice layouts use
    ''' all three in order. Labels come from MLString.ml_string, with English text passed as the
    ''' second argument.
    ''' </summary>
    Private Sub InitButtons(ByVal buttons As MessageBoxButtons)
        Select Case buttons
            Case MessageBoxButtons.OKCancel
                uiButton1.Text = MLString.ml_string(24, "OK")
                uiButton2.Visible = False
                uiButton3.Text = MLString.ml_string(25, "Cancel")
            Case MessageBoxButtons.YesNo
                uiButton1.Text = MLString.ml_string(425, "Yes")
                uiButton2.Visible = False
                uiButton3.Text = MLString.ml_string(424, "No")
            Case MessageBoxButtons.YesNoCancel
                uiButton1.Text = MLString.ml_string(425, "Yes")
                uiButton2.Text = MLString.ml_string(424, "No")
                uiButton3.Text = MLString.ml_string(25, "Cancel")
            Case MessageBoxButtons.RetryCancel
                uiButton1.Text = MLString.ml_string(426, "Retry")
                uiButton2.Visible = False
                uiButton3.Text = MLString.ml_string(25, "Cancel")
            Case MessageBoxButtons.AbortRetryIgnore
                uiButton1.Text = MLString.ml_string(427, "Abort")
                uiButton2.Text = MLString.ml_string(426, "Retry")
                uiButton3.Text = MLString.ml_string(428, "Ignore")
            ' Covers OK and any other layout: only the middle button stays visible, labelled OK.
            Case Else
                uiButton1.Visible = False
                uiButton2.Text = MLString.ml_string(24, "OK")
                uiButton3.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Sets the form's title-bar icon from the requested MessageBoxIcon; unmatched values, such as
    ''' None, get the Information icon.
    ''' </summary>
    Private Sub InitIcon(ByVal icon As MessageBoxIcon)
        Select Case icon
            Case MessageBoxIcon.Error, MessageBoxIcon.Stop
                Me.Icon = SystemIcons.Error
            Case MessageBoxIcon.Information
                Me.Icon = SystemIcons.Asterisk
            Case MessageBoxIcon.Stop
                Me.Icon = SystemIcons.Hand
            Case MessageBoxIcon.Question
                Me.Icon = SystemIcons.Question
            Case MessageBoxIcon.Warning
                Me.Icon = SystemIcons.Exclamation
            Case MessageBoxIcon.Exclamation
                Me.Icon = SystemIcons.Warning
            Case Else
                Me.Icon = SystemIcons.Information
        End Select
    End Sub

#End Region

#Region " Event Handlers "

    Private Sub uiButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiButton1.Click
        _buttonPressed = ButtonPressed.Button1
        ' Button 1 is the first choice of each layout, e.g. with YesNo it reads Yes and yields
        ' DialogResult.Yes.
        Select Case _buttons
            Case MessageBoxButtons.OKCancel
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case MessageBoxButtons.YesNoCancel, MessageBoxButtons.YesNo
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            Case MessageBoxButtons.RetryCancel
                Me.DialogResult = Windows.Forms.DialogResult.Retry
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = Windows.Forms.DialogResult.Abort
            Case Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
        Me.Close()
    End Sub

    Private Sub uiButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiButton2.Click
        _buttonPressed = ButtonPressed.Button2
        ' Button 2 is the only button for OK, and the middle choice for YesNoCancel (No) and
        ' AbortRetryIgnore (Retry).
        Select Case _buttons
            Case MessageBoxButtons.OK
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Case MessageBoxButtons.YesNoCancel
                Me.DialogResult = Windows.Forms.DialogResult.No
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = Windows.Forms.DialogResult.Retry
            Case Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
        Me.Close()
    End Sub

    Private Sub uiButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiButton3.Click
        _buttonPressed = ButtonPressed.Button3
        ' Button 3 is the last choice: No for YesNo, Ignore for AbortRetryIgnore, and Cancel for
        ' OKCancel, YesNoCancel and RetryCancel.
        Select Case _buttons
            Case MessageBoxButtons.YesNo
                Me.DialogResult = Windows.Forms.DialogResult.No
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = Windows.Forms.DialogResult.Ignore
            Case Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing through the title bar or Alt+F4 skips the click handlers, so _buttonPressed is still
    ''' None here and the result is forced to Cancel.
    ''' </summary>
    Private Sub CustomMessageBox_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If _buttonPressed = ButtonPressed.None Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

#End Region

End Class
