''' <summary>
''' Shows a HardwareOutputCollection as an output list, a connector list and an OR-gate detail panel
''' that are linked to each other. UpdateView stores the collection and fills the output list with
''' one row per output. It then refreshes the connector list and the gate fields for the name held
''' in _selectedOutputName. Picking a row in the output list changes that name and reruns the same
''' two refreshes against the stored collection. Both refreshes look the name up with Contains, and
''' when it is absent they blank their captions and values. UpdateView must run before any refresh,
''' because the refreshes read the stored collection.
''' </summary>
Public Class HardwareOutputViewer

#Region " Private Fields "

    ''' <summary>
    ''' Set only by UpdateView, and read by both refresh methods, so those methods depend on
    ''' UpdateView having run first.
    ''' </summary>
    Private _hardwareOutputs As HardwareOutputCollection
    ''' <summary>
    ''' Holds the name of the output last picked in uiOutputView and is kept across UpdateView
    ''' calls, so a reloaded collection that still holds this name keeps showing that output's
    ''' connectors and gate details.
    ''' </summary>
    Private _selectedOutputName As String = String.Empty

#End Region

#Region " Public Sub Methods "

    Public Sub UpdateView(ByVal data As HardwareOutputCollection)
        ' save the collection that was passed in so it is available for the
        ' View to change to when other Hardware Outputs are selected
        _hardwareOutputs = data
        ' The output list is rebuilt first, but the two refreshes that follow don't read it; they
        ' use only the stored collection and the selected name.
        UpdateHardwareOutputsView(data)
        UpdateConnectorData()
        UpdateOrGateDetails()
    End Sub

#End Region

