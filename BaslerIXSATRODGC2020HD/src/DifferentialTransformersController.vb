Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.Windows.Forms

Public Class DifferentialTransformersController
  Inherits AppController

  Private Const EDIT_BUTTON_Name As String = "BtnEdit"
  Private Const CALC_TAPS_BUTTON_Name As String = "BtnCalculate"

  Private Sub _87GTransformersController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
    AddHandler Me.AutoGenView.ControlTable.Item(EDIT_BUTTON_Name).Click, AddressOf EditButtonClicked
    AddHandler Me.AutoGenView.ControlTable.Item(CALC_TAPS_BUTTON_Name).Click, AddressOf CalculateButtonClicked
  End Sub

  ''' <summary>
  ''' GenCT and 87GCTType are disabled on every refresh. The edit button is turned off while
  ''' live-connected; otherwise it is enabled only if the 87 function is not disabled by style, so
  ''' in that case the button keeps its prior state.
  ''' </summary>
  Private Sub _87GTransformersController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
    Me.SetEnabled(New String() {"GenCT", "87GCTType"}, False)

    If Me.App.IsConnected AndAlso Me.App.IsLiveMode Then
      Me.SetEnabled(EDIT_BUTTON_Name, False)
    Else
      If Not Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._87) Then
        Me.SetEnabled(EDIT_BUTTON_Name, True)
      End If
    End If

    ' The Gen group box caption is read from an application setting on each refresh.
    DirectCast(Me.AutoGenView.ControlTable.Item("Gen"), GroupBox).Text = Me.App.GetSettingValueByKey("600330000")
  End Sub

  Public Overrides Sub Destroy()
    ' Handler removal is guarded so a failure is logged and the base teardown still runs.
    Try
      RemoveHandler Me.AutoGenView.ControlTable.Item(EDIT_BUTTON_Name).Click, AddressOf EditButtonClicked
      RemoveHandler Me.AutoGenView.ControlTable.Item(CALC_TAPS_BUTTON_Name).Click, AddressOf CalculateButtonClicked
    Catch ex As Exception
      Me.Log.Error(ex)
    End Try

    MyBase.Destroy()

  End Sub

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Me.View.ShowFunctionDisabledMessage(AppController.GetDisabledByStyleMessage(), String.Empty, True)
  End Sub

  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return Me.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum._87TAP)
  End Function

  Private Sub EditButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

    Dim _dataEditorController = New RatedDataEditorController()
    ' The dialog is modal, so all controls reload only after editing closes, picking up any
    ' changed rated data.
    _dataEditorController.ShowDialog(Me.App, -1)
    Me.UpdateAllControls()
  End Sub

  Private Sub CalculateButtonClicked(ByVal sender As Object, ByVal e As System.EventArgs)
    If TypeOf Me.App Is I87TapApp Then
      ' The save-and-send delegate lets the tap calculation persist results and push them to the
      ' device through this controller; the view refreshes only when the calculation returns True.
      If DirectCast(Me.App, I87TapApp).CalculateTaps(DirectCast(Me.View, ContainerControl), New BaseDomain.SendAndSaveDelegate(AddressOf Me.SaveAndSendDataToDevice)) Then
        Me.UpdateViewControls()
      End If
    Else
      Throw New NotImplementedException()
    End If
  End Sub
End Class
