' Shows the contents of a HardwareOutputTracker in a form. The form has a list of the hardware
' outputs and two detail areas for the output picked by name: its output connectors and its output
' or-gate IDs. UpdateView stores the tracker and rebuilds all three areas. Picking a row records
' its text as the selected name and refreshes only the two detail areas. Both detail methods look
' that name up in the stored tracker and show empty content when it is not found. The window's
' screen number and position are read from user settings on load and written back on close.
Imports Basler.Utilities
Imports Basler.ConfigSettings

Namespace DiagramData

    Friend Class HardwareOutputsView

        ''' <summary>
        ''' Assigned only in UpdateView. The two detail methods dereference it without a null check,
        ''' so UpdateView must run before either of them is reached.
        ''' </summary>
        Private _hardwareOutputs As HardwareOutputTracker
        ''' <summary>
        ''' Survives UpdateView calls. After a refresh, the detail areas follow the same name if the
        ''' new tracker still contains it and are cleared otherwise.
        ''' </summary>
        Private _selectedOutputName As String = String.Empty

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        ''' <summary>
        ''' The field is assigned first because UpdateConnectorData and UpdateOrGateDetails read
        ''' _hardwareOutputs, not the parameter. Rebuilding the output list does not reset
        ''' _selectedOutputName.
        ''' </summary>
        Public Sub UpdateView(ByVal data As HardwareOutputTracker)
            _hardwareOutputs = data

            Me.UpdateHardwareOutputsView(data)
            Me.UpdateConnectorData()
            Me.UpdateOrGateDetails()
        End Sub

#Region " Form Events "

        ''' <summary>
        ''' Captures the current screen and location so that the Load handler can put the window
        ''' back in the same place next time it opens.
        ''' </summary>
        Private Sub HardwareOutputsView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            Dim savedPos As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
            UserSettings.Get().LogicLibrary.TestWindows.HardwareOutputs.ScreenNumber = savedPos.ScreenNum
            UserSettings.Get().LogicLibrary.TestWindows.HardwareOutputs.PositionX = savedPos.LocationX
            UserSettings.Get().LogicLibrary.TestWindows.HardwareOutputs.PositionY = savedPos.LocationY
        End Sub

        ''' <summary>
        ''' The column order set here must match the order in which UpdateHardwareOutputsView and
        ''' UpdateConnectorData add sub-items. Otherwise values land under the wrong headings.
        ''' </summary>
        Private Sub HardwareOutputViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Dim col As ColumnHeader

            ' //////////////////////////////////////////////////////////
            ' /// START - Setup Hardware Output list view
            ' //////////////////////////////////////////////////////////

            ' Add Columns
            col = Me.uiOutputView.Columns.Add("Name", 80, HorizontalAlignment.Left)
            col = Me.uiOutputView.Columns.Add("Part ID", 50, HorizontalAlignment.Center)
            col = Me.uiOutputView.Columns.Add("Input Port", 70, HorizontalAlignment.Center)
            col = Me.uiOutputView.Columns.Add("Count", 50, HorizontalAlignment.Center)
            col = Me.uiOutputView.Columns.Add("Link ID", 50, HorizontalAlignment.Center)
            col = Me.uiOutputView.Columns.Add("Output Type", 80, HorizontalAlignment.Center)
            col = Me.uiOutputView.Columns.Add("Contact Type", 80, HorizontalAlignment.Center)

            ' Set the options for the listview
            Me.uiOutputView.FullRowSelect = True
            Me.uiOutputView.GridLines = True
            ' Keeps the selected row highlighted after focus moves to another control, so the row
            ' whose details are shown stays marked.
            Me.uiOutputView.HideSelection = False
            Me.uiOutputView.LabelWrap = False
            Me.uiOutputView.MultiSelect = False
            ' Ascending sort orders rows by item text, which is the output name, rather than by
            ' the tracker's enumeration order.
            Me.uiOutputView.Sorting = SortOrder.Ascending
            Me.uiOutputView.View = View.Details

            ' //////////////////////////////////////////////////////////
            ' /// END - Setup Hardware Output list view
            ' //////////////////////////////////////////////////////////

            ' //////////////////////////////////////////////////////////
            ' /// START - Setup Output Connector list view
            ' //////////////////////////////////////////////////////////

            ' Add Columns
            col = Me.uiConnectorsView.Columns.Add("ID", 30, HorizontalAlignment.Left)
            col = Me.uiConnectorsView.Columns.Add("Part ID", 50, HorizontalAlignment.Center)
            col = Me.uiConnectorsView.Columns.Add("Port ID", 50, HorizontalAlignment.Center)
            col = Me.uiConnectorsView.Columns.Add("Output Part ID", 90, HorizontalAlignment.Center)

            ' Set the options for the listview
            Me.uiConnectorsView.FullRowSelect = True
            Me.uiConnectorsView.GridLines = True
            Me.uiConnectorsView.LabelWrap = False
            Me.uiConnectorsView.MultiSelect = False
            Me.uiConnectorsView.Sorting = SortOrder.Ascending
            Me.uiConnectorsView.View = View.Details

            ' //////////////////////////////////////////////////////////
            ' /// END - Setup Output Connector list view
            ' //////////////////////////////////////////////////////////

            ' //////////////////////////////////////////////////////////
            ' /// Get the stored location details for the window
            ' //////////////////////////////////////////////////////////

            Dim savedPosition As MonitorUtils.LocationDetails = Nothing
            ' A stored ScreenNum of -1 is treated below as no saved position, and the window then
            ' keeps its default placement.
            savedPosition.ScreenNum = UserSettings.Get().LogicLibrary.TestWindows.HardwareOutputs.ScreenNumber
            savedPosition.LocationX = UserSettings.Get().LogicLibrary.TestWindows.HardwareOutputs.PositionX
            savedPosition.LocationY = UserSettings.Get().LogicLibrary.TestWindows.HardwareOutputs.PositionY

            If (savedPosition.ScreenNum <> -1) Then
                MonitorUtils.SetScreenLocation(Me, savedPosition)
            End If

        End Sub

#End Region

#Region " UI Events "

        ''' <summary>
        ''' Acts only when exactly one row is selected. When the selection is cleared (count 0), the
        ''' previous name and its details stay on screen.
        ''' </summary>
        Private Sub uiOutputView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOutputView.SelectedIndexChanged

            If (Me.uiOutputView.SelectedItems.Count = 1) Then

                ' The first column holds OutputName, which is the key later passed to Contains and
                ' Item on the tracker.
                _selectedOutputName = Me.uiOutputView.SelectedItems(0).Text

                Me.UpdateConnectorData()

                Me.UpdateOrGateDetails()
            End If

        End Sub

#End Region

#Region " View Updates "

        ''' <summary>
        ''' Clears the connector list and then refills it only when the tracker contains the
        ''' selected name. The header label shows the name, or is blanked when the name is not
        ''' found. BeginUpdate and EndUpdate bracket the work so the list redraws once.
        ''' </summary>
        Private Sub UpdateConnectorData()
            Me.uiConnectorsView.BeginUpdate()
            Me.uiConnectorsView.Items.Clear()

            If (_hardwareOutputs.Contains(_selectedOutputName)) Then

                Me.uiOutputConnectorsLabel.Text = String.Format("{0} - Output Connectors", _selectedOutputName)

                Dim outputData As HardwareOutputTracker.HardwareOutputData = _hardwareOutputs.Item(_selectedOutputName)
                ' With zero connectors, the list stays empty but the label still names the output,
                ' which distinguishes "no connectors" from "no valid selection".
                If (outputData.OutputConnectorCount <> 0) Then
                    For Each connector As OutputConnectors.OutputConnector In outputData.OutputConnectors.Connectors
                        ' Adds one row per connector, in the column order ID, Part ID, Port ID,
                        ' Output Part ID set up in the Load handler.
                        Dim item As ListViewItem = Me.uiConnectorsView.Items.Add(connector.OutputID.ToString())
                        item.SubItems.Add(connector.PartID.ToString())
                        item.SubItems.Add(connector.OutputPortID.ToString())
                        item.SubItems.Add(connector.ObservedOutputPartID.ToString())
                    Next
                End If
            Else
                ' No Valid Output selected, so clear the label and listview
                Me.uiOutputConnectorsLabel.Text = String.Empty
            End If

            Me.uiConnectorsView.EndUpdate()
        End Sub

        ''' <summary>
        ''' Rebuilds every row from the tracker passed in. Each row gets the name, part ID, input
        ''' port, connector count, single-connector link part ID, and text labels for output type
        ''' and contact type.
        ''' </summary>
        Private Sub UpdateHardwareOutputsView(ByVal data As HardwareOutputTracker)
            Me.uiOutputView.BeginUpdate()
            Me.uiOutputView.Items.Clear()

            If (data.Count <> 0) Then
                For Each outputData As HardwareOutputTracker.HardwareOutputData In data.HardwareOutputsItems
                    Dim item As ListViewItem = Me.uiOutputView.Items.Add(outputData.OutputName)
                    item.SubItems.Add(outputData.HardwareOutputDetails.PartID.ToString())
                    item.SubItems.Add(outputData.HardwareOutputDetails.InputPortID.ToString())
                    item.SubItems.Add(outputData.OutputConnectorCount.ToString())
                    item.SubItems.Add(outputData.SingleConnectorLinkPartID.ToString())

                    ' Remote, LogicControlRelay and _61850Protocol map to short labels. Any other
                    ' output type value falls through to "Physical".
                    If (outputData.HardwareOutputDetails.OutputType = LogicInOuts.HardwareOutput.HardwareOutputType.Remote) Then
                        item.SubItems.Add("Remote")
                    ElseIf (outputData.HardwareOutputDetails.OutputType = LogicInOuts.HardwareOutput.HardwareOutputType.LogicControlRelay) Then
                        item.SubItems.Add("LCR")
                    ElseIf (outputData.HardwareOutputDetails.OutputType = LogicInOuts.HardwareOutput.HardwareOutputType._61850Protocol) Then
                        item.SubItems.Add("61850")
                    Else
                        item.SubItems.Add("Physical")
                    End If

                    ' None, NormallyClosed and NormallyOpen map to "None", "NC" and "NO". Any
                    ' other contact type value is shown as "NO/NC".
                    If (outputData.HardwareOutputDetails.ContactType = LogicInOuts.HardwareOutput.OutputContactType.None) Then
                        item.SubItems.Add("None")
                    ElseIf (outputData.HardwareOutputDetails.ContactType = LogicInOuts.HardwareOutput.OutputContactType.NormallyClosed) Then
                        item.SubItems.Add("NC")
                    ElseIf (outputData.HardwareOutputDetails.ContactType = LogicInOuts.HardwareOutput.OutputContactType.NormallyOpen) Then
                        item.SubItems.Add("NO")
                    Else
                        item.SubItems.Add("NO/NC")
                    End If
                Next
            End If
            Me.uiOutputView.EndUpdate()
        End Sub

        ''' <summary>
        ''' For a name found in the tracker, shows the or-gate's part ID, auto port part ID and
        ''' output port part ID, and makes their captions visible. Otherwise blanks all texts and
        ''' hides the captions so no stale values remain.
        ''' </summary>
        Private Sub UpdateOrGateDetails()
            If (_hardwareOutputs.Contains(_selectedOutputName)) Then

                Me.uiOrGateLabel.Text = String.Format("{0} - Output Or Gate Details", _selectedOutputName)

                Me.uiPartIDLabel.Visible = True
                Me.uiAutoPartIDLabel.Visible = True
                Me.uiOutputPartIDLabel.Visible = True

                Dim outputData As HardwareOutputTracker.HardwareOutputData = _hardwareOutputs.Item(_selectedOutputName)
                Me.uiPartID.Text = outputData.OutputOrGate.PartID.ToString()
                Me.uiAutoPartID.Text = outputData.OutputOrGate.AutoPortPartID.ToString()
                Me.uiOutputPartID.Text = outputData.OutputOrGate.OutputPortPartID.ToString()

            Else
                ' No Valid Output selected, so clear the labels and data
                Me.uiOrGateLabel.Text = String.Empty
                Me.uiPartID.Text = String.Empty
                Me.uiAutoPartID.Text = String.Empty
                Me.uiOutputPartID.Text = String.Empty

                Me.uiPartIDLabel.Visible = False
                Me.uiAutoPartIDLabel.Visible = False
                Me.uiOutputPartIDLabel.Visible = False

            End If
        End Sub

#End Region

    End Class

End Namespace
