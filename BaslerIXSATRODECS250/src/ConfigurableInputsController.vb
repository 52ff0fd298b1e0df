' Shows only as many Input group boxes as the device style supports and rechecks this after each
' control update. Initialize casts the application to both IIoGenApp and IDECS_250 to read the
' total and style-limited input counts.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class ConfigurableInputsController
  Inherits AppController
  Private _decs250 As IDECS_250
  Private _IogenApp As IIoGenApp

  Public Sub New()
    MyBase.New()
  End Sub

  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    _IogenApp = CType(app, IIoGenApp)
    _decs250 = CType(app, IDECS_250)

    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  Private Sub ConfigurableInputsController_ControlsUpdated(init As Boolean) Handles Me.ControlsUpdated
    ' For example, with 8 inputs and a style limit of 4, Input1 to Input4 are shown and Input5 to
    ' Input8 are hidden.
    If _decs250.NumInputsByStyle < _IogenApp.NumInputs Then
      For i As Integer = 1 To _IogenApp.NumInputs
        CType(Me.AutoGenView.ControlTable(String.Format("Input{0}", i)), BaslerGroupBox).Visible = (i <= _decs250.NumInputsByStyle)
      Next
    Else
      For i As Integer = 1 To _IogenApp.NumInputs
        CType(Me.AutoGenView.ControlTable(String.Format("Input{0}", i)), BaslerGroupBox).Visible = True
      Next
    End If
  End Sub
End Class
