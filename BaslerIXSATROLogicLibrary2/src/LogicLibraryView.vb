Imports Basler.IXSATRO.CustomControls
Public Class LogicLibraryView

    Private Sub LogicLibraryView_Load(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is 22 pixels wider than the controls so the scroll bar does not cover them.
        Dim controlWidth As Integer = 240

        'Make Form bigger than control, other wise scroll bar covers part of control.
        Me.Width = controlWidth + 22

        'Center button horizontally
        uiExit.Left = CType(Me.Width / 2 - uiExit.Width / 2, Integer)

        ' Change all controls to be a more agreeable width
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is LogicLibraryInfo Then
                ctl.Width = controlWidth
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only shows a message naming the pressed button type and the library item.
    ''' </summary>
    Protected Sub LibraryInfoItem_Click(ByVal sender As Object, _
                                        ByVal e As LogicInfoEventArgs)
        MsgBox(String.Format("The {0} button was pressed on library item {1}.", _
                             e.ButtonType.ToString, e.SelectedItem))
    End Sub

End Class