#Region " Private Methods "

    Private Sub HardwareOutputViewer_Load(ByVal sender As Object, 
                                          ByVal e As System.EventArgs) Handles MyBase.Load
        ' create the hardware output list view columns for display
        uiOutputView.Columns.Add("Name", 80, HorizontalAlignment.Left)
        ' These columns must stay in the same order as the SubItems added in
        ' UpdateHardwareOutputsView: name, part ID, input port, connector count, link part ID,
        ' output type, contact type.
        uiOutputView.Columns.Add("Part ID", 50, HorizontalAlignment.Center)
        uiOutputView.Columns.Add("Input Port", 70, HorizontalAlignment.Center)
        uiOutputView.Columns.Add("Count", 50, HorizontalAlignment.Center)
        uiOutputView.Columns.Add("Link ID", 50, HorizontalAlignment.Center)
        uiOutputView.Columns.Add("Output Type", 80, HorizontalAlignment.Center)
        uiOutputView.Columns.Add("Contact Type", 80, HorizontalAlignment.Center)

        ' display selected items in view completely
        uiOutputView.FullRowSelect = True
        ' show grid lines for readability
        uiOutputView.GridLines = True
        ' do not hide the selected rows when the view loses focus
        uiOutputView.HideSelection = False
        ' do not let labels word wrap
        uiOutputView.LabelWrap = False
        ' do not allow multiple items to be selected at once
        uiOutputView.MultiSelect = False
        ' sort in alphabetical order by default
        uiOutputView.Sorting = SortOrder.Ascending
        ' show details view
        uiOutputView.View = View.Details


        ' add column headers to the connectors show on the user interface
        uiConnectorsView.Columns.Add("ID", 30, HorizontalAlignment.Left)
        ' These columns match the SubItems order in UpdateConnectorData: output ID, part ID,
        ' output port ID, observed output part ID.
        uiConnectorsView.Columns.Add("Part ID", 50, HorizontalAlignment.Center)
        uiConnectorsView.Columns.Add("Port ID", 50, HorizontalAlignment.Center)
        uiConnectorsView.Columns.Add("Output Part ID", 90, HorizontalAlignment.Center)

        ' display selected items in view completely
        uiConnectorsView.FullRowSelect = True
        ' show grid lines for readability
        uiConnectorsView.GridLines = True
        ' do not let labels word wrap
        uiConnectorsView.LabelWrap = False
        ' do not allow multiple items to be selected at once
        uiConnectorsView.MultiSelect = False
        ' sort in alphabetical order by default
        uiConnectorsView.Sorting = SortOrder.Ascending
        ' show details view
        uiConnectorsView.View = View.Details
    End Sub

    Private Sub uiOutputView_SelectedIndexChanged(ByVal sender As Object, 
                                                  ByVal e As EventArgs) Handles uiOutputView.SelectedIndexChanged
        ' With MultiSelect off the count is 0 or 1, and the event also fires when a row is
        ' deselected; that case is skipped, so the panes keep showing the last chosen output.
        If (uiOutputView.SelectedItems.Count = 1) Then
            ' The row text is the output name, which both refresh methods use as the key for
            ' Contains and the collection indexer.
            _selectedOutputName = uiOutputView.SelectedItems(0).Text

            UpdateConnectorData()
            UpdateOrGateDetails()
        End If
    End Sub

    Private Sub UpdateConnectorData()
        Dim item As HardwareOutputCollection.HardwareOutputItem
        Dim connector As OutputConnectorsCollection.OutputConnector
        Dim viewItem As ListViewItem

        ' BeginUpdate and EndUpdate suppress redrawing while the list is cleared and refilled, and
        ' every path reaches the EndUpdate below.
        uiConnectorsView.BeginUpdate()
        uiConnectorsView.Items.Clear()

        ' When the name isn't in the collection, for example before any selection or after a
        ' reload that dropped it, only the caption is blanked, because the list was already
        ' cleared above.
        If (_hardwareOutputs.Contains(_selectedOutputName)) Then
            uiOutputConnectorsLabel.Text = String.Format("{0} - Output Connectors", _selectedOutputName)

            item = _hardwareOutputs(_selectedOutputName)
            ' A count of zero skips the loop, so the list stays empty while the caption still
            ' names the output.
            If (item.OutputConnectorCount <> 0) Then
                For Each connector In item.OutputConnectors.Connectors
                    viewItem = uiConnectorsView.Items.Add(connector.OutputID.ToString())
                    viewItem.SubItems.Add(connector.PartID.ToString())
                    viewItem.SubItems.Add(connector.OutputPortID.ToString())
                    viewItem.SubItems.Add(connector.ObservedOutputPartID.ToString())
                Next
            End If
        Else
            uiOutputConnectorsLabel.Text = String.Empty
        End If
        uiConnectorsView.EndUpdate()
    End Sub

    Private Sub UpdateHardwareOutputsView(ByVal data As Basler.IXSATRO.LogicLibrary.HardwareOutputCollection)
        Dim item As LogicLibrary.HardwareOutputCollection.HardwareOutputItem
        Dim viewItem As ListViewItem

        uiOutputView.BeginUpdate()
        uiOutputView.Items.Clear()

        ' An empty collection leaves the list cleared, so rows from an earlier collection never
        ' remain.
        If (data.Count <> 0) Then
            For Each item In data.HardwareOutputsItems
                ' Because Sorting is Ascending, rows appear ordered by this name text rather than
                ' in collection order.
                viewItem = uiOutputView.Items.Add(item.OutputName)
                viewItem.SubItems.Add(item.HardwareOutputDetails.PartID.ToString())
                viewItem.SubItems.Add(item.HardwareOutputDetails.InputPortID.ToString())
                viewItem.SubItems.Add(item.OutputConnectorCount.ToString())
                viewItem.SubItems.Add(item.SingleConnectorLinkPartID.ToString())
                ' Any output type other than Remote, LogicControlRelay or _61850Protocol falls
                ' through to "Physical".
                If item.HardwareOutputDetails.OutputType = _
                    LogicLibrary.LogicInOuts.HardwareOutput.HardwareOutputType.Remote Then
                    viewItem.SubItems.Add("Remote")
                ElseIf item.HardwareOutputDetails.OutputType = _
                        LogicLibrary.LogicInOuts.HardwareOutput.HardwareOutputType.LogicControlRelay Then
                    viewItem.SubItems.Add("LCR")
                ElseIf item.HardwareOutputDetails.OutputType = _
                       LogicLibrary.LogicInOuts.HardwareOutput.HardwareOutputType._61850Protocol Then
                    viewItem.SubItems.Add("61850")
                Else
                    viewItem.SubItems.Add("Physical")
                End If

                ' Any contact type other than None, NormallyClosed or NormallyOpen is shown as
                ' "NO/NC".
                If item.HardwareOutputDetails.ContactType = _
                    LogicLibrary.LogicInOuts.HardwareOutput.OutputContactType.None Then
                    viewItem.SubItems.Add("None")
                ElseIf item.HardwareOutputDetails.ContactType = _
                       LogicLibrary.LogicInOuts.HardwareOutput.OutputContactType.NormallyClosed Then
                    viewItem.SubItems.Add("NC")
                ElseIf item.HardwareOutputDetails.ContactType = _
                       LogicLibrary.LogicInOuts.HardwareOutput.OutputContactType.NormallyOpen Then
                    viewItem.SubItems.Add("NO")
                Else
                    viewItem.SubItems.Add("NO/NC")
                End If
            Next
        End If

        uiOutputView.EndUpdate()
    End Sub

    Private Sub UpdateOrGateDetails()
        ' Uses the same lookup as UpdateConnectorData, so both panes show or blank together for
        ' the same name.
        If (_hardwareOutputs.Contains(_selectedOutputName)) Then
            uiOrGateLabel.Text = String.Format("{0} - Output Or Gate Details", _selectedOutputName)
            ' The captions are hidden in the blank state and shown again here, so the panel never
            ' shows captions next to empty values.
            uiPartIDLabel.Visible = True
            uiAutoPartIDLabel.Visible = True
            uiOutputPartIDLabel.Visible = True

            Dim item As LogicLibrary.HardwareOutputCollection.HardwareOutputItem = _
                _hardwareOutputs(_selectedOutputName)

            ' All three values come from the selected output's OutputOrGate and are shown as plain
            ' numbers.
            uiPartID.Text = item.OutputOrGate.PartID.ToString()
            uiAutoPartID.Text = item.OutputOrGate.AutoPortPartID.ToString()
            uiOutputPartID.Text = item.OutputOrGate.OutputPortPartID.ToString()
        Else
            uiOrGateLabel.Text = String.Empty
            uiPartID.Text = String.Empty
            uiAutoPartID.Text = String.Empty
            uiOutputPartID.Text = String.Empty
            uiPartIDLabel.Visible = False
            uiAutoPartIDLabel.Visible = False
            uiOutputPartIDLabel.Visible = False
        End If
    End Sub

#End Region

End Class
