Imports System.Windows.Forms
Imports Basler.Utilities

Namespace DiagramData
	''' <summary>
	''' Display PLC Code and its verification code.
	''' </summary>
	Public Class PLCCodeVerificationView
		''' <summary>
		''' Save the current screen and position of the window before closing.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub PLCVerificationView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
			' The position is captured on every close and written into the user settings for the
			' next Load.
			Dim location As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.ScreenNumber = location.ScreenNum
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.PositionX = location.LocationX
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.PositionY = location.LocationY
		End Sub


		''' <summary>
		''' Initialize the form.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub PLCVerificationView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
			'If the form has been opened before, set the position to that last position.  Otherwise, it will default to
			' whatever screen the user was on when the application loaded.
			Dim location As MonitorUtils.LocationDetails = Nothing
			location = New MonitorUtils.LocationDetails
			location.ScreenNum = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.ScreenNumber
			location.LocationX = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.PositionX
			location.LocationY = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.PLCCodeVerificationView.PositionY

			' A screen number of -1 means no saved position, and the form keeps its default
			' placement.
			If location.ScreenNum <> -1 Then MonitorUtils.SetScreenLocation(Me, location)
		End Sub

		''' <summary>
		''' Generate the verification code.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub uiGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGenerate.Click
			' The code is computed from the text exactly as it sits in the box. The result box is
			' read-only, so only this handler fills it.
			uiVerification.Text = PLCCodeVerifier.GeneratePLCCodeHash(Me.uiPLCCode.Text)
            ' The one-argument overload does not keep the data after the application exits. It can
            ' throw if another process holds the clipboard.
            Clipboard.SetDataObject(uiVerification.Text)
        End Sub

    End Class
End Namespace
