Imports System.Windows.Forms
Imports Basler.Utilities

Namespace DiagramData

	''' <summary>
	''' Display details about the multi-port gate objects in the current diagram.
	''' </summary>
	Friend Class MultiPortGatesView
		''' <summary>
		''' Update the view with the most current details that were passed in.
		''' </summary>
		''' <param name="data">The MultiPortGates object to use in updating the view.</param>
		''' <remarks>This method will populate the view's listview object.</remarks>
		Public Sub UpdateView(ByVal data As MultiPortGates)
			UpdateListView(data)
		End Sub

		''' <summary>
		''' Save the current screen and position of the window before closing.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub MultiPortGatesView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
			' The position is captured on every close and written into the user settings, so the
			' next Load can restore it.
			Dim location As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.ScreenNumber = location.ScreenNum
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.PositionX = location.LocationX
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.PositionY = location.LocationY
		End Sub

		''' <summary>
		''' Initialize the form.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub MultiPortGateCollectionView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
			uiMPGListView.Columns.Add("PartID", 48, HorizontalAlignment.Left)
			uiMPGListView.Columns.Add("Layer Name", 80, HorizontalAlignment.Center)
			uiMPGListView.Columns.Add("Input Ports", 68, HorizontalAlignment.Center)
			uiMPGListView.Columns.Add("Input Connections", 100, HorizontalAlignment.Center)
			uiMPGListView.FullRowSelect = True
			uiMPGListView.GridLines = True
			uiMPGListView.HideSelection = False
			uiMPGListView.LabelWrap = False
			uiMPGListView.MultiSelect = False
			' Ascending sort orders rows by the PartID text, not its numeric value, so "10" is
			' listed before "9".
			uiMPGListView.Sorting = System.Windows.Forms.SortOrder.Ascending
			uiMPGListView.View = View.Details

			'If the form has been opened before, set the position to that last position.  Otherwise, it will default to
			' whatever screen the user was on when the application loaded.
			Dim location As MonitorUtils.LocationDetails = Nothing
			location = New MonitorUtils.LocationDetails
			location.ScreenNum = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.ScreenNumber
			location.LocationX = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.PositionX
			location.LocationY = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.MultiPortGates.PositionY

			' A screen number of -1 means no saved position, and the form keeps its default
			' placement.
			If location.ScreenNum <> -1 Then MonitorUtils.SetScreenLocation(Me, location)
		End Sub

		''' <summary>
		''' Update the multi-port gate list view.
		''' </summary>
		''' <param name="data">MultiPortGates object to use in updating the view.</param>
		''' <remarks></remarks>
		Private Sub UpdateListView(ByVal data As MultiPortGates)
			' BeginUpdate stops the list repainting while it is cleared and refilled. EndUpdate
			' must always follow it, or the list stays frozen.
			uiMPGListView.BeginUpdate()
			uiMPGListView.Items.Clear()

			' The list was cleared above, so an empty collection leaves it blank.
			If data.Count <> 0 Then
				For Each mpg As MultiPortGates.MultiPortGateData In data.MultiPortGateList
					Dim itm As ListViewItem = uiMPGListView.Items.Add(mpg.MultiPortGatePartID.ToString)
					' Gates whose IsInDiagram is False get a yellow row. By default sub-items take
					' the item's style, so the whole row is coloured.
					If mpg.IsInDiagram = False Then itm.BackColor = Color.Yellow
					itm.SubItems.Add(mpg.LayerName)
					itm.SubItems.Add(mpg.InputPorts.ToString)
					itm.SubItems.Add(mpg.InputPortConnections.ToString)
				Next
			End If

			uiMPGListView.EndUpdate()
		End Sub
	End Class
End Namespace
