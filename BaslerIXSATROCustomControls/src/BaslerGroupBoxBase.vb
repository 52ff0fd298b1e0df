' Extends the standard group box with a height fitted to the lowest child, and a Text setter that
' marshals itself onto the control's thread. It also supplies the caption width, which derived
' containers use as their minimum width, and a cached check for radio-button children.
Imports Basler.Utilities

Public Class BaslerGroupBoxBase
    Inherits System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Marks that the radio-button scan has already run; _isRadioButtonContainer keeps its result.
    ''' </summary>
    Private _rbCheckInit As Boolean = False
    Private _isRadioButtonContainer As Boolean

    Private Delegate Sub SetTextDelegate(ByVal text As String)

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
    End Sub

    ''' <summary>
    ''' Resizes the group box so that it fits the lowest child control.
    ''' </summary>
    Public Sub RecalcHeight()
        Dim maxBottom As Integer = 0
        ' Fixed 4-pixel gap left below the lowest child.
        Dim extraSpace As Integer = 4

        For Each ctrl As Control In Me.Controls
            ' Each child's bottom margin counts toward the lowest edge. With no children,
            ' maxBottom stays 0 and the height is just padding plus 4.
            If ctrl.Bottom + ctrl.Margin.Bottom > maxBottom Then
                maxBottom = ctrl.Bottom + ctrl.Margin.Bottom
            End If
        Next

        ' Client height is top padding plus lowest edge plus bottom padding plus 4. For example,
        ' padding 10 and 5 with a child ending at 80 and margin 3 gives 10 + 83 + 5 + 4 = 102.
        Me.ClientSize = New Size(Me.Width, Me.Padding.Top + maxBottom + Me.Padding.Bottom + extraSpace)
        Me.Refresh()
    End Sub

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            SetText(value)
        End Set
    End Property

    Protected Function GetMinWidth() As Integer
        Return FormUtils.GetGroupBoxTitleWidth(Me)
    End Function

    Private Sub SetText(ByVal text As String)
        ' An unchanged caption is skipped. Off the UI thread, the call re-enters itself through
        ' Invoke and returns, so the base Text is set only on the control's own thread.
        If text <> MyBase.Text Then
            If Me.InvokeRequired Then
                Me.Invoke(New SetTextDelegate(AddressOf SetText), New Object() {text})
                Return
            End If
            MyBase.Text = text
        End If
    End Sub

    Public Function IsRadioButtonContainer() As Boolean
        ' Only the first call scans the children; later calls return the cached answer. Radio
        ' buttons added after that first call therefore do not change the result.
        If Not _rbCheckInit Then
            _rbCheckInit = True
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

End Class
