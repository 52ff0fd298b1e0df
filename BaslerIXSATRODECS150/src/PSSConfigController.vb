' Drives the PSS configuration screen: the power-level threshold and hysteresis groups are enabled
' only while the Enable checkbox is checked, and the screen is marked disabled when the device
' style turns PSS off.
Imports Basler.IXSATRO.CustomControls

Public Class PSSConfigController
  Inherits AppController

  Public Sub New()

    MyBase.New()

  End Sub

  Private Sub _PSSConfigController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    ' Calling it once here makes the groups match the loaded checkbox state before any change
    ' occurs.
    AddRule("Enable", AddressOf SetEnableState)
    SetEnableState()
  End Sub

  Private Sub SetEnableState()
    SetEnabled("PowerLevelGroupThreshold", CType(View.ControlTable("Enable"), BaslerCheckBox).Checked)
    SetEnabled("PowerLevelGroupHysteresis", CType(View.ControlTable("Enable"), BaslerCheckBox).Checked)

  End Sub

  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.PSS)
  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Dim msg As String = MLString.ml_string(4926, "This function is disabled by the current style number.")
    View.ShowFunctionDisabledMessage(msg, String.Empty, True)
  End Sub

  Private Sub Var_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    SetEnableState()
  End Sub

  ''' <summary>
  ''' A click on the Enable checkbox also re-applies the enabled state, on top of the base handling.
  ''' </summary>
  Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
    MyBase.ControlClick(sender, e)
    ClickEvent(sender, e)

  End Sub

  Private Sub ClickEvent(ByVal sender As Object, ByVal e As EventArgs)
    If TypeOf sender Is BaslerCheckBox AndAlso CType(sender, BaslerCheckBox).Name = "Enable" Then
      SetEnableState()
    End If
  End Sub

  Public Overrides Sub ViewClosed()
    RemoveEventHandlers()
    MyBase.ViewClosed()
  End Sub

  Public Overrides Sub Destroy()
    RemoveEventHandlers()
    MyBase.Destroy()
  End Sub

  Private Sub RemoveEventHandlers()
    ' The Nothing checks let this run from both ViewClosed and Destroy, even when the view or the
    ' control is gone.
    If Me.View IsNot Nothing AndAlso Me.View.ControlTable("Enable") IsNot Nothing Then
      RemoveHandler CType(View.ControlTable("Enable"), BaslerCheckBox).CheckedChanged, AddressOf ClickEvent
    End If

  End Sub

End Class
