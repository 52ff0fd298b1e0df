Friend Class LogicFindDialog

    Public Event FindClicked(ByVal searchString As String)
    Public Event FindNextClicked()

#Region " Methods "

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Raises event for when "find" should be done.
    ''' </summary>
    Private Sub Find()

        ' Any exception thrown by a handler is discarded here, so typing never shows an error.
        Try
            RaiseEvent FindClicked(Me.uiSearchString.Text)

        Catch
        End Try

    End Sub


    ''' <summary>
    ''' Hides form if esc is pressed. 
    ''' </summary>
    Private Sub LogicFindDialog_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' KeyPreview is on, so Escape reaches the form even while the text box has focus. Hiding
        ' keeps the instance and its text for reuse.
        If e.KeyCode = Windows.Forms.Keys.Escape Then

            e.Handled = True
            Me.Hide()

        End If

    End Sub

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Raises event for when "find next" should be done.
    ''' </summary>
    Private Sub uiFindNextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFindNextBtn.Click

        Try
            RaiseEvent FindNextClicked()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Me, ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Initiates a find when the text is changed. 
    ''' </summary>
    Private Sub uiSearchString_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSearchString.TextChanged

        ' Raises a search on every keystroke, including when the box is cleared, so handlers can
        ' receive an empty string.
        Find()

    End Sub

    ''' <summary>
    ''' Selects all of the text when displayed. 
    ''' </summary>
    Private Sub LogicFindDialog_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged

        If Me.Visible Then

            ' Selecting everything on each show lets the next typed search replace the previous
            ' one.
            Me.uiSearchString.SelectAll()

        End If

    End Sub

#End Region

End Class
