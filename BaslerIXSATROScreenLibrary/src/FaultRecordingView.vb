' Forwards every button click, record-list selection and view-option change to a
' FaultRecordingController, keeping no logic of its own. Initialize must run before any of these
' events fire, because each handler calls through the controller field.
Imports Basler.IXSATRO.MainLibrary

Public Class FaultRecordingView

#Region "Events"

  Public Event View_Closing(ByVal e As System.ComponentModel.CancelEventArgs)

#End Region

#Region "Declarations"

  ''' <summary>
  ''' Typed copy of the controller, so handlers can call FaultRecordingController members without
  ''' casting.
  ''' </summary>
  Private _controller As FaultRecordingController

#End Region

#Region "Public Functions"

  Public Overrides Sub Initialize(ByVal controller As BaseController)
    MyBase.Controller = controller
    ' CType throws InvalidCastException for any other BaseController subtype.
    _controller = CType(controller, FaultRecordingController)
  End Sub

#End Region

#Region "Private Capture Click Events"

  Private Sub uiExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiExit.Click
    _controller.uiExit_Click()
  End Sub

  Private Sub uiDownLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDownload.Click
    _controller.uiDownLoad_Click()
  End Sub

  Private Sub uiReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiReset.Click
    _controller.uiReset_Click()
  End Sub

  Private Sub uiTrigger_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTrigger.Click
    _controller.uiTrigger_Click()
  End Sub

  Private Sub uiRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiRefresh.Click
    _controller.uiRefresh_Click()
  End Sub

  Private Sub uiViewNew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewNew.CheckedChanged
    ' CheckedChanged fires on both checking and unchecking, so the controller sees each toggle.
    _controller.RecordsView_CheckedChanged()
  End Sub

  Private Sub uiFaultRecords_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiFaultRecords.SelectedIndexChanged
    _controller.uiFaultRecords_SelectedIndexChanged()
  End Sub

  Private Sub uiViewFault_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiViewFault.CheckedChanged
    _controller.ReportView_CheckedChanged()
  End Sub

#End Region
End Class
