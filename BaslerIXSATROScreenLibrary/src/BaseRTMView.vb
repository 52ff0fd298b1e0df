''' <summary>
''' Base of the small dialogs the real-time monitor screens open (BodeSaveOptions): a metering view
''' (tab text, tool tips) shown as a fixed dialog centred on its owner.
''' </summary>
Public Class BaseRTMView
    Inherits BaseMeterView

    Public Sub New()
        MyBase.New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
    End Sub

End Class
