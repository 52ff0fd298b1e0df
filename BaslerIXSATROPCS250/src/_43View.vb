' Handles clicks on five pairs of info and block buttons, each pair tied to one _43Button and a
' slot index from 0 to 4. Each click checks that button's current state and sends a fixed value
' through the controller to the slot's BlockTag43s key or its InfoTag43s key. Initialize must run
' before any click, since both handlers use the stored controller.
Imports Basler.IXSATRO.CustomControls

Public Class _43View : Inherits MainLibrary.BaseMeterView

    Private _controller As _43Controller

    ''' <summary>
    ''' The base controller is converted to _43Controller when it is assigned, so any other
    ''' controller type fails here at run time. The base view also keeps its own reference.
    ''' </summary>
    Public Overrides Sub Initialize(ByVal controller As MainLibrary.BaseController)
        _controller = controller
        MyBase.Controller = controller
    End Sub

    ''' <summary>
    ''' Info clicks always send this value and block clicks always send _blockValue; only the target
    ''' tag changes with button state.
    ''' </summary>
    Dim _informValue As String = "1"
    Dim _blockValue As String = "2"

    Private Sub uiInfoButton1_Click(sender As System.Object, e As System.EventArgs) Handles uiInfoButton1.Click
        InfoButtonClick_Handler(ui43Button, 0)
    End Sub

    Private Sub uiInfoButton2_Click(sender As System.Object, e As System.EventArgs) Handles uiInfoButton2.Click
        InfoButtonClick_Handler(ui143Button, 1)
    End Sub

    Private Sub uiInfoButton3_Click(sender As System.Object, e As System.EventArgs) Handles uiInfoButton3.Click
        InfoButtonClick_Handler(ui243Button, 2)
    End Sub

    Private Sub uiInfoButton4_Click(sender As System.Object, e As System.EventArgs) Handles uiInfoButton4.Click
        InfoButtonClick_Handler(ui343Button, 3)
    End Sub

    Private Sub uiInfoButton5_Click(sender As System.Object, e As System.EventArgs) Handles uiInfoButton5.Click
        InfoButtonClick_Handler(ui443Button, 4)
    End Sub

    Private Sub uiBlockButton1_Click(sender As System.Object, e As System.EventArgs) Handles uiBlockButton1.Click
        BlockButtonClick_Handler(ui43Button, 0)
    End Sub

    Private Sub uiBlockButton2_Click(sender As System.Object, e As System.EventArgs) Handles uiBlockButton2.Click
        BlockButtonClick_Handler(ui143Button, 1)
    End Sub

    Private Sub uiBlockButton3_Click(sender As System.Object, e As System.EventArgs) Handles uiBlockButton3.Click
        BlockButtonClick_Handler(ui243Button, 2)
    End Sub

    Private Sub uiBlockButton4_Click(sender As System.Object, e As System.EventArgs) Handles uiBlockButton4.Click
        BlockButtonClick_Handler(ui343Button, 3)
    End Sub

    Private Sub uiBlockButton5_Click(sender As System.Object, e As System.EventArgs) Handles uiBlockButton5.Click
        BlockButtonClick_Handler(ui443Button, 4)
    End Sub

    ''' <summary>
    ''' Example: clicking the second info button while ui143Button is not informational sends "1" to
    ''' BlockTag43s(1); once it is informational, "1" goes to InfoTag43s(1).
    ''' </summary>
    Private Sub InfoButtonClick_Handler(button As _43Button, indexOf43 As Integer)
        If Not button.IsInformational Then
            _controller.SendTagKey(_informValue, AppCommonKeys.BlockTag43s(indexOf43))
        Else
            _controller.SendTagKey(_informValue, AppCommonKeys.InfoTag43s(indexOf43))
        End If
    End Sub

    ''' <summary>
    ''' Works like the info handler, but tests IsBlocked and sends "2".
    ''' </summary>
    Private Sub BlockButtonClick_Handler(button As _43Button, indexOf43 As Integer)
        If Not button.IsBlocked Then
            _controller.SendTagKey(_blockValue, AppCommonKeys.BlockTag43s(indexOf43))
        Else
            _controller.SendTagKey(_blockValue, AppCommonKeys.InfoTag43s(indexOf43))
        End If
    End Sub

End Class
