' Drives the PSS control screen: a PSSControlModel button opens a PssModel window, and the screen
' is marked disabled when the device style turns PSS off.
Imports Basler.IXSATRO.CustomControls

Public Class PSSControlController
  Inherits AppController

  Public Sub New()

    MyBase.New()

  End Sub

  Private Sub _PSSControlController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

    ' The handler is attached only if the view actually has this button; RemoveEventHandlers makes
    ' the same check.
    If Me.View.ControlTable("PSSControlModel") IsNot Nothing Then
      AddHandler CType(Me.View.ControlTable("PSSControlModel"), BaslerButton).Click, AddressOf ClickEvent
    End If

  End Sub


  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.PSS)
  End Function

  Protected Overrides Sub DisplayFunctionDisabledMessage()
    Dim msg As String = MLString.ml_string(4926, "This function is disabled by the current style number.")
    View.ShowFunctionDisabledMessage(msg, String.Empty, True)
  End Sub


  Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
    MyBase.ControlClick(sender, e)
    ClickEvent(sender, e)

  End Sub

  Private Sub ClickEvent(ByVal sender As Object, ByVal e As EventArgs)
    If TypeOf sender Is BaslerButton AndAlso CType(sender, BaslerButton).Name = "PSSControlModel" Then
      ' Each qualifying click creates and shows a new, non-modal PssModel window.
      Dim PssModel As New PssModel
      PssModel.Show()
    End If
  End Sub

  ''' <summary>
  ''' Handlers are detached before the base class closes the view.
  ''' </summary>
  Public Overrides Sub ViewClosed()
    RemoveEventHandlers()
    MyBase.ViewClosed()
  End Sub

  Public Overrides Sub Destroy()
    RemoveEventHandlers()
    MyBase.Destroy()
  End Sub

  Private Sub RemoveEventHandlers()
    If Me.View IsNot Nothing AndAlso Me.View.ControlTable("PSSControlModel") IsNot Nothing Then
      RemoveHandler CType(View.ControlTable("PSSControlModel"), BaslerButton).Click, AddressOf ClickEvent
    End If

  End Sub
End Class
