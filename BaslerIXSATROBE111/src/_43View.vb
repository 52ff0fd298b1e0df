''' <summary>
''' Turns clicks on five pairs of info and block buttons into tag writes sent through the
''' controller. Each click handler passes its matching _43Button and a zero-based index (0 to 4) to
''' one of two helpers. The helper picks a tag from AppCommonKeys using that index and the button's
''' current state. Initialize must run before any click, since the helpers use the controller it
''' stores.
''' </summary>
Public Class _43View
    Inherits MainLibrary.BaseMeterView
#Region "Members"
    ''' <summary>
    ''' Typed copy of the controller, kept so SendTagKey can be called without a cast; Nothing until
    ''' Initialize runs.
    ''' </summary>
    Private _controller As _43Controller

#End Region

    Public Overrides Sub Initialize(controller As MainLibrary.BaseController)
        ' The argument must really be a _43Controller, or this implicit conversion throws an
        ' InvalidCastException.
        _controller = controller
        MyBase.Controller = controller
    End Sub


#Region "Button Press Event Handlers"

    ''' <summary>
    ''' Button n maps to index n minus 1, so button 1 uses index 0 with ui43Button; the block
    ''' handlers below use the same mapping.
    ''' </summary>
    Private Sub uiInfoButton1_Click(sender As Object, e As EventArgs) Handles uiInfoButton1.Click
        InfoButtonClick_Handler(ui43Button, 0)

    End Sub

    Private Sub uiInfoButton2_Click(sender As Object, e As EventArgs) Handles uiInfoButton2.Click
        InfoButtonClick_Handler(ui143Button, 1)

    End Sub

    Private Sub uiInfoButton3_Click(sender As Object, e As EventArgs) Handles uiInfoButton3.Click
        InfoButtonClick_Handler(ui243Button, 2)


    End Sub

    Private Sub uiInfoButton4_Click(sender As Object, e As EventArgs) Handles uiInfoButton4.Click
        InfoButtonClick_Handler(ui343Button, 3)

    End Sub


    Private Sub uiInfoButton5_Click(sender As Object, e As EventArgs) Handles uiInfoButton5.Click
        InfoButtonClick_Handler(ui443Button, 4)

    End Sub

    Private Sub uiBlockButton1_Click(sender As Object, e As EventArgs) Handles uiBlockButton1.Click
        BlockButtonClick_Handler(ui43Button, 0)

    End Sub


    Private Sub uiBlockButton2_Click(sender As Object, e As EventArgs) Handles uiBlockButton2.Click
        BlockButtonClick_Handler(ui143Button, 1)

    End Sub

    Private Sub uiBlockButton3_Click(sender As Object, e As EventArgs) Handles uiBlockButton3.Click
        BlockButtonClick_Handler(ui243Button, 2)
    End Sub

    Private Sub uiBlockButton4_Click(sender As Object, e As EventArgs) Handles uiBlockButton4.Click
        BlockButtonClick_Handler(ui343Button, 3)

    End Sub

    Private Sub uiBlockButton5_Click(sender As Object, e As EventArgs) Handles uiBlockButton5.Click
        BlockButtonClick_Handler(ui443Button, 4)


    End Sub

#End Region

#Region "Button Press Helper Methods"

    ''' <summary>
    ''' Values written by the info and block helpers; the tag key chosen decides which entry
    ''' receives them.
    ''' </summary>
    Private _informValue As String = "1"
    Private _blockValue As String = "2"
    ''' <summary>
    ''' indexOf43 indexes both AppCommonKeys tag arrays, so it must stay within their bounds.
    ''' </summary>
    Private Sub InfoButtonClick_Handler(button As CustomControls._43Button, indexOf43 As Integer)
        If Not button.IsInformational Then
            _controller.SendTagKey(_informValue, AppCommonKeys.BlockTag43s(indexOf43))
        Else
            _controller.SendTagKey(_informValue, AppCommonKeys.InfoTag43s(indexOf43))
        End If
    End Sub

    ''' <summary>
    ''' Same state check as the info helper, but on IsBlocked, and it sends the block value.
    ''' </summary>
    Private Sub BlockButtonClick_Handler(button As CustomControls._43Button, indexOf43 As Integer)
            If Not button.IsBlocked Then
                _controller.SendTagKey(_blockValue, AppCommonKeys.BlockTag43s(indexOf43))
            Else
                _controller.SendTagKey(_blockValue, AppCommonKeys.InfoTag43s(indexOf43))
            End If
    End Sub

#End Region
End Class
