#Region " Imports "

Imports WeifenLuo.WinFormsUI.Docking

#End Region

Public Class SettingInfoView
    Inherits DockContent

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub

#Region "Events"

    ''' <summary>
    ''' Raised when a close request hides this panel, since no closing events fire for it.
    ''' </summary>
    Public Event HideMe()

#End Region

#Region " Painting Methods "

    Protected Overrides Function GetPersistString() As String
        'Return value used by the DockingSetting save process for all non-barTools.
        Return "Setting Info View"
    End Function

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = &H10 Then
            'WM_CLOSE=0x10, so this is being done to prevent form from being closed.
            Me.Hide()
            ' Raised after Hide so handlers already see the panel as hidden.
            RaiseEvent HideMe()
        Else
            MyBase.WndProc(m)
        End If

    End Sub

#End Region

End Class
