' Shows a modal message dialog with a message, a details text box, an icon and up to three
' buttons. Initialize must run before the form is shown: it stores the button set and the
' size-to-fit flag, labels or hides the three buttons, and picks a system icon. Each click handler
' records which button was pressed and uses the stored button set to turn it into a DialogResult
' before closing. The Closing handler turns any close without a button press into Cancel. The
' Shown handler can grow the window to fit the details text and then recenter it.
Imports System.ComponentModel
Imports CISL = Basler.Utilities

''' <summary>
''' Implements a subset of the MessageBox Windows messagebox 
''' </summary>
Public Class CustomMessageBox
    Inherits Form

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.Utilities.CustomMessageBox")

    ''' <summary>
    ''' Stays None until a click handler runs, so Closing can tell a button close from any other way
    ''' of closing the form.
    ''' </summary>
    Private _buttonPressed As ButtonPressed = ButtonPressed.None
    ''' <summary>
    ''' Set by Initialize; the click handlers read it to turn a button position into a DialogResult.
    ''' The default OK matches the layout that InitButtons gives an unlisted value.
    ''' </summary>
    Private _buttons As MessageBoxButtons = MessageBoxButtons.OK
    ''' <summary>
    ''' Read only by the Shown handler.
    ''' </summary>
    Private _sizeToFitDetails As Boolean

    ''' <summary>
    ''' Used to indicate which button on the messagebox was pressed
    ''' </summary>
    Public Enum ButtonPressed
        ''' <summary>
        ''' Values name a button's position, not its meaning; the meaning depends on the stored
        ''' button set.
        ''' </summary>
        None
        Button1
        Button2
        Button3
    End Enum

    ''' <summary>
    ''' Initializes a new instance of the <see cref="CustomMessageBox"/> class.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Customize the form.
    ''' </summary>
    Friend Sub Initialize(message As String, messageDetails As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, wrapMessageDetails As Boolean,
                          Optional sizeToFitDetails As Boolean = True)
        uiMessage.Text = message
        Me.Text = caption
        uiMessageDetails.Text = messageDetails
        uiMessageDetails.WordWrap = wrapMessageDetails
        _buttons = buttons
        _sizeToFitDetails = sizeToFitDetails

        ' Buttons are set up from the parameter, which is the same value just stored in _buttons.
        InitButtons(buttons)
        InitIcon(icon)
    End Sub

    ''' <summary>
    ''' Initializes the messagebox buttons.
    ''' </summary>
    Private Sub InitButtons(buttons As MessageBoxButtons)

        ' Two-button sets use buttons 1 and 3 and hide button 2. The click handlers assume exactly
        ' this layout when they map a press to a DialogResult.
        Select Case buttons

            Case MessageBoxButtons.OKCancel
                uiButton1.Text = MLString.ml_string(3, "OK")
                uiButton2.Visible = False
                uiButton3.Text = MLString.ml_string(34, "Cancel")

            Case MessageBoxButtons.YesNo
                uiButton1.Text = MLString.ml_string(35, "Yes")
                uiButton2.Visible = False
                uiButton3.Text = MLString.ml_string(36, "No")

            Case MessageBoxButtons.YesNoCancel
                uiButton1.Text = MLString.ml_string(35, "Yes")
                uiButton2.Text = MLString.ml_string(36, "No")
                uiButton3.Text = MLString.ml_string(34, "Cancel")

            Case MessageBoxButtons.RetryCancel
                uiButton1.Text = MLString.ml_string(37, "Retry")
                uiButton2.Visible = False
                uiButton3.Text = MLString.ml_string(34, "Cancel")

            Case MessageBoxButtons.AbortRetryIgnore
                uiButton1.Text = MLString.ml_string(38, "Abort")
                uiButton2.Text = MLString.ml_string(37, "Retry")
                uiButton3.Text = MLString.ml_string(39, "Ignore")

            ' Covers OK and any other value: only the middle button is shown, labelled OK.
            Case Else
                uiButton1.Visible = False
                uiButton2.Text = MLString.ml_string(3, "OK")
                uiButton3.Visible = False

        End Select
    End Sub

    ''' <summary>
    ''' Initializes the messagebox icon.
    ''' </summary>
    Private Sub InitIcon(icon As MessageBoxIcon)

        ' Hand/Error and Asterisk/Information are aliases with equal enum values, so listing both
        ' names is harmless. None falls to Case Else and still shows an icon.
        Select Case icon
            Case MessageBoxIcon.Hand, MessageBoxIcon.Error
                uiPictureBox.Image = SystemIcons.Error.ToBitmap
            Case MessageBoxIcon.Asterisk, MessageBoxIcon.Information
                uiPictureBox.Image = SystemIcons.Asterisk.ToBitmap
            Case MessageBoxIcon.Question
                uiPictureBox.Image = SystemIcons.Question.ToBitmap
            Case MessageBoxIcon.Exclamation, MessageBoxIcon.Warning
                uiPictureBox.Image = SystemIcons.Exclamation.ToBitmap
            Case Else
                uiPictureBox.Image = SystemIcons.Information.ToBitmap
        End Select
    End Sub

    ''' <summary>
    ''' Button 1 is visible only for OKCancel, YesNo, YesNoCancel, RetryCancel and AbortRetryIgnore;
    ''' for example, YesNo maps it to Yes.
    ''' </summary>
    Private Sub uiButton1_Click(sender As Object, e As EventArgs) Handles uiButton1.Click
        _buttonPressed = ButtonPressed.Button1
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
        ' Close also ends a non-modal Show, where setting DialogResult alone does not close the
        ' form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Button 2 is visible for OK and for any unlisted set, and for YesNoCancel and
    ''' AbortRetryIgnore.
    ''' </summary>
    Private Sub uiButton2_Click(sender As Object, e As EventArgs) Handles uiButton2.Click
        _buttonPressed = ButtonPressed.Button2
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

    ''' <summary>
    ''' For OKCancel, YesNoCancel and RetryCancel, button 3 falls to Case Else and returns Cancel.
    ''' </summary>
    Private Sub uiButton3_Click(sender As Object, e As EventArgs) Handles uiButton3.Click
        _buttonPressed = ButtonPressed.Button3
        Select Case _buttons
            Case MessageBoxButtons.AbortRetryIgnore
                Me.DialogResult = Windows.Forms.DialogResult.Ignore

            Case MessageBoxButtons.YesNo
                Me.DialogResult = Windows.Forms.DialogResult.No

            Case Else
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
        Me.Close()
    End Sub

    Private Sub CustomMessageBox_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Closing also fires after a button's Close, so this guard keeps the result that the click
        ' handler set.
        If _buttonPressed = ButtonPressed.None Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Resizes the dialog to fit the details text.
    ''' </summary>
    Private Sub CustomMessageBox_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If _sizeToFitDetails Then
            ' Records the margin between the details box and the window edges, so the resized
            ' window keeps it. For example, a window 500 high with the details bottom at 420 gives
            ' a bottom margin of 80.
            Dim detailsPadding = New Padding() With {.Bottom = Me.Size.Height - uiMessageDetails.Bottom,
                                                     .Right = Me.Size.Width - uiMessageDetails.Right}

            ' The largest area the text may use without the window exceeding MaximumSize. For
            ' example, a maximum height of 800, a top of 100 and a margin of 80 leave 620.
            Dim maxCrop = New SizeF() With {.Height = Me.MaximumSize.Height - uiMessageDetails.Top - detailsPadding.Bottom,
                                            .Width = Me.MaximumSize.Width - uiMessageDetails.Left - detailsPadding.Right}

            Using g = Me.CreateGraphics
                ' Passing a layout size makes MeasureString wrap to that width and cap the height.
                Dim textSize = g.MeasureString(uiMessageDetails.Text, uiMessageDetails.Font, maxCrop)

                With uiMessageDetails
                    ' Adds room for a scrollbar, but Max never shrinks the box. For example, text
                    ' 300 wide plus a 17-pixel scrollbar stays at a current width of 400, while
                    ' text 450 wide grows it to 467.
                    Dim extraWidth = CType(Math.Max(textSize.Width + SystemInformation.VerticalScrollBarWidth, .Width), Integer)
                    Dim extraHeight = CType(Math.Max(textSize.Height + SystemInformation.HorizontalScrollBarHeight, .Height), Integer)

                    ' The window size is the box offset plus its new size plus the saved margin.
                    Dim windowHeight = .Top + extraHeight + detailsPadding.Bottom
                    Dim windowWidth = .Left + extraWidth + detailsPadding.Right

                    ' BoundsSpecified.Size applies only the width and height, so the 0,0 location
                    ' is ignored.
                    SetBounds(0, 0, windowWidth, windowHeight, BoundsSpecified.Size)

                    ' Resizing keeps the top-left corner fixed, so the window is recentered over
                    ' its owner, or on the desktop when it has none.
                    If Me.Owner IsNot Nothing Then
                        FormUtils.CenterChildFormInOwner(Me, Me.Owner, False)
                    Else
                        FormUtils.CenterInDesktop(Me)
                    End If
                End With
            End Using

        End If
    End Sub
End Class
