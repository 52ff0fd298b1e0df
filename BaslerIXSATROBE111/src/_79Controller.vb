' Controls the reclosing settings screen. It enables reclose times and trip outputs in a cascade,
' and warns when the maximum time is shorter than the sum of the reclose times. SetControlState
' chooses between "all off" for mode index 0 and the cascade in Update79Settings. It runs when
' controls are updated or the mode changes. Update79Settings also runs when a control tagged
' UPDATE79SETTINGS is saved, keeping the warning current as times are edited.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports ZedGraph

Public Class _79Controller
    Inherits BaseSettingsController

    ''' <summary>
    ''' This is the same object as View, cast once in Initialize so the typed controls can be
    ''' reached directly.
    ''' </summary>
    Private _view As _79View
    Private _fdInfo As Domain.FunctionDisabledInfo
    Private _app As Domain

#Region " Public Methods "

    ''' <summary>
    ''' Handle special controls and actions that need to be performed on save
    ''' </summary>
    ''' <param name="sender">The control that was saved</param>
    ''' <param name="e"></param>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The tag match ignores case because the tag is upper-cased first. The base save runs
        ' afterwards in every case.
        If ViewActive Then
            Dim tagValue As String = CStr(DirectCast(sender, Control).Tag)
            ' This control needs to update the max time message when it is saved
            ' but the message could also be displayed when another control that
            ' is part of the max time equation is validated.
            If tagValue IsNot Nothing AndAlso tagValue.ToUpper.IndexOf("UPDATE79SETTINGS") <> -1 Then
                Update79Settings()
            End If
        End If

        MyBase.ControlSaved(sender, e)

    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Only the control named "uiMode" reapplies the enable state. Every change is still passed
        ' on to the base handler.
        If ViewActive AndAlso DirectCast(sender, Control).Name = "uiMode" Then
            SetControlState()
        End If

        MyBase.ControlSelectedIndexChanged(sender, e)

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum.CS_79, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Setting)
        Return _fdInfo.IsDisabled
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

#End Region

#Region " Private Methods and Properties "
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _view is taken from View before the base initialization runs. Both the ControlsUpdated
        ' handler and SetControlState dereference it.
        _view = CType(View, _79View)
        _app = CType(app, Domain)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub _79Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The enable state is reapplied first, then the view redraws its lines from the refreshed
        ' controls.
        SetControlState()
        _view.UpdateLines()
    End Sub

    Private Sub SetControlState()
        Select Case _view.uiMode.SelectedIndex
            ' With mode index 0, all twelve time and trip controls are disabled and the three
            ' max-time warning items are hidden.
            Case 0                 'if mode = 'Disabled
                With _view
                    SetEnabled(.uiFailTime.Name, False)
                    SetEnabled(.uiMaxTime.Name, False)
                    SetEnabled(.uiRecloseTime4.Name, False)
                    SetEnabled(.uiRecloseTime1.Name, False)
                    SetEnabled(.uiRecloseTime3.Name, False)
                    SetEnabled(.uiRecloseTime2.Name, False)
                    SetEnabled(.uiResetTime.Name, False)
                    SetEnabled(.uiTrip1.Name, False)
                    SetEnabled(.uiTrip2.Name, False)
                    SetEnabled(.uiTrip3.Name, False)
                    SetEnabled(.uiTrip4.Name, False)
                    SetEnabled(.uiTrip5.Name, False)
                    .ui79MaxImage.Visible = False
                    .uiMessageImage.Visible = False
                    .uiMaxTimeMessage.Visible = False
                End With
            Case Else
                ' Enable output controls
                SetEnabled(_view.uiFailTime.Name, True)
                Update79Settings()
                SetEnabled(_view.uiRecloseTime1.Name, True)
        End Select
    End Sub

    Private Sub Update79Settings()

        With _view
            ' With mode index 0, nothing here runs at all. Hiding the warnings for that case is
            ' left to SetControlState.
            If .uiMode.SelectedIndex > 0 Then
                Dim _79CloseTime1 As Double = 0
                Dim _79CloseTime2 As Double = 0
                Dim _79CloseTime3 As Double = 0
                Dim _79CloseTime4 As Double = 0
                Dim _79MaxTime As Double = 0

                ' Text that is not numeric, including empty text, counts as 0. That disables the
                ' rest of the cascade at that step.
                If IsNumeric(.uiRecloseTime1.Text.ToString) Then
                    _79CloseTime1 = CDbl(.uiRecloseTime1.Text)
                End If
                If IsNumeric(.uiRecloseTime2.Text.ToString) Then
                    _79CloseTime2 = CDbl(.uiRecloseTime2.Text)
                End If
                If IsNumeric(.uiRecloseTime3.Text.ToString) Then
                    _79CloseTime3 = CDbl(.uiRecloseTime3.Text)
                End If
                If IsNumeric(.uiRecloseTime4.Text.ToString) Then
                    _79CloseTime4 = CDbl(.uiRecloseTime4.Text)
                End If
                If IsNumeric(.uiMaxTime.Text.ToString) Then
                    _79MaxTime = CDbl(.uiMaxTime.Text)
                End If

                ' Each positive reclose time unlocks the next time and its trip output. Example
                ' with times 2, 0, 5, 0: time 1 enables time 2, reset, max, fail and trips 1 and
                ' 2. Time 2 being 0 then disables time 3, time 4 and trips 3 to 5, even though
                ' time 3 holds 5.
                If _79CloseTime1 > 0 Then
                    ' Enable output controls
                    SetEnabled(.uiRecloseTime2.Name, True)
                    SetEnabled(.uiResetTime.Name, True)
                    SetEnabled(.uiMaxTime.Name, True)
                    SetEnabled(.uiFailTime.Name, True)
                    SetEnabled(.uiTrip1.Name, True)
                    SetEnabled(.uiTrip2.Name, True)

                    If _79CloseTime2 > 0 Then
                        SetEnabled(.uiRecloseTime3.Name, True)
                        SetEnabled(.uiTrip3.Name, True)

                        If _79CloseTime3 > 0 Then
                            SetEnabled(.uiRecloseTime4.Name, True)
                            SetEnabled(.uiTrip4.Name, True)
                            If _79CloseTime4 > 0 Then
                                SetEnabled(.uiTrip5.Name, True)
                            Else
                                SetEnabled(.uiTrip5.Name, False)
                            End If
                        Else
                            SetEnabled(.uiRecloseTime4.Name, False)
                            SetEnabled(.uiTrip4.Name, False)
                            SetEnabled(.uiTrip5.Name, False)
                        End If

                    Else
                        SetEnabled(.uiRecloseTime3.Name, False)
                        SetEnabled(.uiRecloseTime4.Name, False)
                        SetEnabled(.uiTrip3.Name, False)
                        SetEnabled(.uiTrip4.Name, False)
                        SetEnabled(.uiTrip5.Name, False)
                    End If
                Else
                    ' Disable all our unnecessary settings
                    SetEnabled(.uiRecloseTime2.Name, False)
                    SetEnabled(.uiRecloseTime3.Name, False)
                    SetEnabled(.uiRecloseTime4.Name, False)
                    SetEnabled(.uiResetTime.Name, False)
                    SetEnabled(.uiMaxTime.Name, False)
                    SetEnabled(.uiFailTime.Name, False)
                    SetEnabled(.uiTrip1.Name, False)
                    SetEnabled(.uiTrip2.Name, False)
                    SetEnabled(.uiTrip3.Name, False)
                    SetEnabled(.uiTrip4.Name, False)
                    SetEnabled(.uiTrip5.Name, False)
                End If

                ' Check to see if Max Time is smaller than the sum of sequence times
                Dim invalidTime As Boolean = False

                ' Check for the error condition
                If (_79MaxTime < (_79CloseTime1 + _79CloseTime2 + _79CloseTime3 + _79CloseTime4)) Then
                    invalidTime = True
                End If

                .ui79MaxImage.Visible = invalidTime
                .uiMessageImage.Visible = invalidTime
                .uiMaxTimeMessage.Visible = invalidTime
            End If
        End With

    End Sub
#End Region

End Class
