Imports System.Threading

Public Class CustomMessageBoxController
   Public Const DEFAULT_CAPTION As String = "IXSATROPlus®"

   ''' <summary>
   ''' Allows for use of the <see cref="CustomMessageBox"/> object without having to manually show it.
   ''' It's accessed statically via <see cref="ShowMessage"/> to get around the fact that it blocks 
   ''' the calling thread when shown.
   ''' </summary>
   ''' <remarks>
   ''' NOTE: Due to this static function being called on threads other than the main UI thread, NO MUTATION OF ARGUMENTS 
   ''' SHOULD OCCUR WITHIN THIS FUNCTION!
   ''' </remarks>
   Public Shared Function ShowMessage(owner As ContainerControl, ByVal message As String, Optional ByVal messageDetails As String = "", Optional ByVal caption As String = DEFAULT_CAPTION, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information, Optional ByVal wrapMessageDetails As Boolean = False, Optional ByVal sizeToFitDetails As Boolean = True, Optional ByVal DontShowThisDialog As Boolean = False, Optional ByVal Log As Boolean = False) As DialogResult
      ' Log writes the message to the event log; DontShowThisDialog then skips the dialog.
      If Log Then EventUtils.AddEventToEventLog(message)
      If DontShowThisDialog Then Return DialogResult.None
      ' With no owner the dialog is shown on the calling thread with no parent window, and no
      ' thread switch is attempted.
      If owner IsNot Nothing Then
         If owner.InvokeRequired Then
            ' Invoke runs the call again on the owner's UI thread and blocks this thread until the
            ' dialog closes. It then returns that dialog's result.
            Return owner.Invoke(New ShowMessageDelegate(Function(a, b, c, d, e, f, g) ShowMessage(a, b, c, d, e, f, g, sizeToFitDetails)), owner, message, messageDetails, caption, buttons, icon, wrapMessageDetails)
         End If
      End If

      ' The suffix is added only when the caller kept the default caption. Any other caption is
      ' shown unchanged.
      If caption = DEFAULT_CAPTION Then
         caption = caption & ml_string(191, " Message")
      End If
      ' Nothing compares equal to an empty string here, so null or empty details both fall back to
      ' the standard MessageBox. The wrap and size flags are then ignored.
      If messageDetails = "" Then
         If owner Is Nothing Then
            Return MessageBox.Show(message, caption, buttons:=buttons, icon:=icon)
         Else
            Return MessageBox.Show(owner, message, caption, buttons:=buttons, icon:=icon)
         End If
      End If

      ' Load the dialog we want
      Using msgBox As New CustomMessageBox()
      msgBox.Initialize(message, messageDetails, caption, buttons, icon, wrapMessageDetails, sizeToFitDetails)
      msgBox.BringToFront()
      If owner Is Nothing Then
         Return msgBox.ShowDialog()
      Else
         Return msgBox.ShowDialog(owner)
      End If
      End Using
   End Function

   Public Shared Function ShowMessage(ByVal message As String, Optional ByVal messageDetails As String = "", Optional ByVal caption As String = DEFAULT_CAPTION, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information, Optional ByVal wrapMessageDetails As Boolean = False, Optional ByVal sizeToFitDetails As Boolean = True) As DialogResult
      ' After this the caption no longer equals DEFAULT_CAPTION, so the owner overload does not
      ' append the suffix a second time.
      If caption = DEFAULT_CAPTION Then
         caption = caption & ml_string(191, " Message")
      End If
      Return ShowMessage(Nothing, message, messageDetails, caption, buttons, icon, wrapMessageDetails, sizeToFitDetails)
   End Function

   ''' <summary>
   ''' This definition effectively equates to an <see cref="Action" /> whose parameters are <paramref name="owner" />, 
   ''' <paramref name="message" />, <paramref name="messageDetails" />, <paramref name="caption" />, <paramref name="buttons" />, 
   ''' <paramref name="icon" />, and <paramref name="wrapMessageDetails" /> respectively.
   ''' </summary>
   Public Delegate Function ShowMessageDelegate(owner As ContainerControl, ByVal message As String, ByVal messageDetails As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, ByVal wrapMessageDetails As Boolean) As DialogResult
End Class
