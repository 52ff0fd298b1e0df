   ''' -----------------------------------------------------------------------------
   ''' Project	: Basler.IXSATRO.PCS-250
   ''' Class	: _79Controller
   ''' 
   ''' -----------------------------------------------------------------------------
   ''' <summary>
   ''' 25079Controller controls the interaction between the view, the system, 
   ''' and the model 25079Controller implements specific StdUserAdjustable 
   ''' class behavior specification.
   ''' </summary>
   ''' <remarks>
   ''' </remarks>
Public Class _79Controller
	Inherits Basler.IXSATRO.MainLibrary.BaseSettingsController

       ''' <summary>
       ''' Typed reference to the view, cast once in Initialize; SetControlState and
       ''' Update79Settings reach the individual ui controls through it.
       ''' </summary>
       Private _view As _79View

       Public Sub New()
           MyBase.New()
       End Sub

       Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

           ' The cast is taken before the base initialization runs, so _view is already set if
           ' SetControlState or Update79Settings is reached during that call.
           Me._view = CType(Me.View, _79View)
           MyBase.Initialize(app, viewNameSuffix, viewText)
       End Sub

       ''' <summary>
       ''' Handles the Control Saved Event.
       ''' </summary>
       ''' <param name="sender"></param>
       ''' <param name="e"></param>
       ''' <remarks></remarks>
       Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
           ' Tag checks run only while the view is active; the base handler at the end runs in
           ' every case.
           If Me.ViewActive Then
               ' A control with no Tag gives Nothing here, and the Nothing check below then skips
               ' the settings update.
               Dim tagString As String = DirectCast(CType(sender, System.Windows.Forms.Control).Tag, String)
               If (tagString IsNot Nothing) Then
                   ' Uppercasing before the substring search makes the match case-insensitive, and
                   ' the marker may sit anywhere in the tag, so a tag such as
                   ' "save;update79settings" also triggers the refresh.
                   If tagString.ToUpper.IndexOf("UPDATE79SETTINGS") <> -1 Then
                       Me.Update79Settings()
                   End If
               End If
           End If
           MyBase.ControlSaved(sender, e)
       End Sub

       Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
           If Me.ViewActive Then
               ' Only the mode selector, matched by its exact name, changes which fields are
               ' editable; other list changes go straight to the base handler.
               If CType(sender, System.Windows.Forms.Control).Name = "uiMode" Then
                   SetControlState()
               End If
           End If
           MyBase.ControlSelectedIndexChanged(sender, e)
       End Sub

       Private Sub _79Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
           ' The enabled state is recomputed after every controls update, whatever
           ' initializedState holds.
           SetControlState()
       End Sub

       Private Sub SetControlState()

           ' When the active settings have this function disabled, every control is disabled and
           ' the mode is not examined at all.
           If Me.FDApp.IsFunctionDisabledbyStyle(Basler.IXSATRO.MainLibrary.FunctionListEnum._79, "", Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active) Then
               Me.SetEnabledAllControls(False)
               Me._view.ShowFunctionDisabledMessage(Me.FDApp.DeviceNameWithApplication(Basler.IXSATRO.DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active), True)
           Else
               ' Controls are re-enabled only when hiding the message reports True, so a disable
               ' from the branch above is undone once the function is no longer disabled.
               If Me._view.HideFunctionDisabledMessage() Then
                   Me.SetEnabledAllControls(True)
               End If
               ' Index 0 is the OFF entry; any other index is treated as an active mode.
               Dim settingsState As Integer = Me._view.uiMode.SelectedIndex
               Select Case settingsState
                   Case 0 'OFF selected
                       With Me._view
                           ' In OFF mode every time and trip field is disabled and the max-time
                           ' warning is hidden. uiRecloseTime1 is not listed here, so it keeps
                           ' whatever enabled state it already had.
                           .uiFailTime.Enabled = False
                           .uiMaxTime.Enabled = False
                           .uiRecloseTime4.Enabled = False
                           .uiRecloseTime1.Enabled = False
                           .uiRecloseTime3.Enabled = False
                           .uiRecloseTime2.Enabled = False
                           .uiResetTime.Enabled = False
                           .uiTrip1.Enabled = False
                           .uiTrip2.Enabled = False
                           .uiTrip3.Enabled = False
                           .uiTrip4.Enabled = False
                           .uiTrip5.Enabled = False


                           .ui79MaxImage.Visible = False
                           .uiMessageImage.Visible = False
                           .uiMaxTimeMessage.Visible = False

                       End With
                   Case Else 'Anything else
                       ' Enabling the fail time before the update is not final: Update79Settings
                       ' disables it again when reclose 1 is not positive.
                       Me._view.uiFailTime.Enabled = True
                       Me.Update79Settings()
                       ' Set after the update, so reclose 1 stays editable in any non-OFF mode; it
                       ' is the entry point that unlocks the rest of the cascade.
                       Me._view.uiRecloseTime1.Enabled = True

               End Select
           End If
       End Sub

       ''' <summary>
       ''' Updates the state of 79 settings
       ''' </summary>
       ''' <remarks></remarks>
       Private Sub Update79Settings()

           ' Each reclose time unlocks the next reclose field and the next trip. With reclose1=2
           ' and reclose2=0, reclose 2, reset, max, fail and trips 1 and 2 are enabled, while
           ' reclose 3 and 4 and trips 3 to 5 are disabled.
           With Me._view

               'Get values of the reclose times. If for some reason it didn't parse properly, give it a value of 0
               Dim reclose1Value As Double = 0
               ' Any field whose text is not numeric, including a blank one, counts as 0 and so
               ' behaves like an unset time.
               Dim reclose2Value As Double = 0
               Dim reclose3Value As Double = 0
               Dim reclose4Value As Double = 0
               Dim maxValue As Double = 0

               If (IsNumeric(.uiRecloseTime1.Text.ToString) = True) Then
                   reclose1Value = CType(.uiRecloseTime1.Text, Double)
               End If
               If (IsNumeric(.uiRecloseTime2.Text.ToString) = True) Then
                   reclose2Value = CType(.uiRecloseTime2.Text, Double)
               End If
               If (IsNumeric(.uiRecloseTime3.Text.ToString) = True) Then
                   reclose3Value = CType(.uiRecloseTime3.Text, Double)
               End If
               If (IsNumeric(.uiRecloseTime4.Text.ToString) = True) Then
                   reclose4Value = CType(.uiRecloseTime4.Text, Double)
               End If
               If (IsNumeric(.uiMaxTime.Text.ToString) = True) Then
                   maxValue = CType(.uiMaxTime.Text, Double)
               End If

               ' Zero and negative values are treated alike and close off every later stage.
               If reclose1Value > 0 Then
                   'Reclose 1 > 0
                   .uiRecloseTime2.Enabled = True
                   .uiResetTime.Enabled = True
                   .uiMaxTime.Enabled = True
                   .uiFailTime.Enabled = True
                   .uiTrip1.Enabled = True
                   .uiTrip2.Enabled = True

                   If reclose2Value > 0 Then
                       'Reclose 2 > 0
                       .uiRecloseTime3.Enabled = True
                       .uiTrip3.Enabled = True

                       If reclose3Value > 0 Then
                           'Reclose 3 > 0
                           .uiRecloseTime4.Enabled = True
                           .uiTrip4.Enabled = True

                           ' Reclose 4 has no following reclose field, so it controls only the
                           ' fifth trip.
                           If reclose4Value > 0 Then
                               'Reclose 4 > 0
                               .uiTrip5.Enabled = True
                           Else
                               'Reclose 4 <= 0
                               .uiTrip5.Enabled = False
                           End If
                       Else
                           'Reclose 3 <= 0
                           .uiRecloseTime4.Enabled = False
                           .uiTrip4.Enabled = False
                           .uiTrip5.Enabled = False
                       End If

                   Else
                       'Reclose 2 <= 0
                       .uiRecloseTime3.Enabled = False
                       .uiRecloseTime4.Enabled = False

                       .uiTrip3.Enabled = False
                       .uiTrip4.Enabled = False
                       .uiTrip5.Enabled = False
                   End If

               Else
                   'Reclose 1 <= 0
                   .uiRecloseTime2.Enabled = False
                   .uiRecloseTime3.Enabled = False
                   .uiRecloseTime4.Enabled = False

                   .uiResetTime.Enabled = False
                   .uiMaxTime.Enabled = False
                   .uiFailTime.Enabled = False

                   'TripTime 1 Disabled
                   .uiTrip1.Enabled = False
                   .uiTrip2.Enabled = False
                   .uiTrip3.Enabled = False
                   .uiTrip4.Enabled = False
                   .uiTrip5.Enabled = False
               End If

               ' The sum takes all four texts, even from disabled fields. With reclose times 1, 1,
               ' 0 and 5 and a max of 5, reclose 4 is disabled, yet the sum is 7 and the warning
               ' shows. A non-numeric max counts as 0, so any positive reclose time triggers the
               ' warning. A max equal to the sum does not.
               Dim displayMaxWarning As Boolean = False
               If maxValue < reclose1Value + reclose2Value + _
                             reclose3Value + reclose4Value Then
                   displayMaxWarning = True
               End If
               ' The image, icon and message are always shown or hidden together.
               .ui79MaxImage.Visible = displayMaxWarning
               .uiMessageImage.Visible = displayMaxWarning
               .uiMaxTimeMessage.Visible = displayMaxWarning
           End With
       End Sub

End Class
