Imports System.Windows.Forms
Imports Basler.Utilities

Namespace DiagramData

	''' <summary>
	''' Display details about the Off Page connector objects in the current diagram.
	''' </summary>
	Friend Class OffPageTrackerView

		''' <summary>
		''' Tracker from the last UpdateView call. UpdateInputListView reads the selected output's
		''' where-used entries from here.
		''' </summary>
		Dim _offPageTracker As OffPageTracker

		''' <summary>
		''' Name of the selected output.
		''' </summary>
		''' <remarks></remarks>
		Dim _selectedOutputName As String = String.Empty

		''' <summary>
		''' Update the view with the most current details that were passed in.
		''' </summary>
		''' <param name="data">The OffPageTracker object to use in updating the view.</param>
		''' <remarks>This method will populate the view's listview object.</remarks>
		Public Sub UpdateView(ByVal data As OffPageTracker)
			' Stored before either list is rebuilt, because UpdateInputListView reads this field
			' rather than a parameter.
			_offPageTracker = data
			UpdateOutputListView(data)
			' The input list is rebuilt for whatever name _selectedOutputName holds at this point.
			UpdateInputListView()
		End Sub

		''' <summary>
		''' Save the current screen and position of the window before closing.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub OffPageTrackerView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
			Dim location As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.ScreenNumber = location.ScreenNum
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.PositionX = location.LocationX
			ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.PositionY = location.LocationY
		End Sub

		''' <summary>
		''' Initialize the form.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks></remarks>
		Private Sub OffPageTrackerView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
			uiOutputListView.Columns.Add("Name", 100, HorizontalAlignment.Left)
			uiOutputListView.Columns.Add("Layer Name", 100, HorizontalAlignment.Left)
			uiOutputListView.Columns.Add("View", 40, HorizontalAlignment.Center)
			uiOutputListView.Columns.Add("Input Count", 80, HorizontalAlignment.Center)
			uiOutputListView.FullRowSelect = True
			uiOutputListView.GridLines = True
			uiOutputListView.HideSelection = False
			uiOutputListView.LabelWrap = False
			uiOutputListView.MultiSelect = False
			' Rows are ordered by the Name text, and this sort order is kept after every refill.
			uiOutputListView.Sorting = System.Windows.Forms.SortOrder.Ascending
			uiOutputListView.View = View.Details

			uiInputListView.Columns.Add("Layer Name", 100, HorizontalAlignment.Left)
			uiInputListView.Columns.Add("View", 40, HorizontalAlignment.Center)
			uiInputListView.Columns.Add("Count", 60, HorizontalAlignment.Center)
			uiInputListView.FullRowSelect = True
			uiInputListView.GridLines = True
			uiInputListView.LabelWrap = False
			uiInputListView.MultiSelect = False
			uiInputListView.Sorting = System.Windows.Forms.SortOrder.Ascending
			uiInputListView.View = View.Details

			'If the form has been opened before, set the position to that last position.  Otherwise, it will default to
			' whatever screen the user was on when the application loaded.
			Dim location As MonitorUtils.LocationDetails = Nothing
			location = New MonitorUtils.LocationDetails
			location.ScreenNum = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.ScreenNumber
			location.LocationX = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.PositionX
			location.LocationY = ConfigSettings.UserSettings.Get.LogicLibrary.TestWindows.OffPageTracker.PositionY

			If location.ScreenNum <> -1 Then MonitorUtils.SetScreenLocation(Me, location)
		End Sub

		''' <summary>
		''' An item has been selected in the list.
		''' </summary>
		''' <param name="sender">Control creating the event.</param>
		''' <param name="e">Event arguments.</param>
		''' <remarks>Update the Input List views.</remarks>
		Private Sub uiOutputListView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiOutputListView.SelectedIndexChanged
			' With MultiSelect off, the count is 0 or 1. It is 0 while the selection is being
			' cleared or changed, and that empties the input list and its heading.
			If uiOutputListView.SelectedItems.Count = 1 Then
				' The row text is the OutputName it was built from, so this is the name looked up
				' in the tracker.
				_selectedOutputName = uiOutputListView.SelectedItems.Item(0).Text
				UpdateInputListView()
			Else
				_selectedOutputName = ""
				UpdateInputListView()
			End If
		End Sub

		''' <summary>
		''' Update the Input List view.
		''' </summary>
		''' <remarks></remarks>
		Private Sub UpdateInputListView()
			uiInputListView.BeginUpdate()
			uiInputListView.Items.Clear()

			'Make sure that the offPage name exists in the tracker
			If _offPageTracker.ContainsKey(_selectedOutputName) Then
				uiInputWhereUsed.Text = String.Format("Input '{0}' Where Used", _selectedOutputName)

				Dim offPage As OffPageTracker.OffPageItem = _offPageTracker(_selectedOutputName)
				' An output with no where-used entries still shows its heading over an empty list.
				If offPage.WhereUsed.Count <> 0 Then
					For Each item As OPWhereUsedTracker.OPWhereUsedItem In offPage.WhereUsed.WhereUsedItems
						Dim viewItem As ListViewItem = uiInputListView.Items.Add(item.LayerName)
						viewItem.SubItems.Add(item.LogicViewNumber.ToString)
						viewItem.SubItems.Add(item.Count.ToString)
					Next
				End If
			Else
				uiInputWhereUsed.Text = String.Empty
			End If

			uiInputListView.EndUpdate()
		End Sub

		''' <summary>
		''' Update the Output List View.
		''' </summary>
		''' <param name="data">OffPageTracker object to use in updating the view.</param>
		''' <remarks></remarks>
		Private Sub UpdateOutputListView(ByVal data As OffPageTracker)
			' Redraw is suspended while the rows are replaced; EndUpdate below must always run.
			uiOutputListView.BeginUpdate()
			uiOutputListView.Items.Clear()

			If data.Count <> 0 Then
				For Each opItm As OffPageTracker.OffPageItem In data.OffPageItems
					Dim opViewItm As ListViewItem = uiOutputListView.Items.Add(opItm.OutputName)
					opViewItm.SubItems.Add(opItm.OutputLayerName)
					opViewItm.SubItems.Add(opItm.OutputLayerViewNumber.ToString)
					opViewItm.SubItems.Add(opItm.InputCount.ToString)
				Next
			End If

			uiOutputListView.EndUpdate()
		End Sub
	End Class
End Namespace
