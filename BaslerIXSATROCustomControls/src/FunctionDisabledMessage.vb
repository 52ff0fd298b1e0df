Imports Basler.Utilities

''' <summary>
''' A warning message that gets displayed on top of a form if part of that form is available only
''' in the interactive session.
''' </summary>
''' <remarks></remarks>
Public Class FunctionDisabledMessage

    ''' <summary>
    ''' Creates a new instance of this class
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates a new instance of this class
    ''' </summary>
    ''' <param name="showHideButton">if true, a button is displayed that allows users to
    ''' hide the warning. If false, no button is displayed.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal showHideButton As Boolean)
        InitializeComponent()

        ' The parameterless constructor leaves the button as the designer sets it.
        uiHideButton.Visible = showHideButton
    End Sub

    ''' <summary>
    ''' Error message to be displayed to the user.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property ErrorMessage() As String
        Get
            Return _errorMessage
        End Get
        Set(ByVal value As String)
            ' The label is only written when the text actually changes.
            If value <> _errorMessage Then
                _errorMessage = value

                uiErrorMessage.Text = value
            End If
        End Set
    End Property
    Private _errorMessage As String

    ''' <summary>
    ''' When the Hide button is clicked, simply hide this control from the form
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiHideButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiHideButton.Click
        ' Only hides the control. Set Visible back to True to show it again.
        Me.Visible = False
    End Sub

    ''' <summary>
    ''' Adjust UI when anything changes in the text (spacing, text width, etc)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiHideButton_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiHideButton.TextChanged
        'unfortunately, the button's AutoSize property doesn't work (like it sizes to the AutoSize initial text property. the Right Margin
        'doesn't work either, as it gets erased when changing the text and Right Anchoring doesn't work either. So here, we're fooling
        'the margin and anchoring system by (very) ugly code. See below...
        uiHideButton.Width = FormUtils.MeasureTextWidth(uiHideButton, uiHideButton.Text) + 16
        ' The left margin pushes the button to the right edge. For example, control width 400,
        ' right margin 3 and button width 60 give a left margin of 337. This uses the width at the
        ' time the text changes, so resizing the control later does not move the button.
        uiHideButton.Margin = New Padding(Me.Width - uiHideButton.Margin.Right - uiHideButton.Width, uiHideButton.Margin.Top, uiErrorMessage.Margin.Right, uiHideButton.Margin.Bottom)
    End Sub
End Class
