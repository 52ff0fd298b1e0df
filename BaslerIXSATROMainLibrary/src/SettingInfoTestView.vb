#Region " Imports "

Imports WeifenLuo.WinFormsUI.Docking

#End Region

Public Class SettingInfoTestView
    Inherits DockContent

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Painting Methods "

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Closing only hides the panel, so the form and its output survive for reuse.
        If m.Msg = &H10 Then
            'WM_CLOSE=0x10, so this is being done to prevent form from being closed.
            Me.Hide()
        Else
            MyBase.WndProc(m)
        End If

    End Sub

#End Region

End Class
