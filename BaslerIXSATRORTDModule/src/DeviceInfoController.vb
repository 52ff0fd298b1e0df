' Drives the device information view. After each controls update, it disables the version lists
' while the app is connected and chooses between the normal list, with formatted version text, and
' the test-mode list. Dropping onto the application version while holding Ctrl and Alt switches to
' the full list, and the flag stays set for the life of the controller.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.MainLibrary
Imports System.Windows.Forms

Public Class DeviceInfoController

  Inherits BaseSettingsController

  Private _view As DeviceInfoView
  Private _showFullVersion As Boolean

  Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
    ' _view is set before the base initialization runs, so any code reached from it that uses
    ' _view already has the view.
    _view = CType(View, DeviceInfoView)
    MyBase.Initialize(app, viewNameSuffix, viewText)
    _view.uiTitle.Text = viewText
  End Sub

  Friend Sub uiAppVersion_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs)
    ' Control and Alt keys.
    Dim _ctrlright As Integer = 40
    ' For example, a KeyState of 42 And 40 gives 40 and passes, while Ctrl alone gives 8 And 40 =
    ' 8 and fails. The drop needs no mouse button, unlike DragEnter.
    If (e.KeyState And _ctrlright) = _ctrlright Then
      _showFullVersion = True
      UpdateViewControls()
    End If
  End Sub

  Friend Sub uiAppVersion_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
    ' Right mouse button, Control and Alt keys.
    Dim _ctrlAltML As Integer = 42
    If (e.KeyState And _ctrlAltML) = _ctrlAltML Then
      e.Effect = DragDropEffects.Copy
    End If
  End Sub

  Private Sub CheckTestMode()
    Try
      With _view
        If App.ProgramData.InTestMode OrElse _showFullVersion Then
          .uiAppVerList.Visible = False
          .uiAppVerListTestMode.Visible = True
        Else
          .uiAppVerList.Visible = True
          .uiAppVerListTestMode.Visible = False
          ' The label text is rewritten in place; in test mode, or after the drop gesture, the raw
          ' text is left as it is.
          .uiAppVersion.Text = Utilities.VersionUtils.FormatVerForBasler(.uiAppVersion.Text, False)
          .uiBootVersion.Text = Utilities.VersionUtils.FormatVerForBasler(.uiBootVersion.Text, False)
        End If
      End With
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

  Private Sub CheckConnectionStatus()
    _view.uiAppVerList.Enabled = Not App.IsConnected
    _view.uiAppVerListTestMode.Enabled = Not App.IsConnected
  End Sub

  Private Sub DeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    CheckConnectionStatus()
    CheckTestMode()
  End Sub

End Class
