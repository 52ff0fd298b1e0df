''' <summary>
''' Relays double-clicks on its two priority lists and clicks on its move buttons out as Friend
''' events, passing the original sender and arguments unchanged, so code elsewhere in the same
''' assembly handles each action while this view keeps no state.
''' </summary>
Public Class ClockView
   Friend Event PriorityListDisabledDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
   Friend Event PriorityListEnabledDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
   Friend Event MoveUpClick(ByVal sender As Object, ByVal e As System.EventArgs)
   Friend Event MoveDownClick(ByVal sender As Object, ByVal e As System.EventArgs)

   ''' <summary>
   ''' Passing the original sender on lets a subscriber read the selection from the list that was
   ''' double-clicked.
   ''' </summary>
   Private Sub uiPriorityListDisabled_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPriorityListDisabled.DoubleClick
      RaiseEvent PriorityListDisabledDoubleClick(sender, e)
   End Sub
   Private Sub uiPriorityListEnabled_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiPriorityListEnabled.DoubleClick
      RaiseEvent PriorityListEnabledDoubleClick(sender, e)
   End Sub

   ''' <summary>
   ''' This view reorders nothing itself; any change to list order comes from whoever subscribes.
   ''' </summary>
   Private Sub uiMoveup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMoveup.Click
      RaiseEvent MoveUpClick(sender, e)
   End Sub

   Private Sub uiMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMoveDown.Click
      RaiseEvent MoveDownClick(sender, e)
   End Sub

   Private Sub uiBiasMinute_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiBiasMinute.Load

   End Sub

    Private Sub uiNtpAddr3Group_Enter(sender As Object, e As EventArgs)

    End Sub

End Class
