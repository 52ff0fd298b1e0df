Partial Public Class BaslerEnhancedGroupBoxBase
    Inherits GroupBox

    Private _rbCheckInit As Boolean = False
    Private _isRadioButtonContainer As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' Finds the maximum bottom (including the bottom margin) of all the controls on the
    ''' container, adds the top and bottom padding of the container plus 4 pixels, then
    ''' sizes the groupbox to that height.
    ''' </summary>
    Public Sub RecalcHeight()
        Dim bottom As Integer = 0
        Dim ctrl As Control
        Dim txtHeight As Integer

        ' This is a fixed allowance under the lowest child. For example, a bottom of 120 with top
        ' and bottom padding of 3 gives a client height of 130.
        txtHeight = 4

        ' Every child in Controls counts, hidden ones included. With no children the height is
        ' just the padding plus 4.
        For Each ctrl In Me.Controls
            If ctrl.Bottom + ctrl.Margin.Bottom > bottom Then
                bottom = ctrl.Bottom + ctrl.Margin.Bottom
            End If
        Next
        Me.ClientSize = New Size(Me.Width, Me.Padding.Top + bottom + Me.Padding.Bottom + txtHeight)
        Me.Refresh()
    End Sub

    Private Delegate Sub SetTextDelegate(ByVal text As String)

    ''' <summary>
    ''' Override of the Text property of the group box so that the font can automatically
    ''' be changed. silly hack.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            SetText(value)
        End Set
    End Property

#Region "Container control methods"
    ''' <summary>
    ''' Get the minimum width of this groupbox.  It needs to be at least
    ''' wide enough that the text is displayed.
    ''' </summary>
    Protected Function GetMinWidth() As Integer
        Return Basler.Utilities.FormUtils.GetGroupBoxTitleWidth(Me)
    End Function
#End Region

#Region "Helper Methods"
    ''' <summary>
    ''' Helper routine to set the text within the UI thread.
    ''' </summary>
    ''' <param name="text">The new caption.</param>
    Private Sub SetText(ByVal text As String)

        ' Unchanged text returns early, so no cross-thread Invoke happens for a no-op.
        If text <> MyBase.Text Then

            ' Called from another thread, this re-runs on the UI thread through Invoke, which
            ' blocks the caller until it finishes.
            If Me.InvokeRequired Then
                Me.Invoke(New SetTextDelegate(AddressOf SetText), New Object() {text})
            Else
                MyBase.Text = text
            End If
        End If
    End Sub

    ''' <summary>
    ''' In order to reduce tabs throughout the UI, determines if a BaslerEnhancedGroupBox contains radiobuttons.
    ''' This assumes that if a container has a RadioButton as a control than it should be legacy ordered
    ''' </summary>
    Public Function IsRadioButtonContainer() As Boolean
        ' The answer is computed once and cached. Radio buttons added after the first call are not
        ' seen.
        If (Not _rbCheckInit) Then
            _rbCheckInit = True 'only init once due to the fact that the changing of the tab index at runtime is expensive 

            ' Only direct children are checked. A radio button inside a nested container does not
            ' count.
            For Each ctrl As Control In Me.Controls
                If TypeOf ctrl Is RadioButton Then
                    _isRadioButtonContainer = True
                    Return True
                End If
            Next
        Else
            Return _isRadioButtonContainer
        End If

        Return False
    End Function

#End Region

End Class
