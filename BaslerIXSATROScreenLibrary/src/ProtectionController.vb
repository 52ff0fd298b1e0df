' Makes a protection element's Mode selection gate the rest of its settings. A selection change on
' the "Mode" control, and every controls update while the function is not disabled, call
' ModeChanged. ModeChanged enables or disables every child of "GroupBox" except Mode, then re-lays
' out the screen. Numeric controls with a special alternate display unit are passed to an
' overridable refresh hook.
Imports Basler.IXSATRO.MainLibrary

Public Class ProtectionController
  Inherits BaseSettingsController

  Protected Overrides Sub ControlSelectedIndexChanged(sender As System.Object, e As System.EventArgs)
    ' Only the control's Name is used to dispatch; every other name falls through without action.
    Dim name As String = CType(sender, Control).Name
    Select Case name
      Case "Mode" 'General Enable\Disable control
        ModeChanged()
    End Select
  End Sub

    Protected Overridable Sub ModeChanged()

        ' Screens lacking either a "Mode" or a "GroupBox" entry skip the enabling step but still
        ' get re-laid out below.
        If View.ControlTable.ContainsKey("Mode") AndAlso View.ControlTable.ContainsKey("GroupBox") Then
            Dim groupBox As GroupBox = CType(View.ControlTable("GroupBox"), GroupBox)
            Dim enableState As Boolean
            ' Index 0 disables; any other index, for example 1, enables.
            If GetSelectedIndex("Mode") = 0 Then
                enableState = False
            Else
                enableState = True
            End If

            'Now we set the child controls under the group box to the enable state
            For Each child As Control In groupBox.Controls
                Select Case child.Name
                    Case "Mode" 'Don't disable the Enable/Disable control
                    Case Else 'Everything else follows the Mode setting
                        SetEnabled(child.Name, enableState)
                End Select
            Next
        End If
        ResizeAndLayoutScreen()

    End Sub

  Protected Overridable Sub RefreshAltNumericControl(ByVal ctl As CustomControls.NumericTextBoxAndLabel)

  End Sub

  Protected Sub ProtectionController_BeginRefreshElementAttribute(ByVal ctl As CustomControls.INumericControl) Handles Me.BeginRefreshElementAttribute
    ' Only NumericTextBoxAndLabel controls that have a SpecialAltDisplayUnit reach the hook; any
    ' other INumericControl is ignored.
    If TypeOf ctl Is CustomControls.NumericTextBoxAndLabel Then
      Dim c As CustomControls.NumericTextBoxAndLabel = CType(ctl, CustomControls.NumericTextBoxAndLabel)
      If c.SpecialAltDisplayUnit IsNot Nothing Then
        RefreshAltNumericControl(c)
      End If
    End If
  End Sub
  Private Sub ProtectionController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
    If Not FunctionDisabled Then
      ModeChanged()
    End If

  End Sub

End Class
