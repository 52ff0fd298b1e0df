' A form that shows object counts for a diagram, both for the whole diagram and for one chosen
' layer, plus a list of node types with version and count. UpdateView is the entry point: it
' writes each figure into a label, and any watched label whose text actually changes is shaded
' dark by the shared TextChanged handler. UpdateView then starts a timer whose first tick restores
' the normal color, so changed values flash briefly. Activating the form also clears the shading.
' Load builds the list columns and restores the saved window position, and FormClosing writes that
' position back to user settings.
Imports Basler.IXSATRO.LogicLibrary2.DiagramData
Imports Basler.ConfigSettings
Imports Basler.Utilities

Namespace DiagramData
Friend Class BeanCounterView

    Public Sub UpdateView(ByVal data As BeanCounter, ByVal activeLayer As String)

        ' Update Diagram Total Objects
        uiLayerTotals.Text = activeLayer + " Layer Totals"
        uiNodesTotal.Text = data.Totals.LogicNodes.ToString()
        ' Regular and invisible links are shown as one sum, and the tooltip splits it over two
        ' lines with CR LF. For example, 5 regular and 2 invisible links show 7, with "Regular -
        ' 5" and "Invisible - 2" in the tooltip.
        uiLinksTotal.Text = (data.Totals.GraphLinks + data.Totals.InvisibleGraphLinks).ToString()
        uiToolTip.SetToolTip(uiLinksTotal, String.Format("Regular - {0}{2}Invisible - {1}", data.Totals.GraphLinks, data.Totals.InvisibleGraphLinks, Chr(13) + Chr(10)))
        uiCommentsTotal.Text = data.Totals.CommentBlocks.ToString()
        ' The grand total adds nodes, both link kinds and comment blocks; 10 + 5 + 2 + 3 shows 20.
        ' This label is not in the TextChanged handler list, so it never flashes.
        uiTotal.Text = (data.Totals.LogicNodes + data.Totals.GraphLinks + data.Totals.InvisibleGraphLinks + data.Totals.CommentBlocks).ToString()

        ' Update Diagram Total Ports / Logic Element State
        uiUnLinkInputTotal.Text = data.Totals.UnLinkedInputPorts.ToString()
        uiUnLinkOutputTotal.Text = data.Totals.UnLinkedOutputPorts.ToString()
        uiInvalidObjectTotal.Text = data.Totals.InvalidLogicObjects.ToString()
        uiInvalidInternalNodesTotal.Text = data.Totals.InvalidInternalLogicNodes.ToString()

        ' Get the active layer stats
        Dim layerCounter As BeanCounter.BeanCounterItem = data(activeLayer)

        ' Update Layer Total Objects
        uiNodesLayer.Text = layerCounter.LogicNodes.ToString()
        ' The layer figures come from the item that data(activeLayer) returns. They use the same
        ' formulas as the diagram totals, so changes to one block should be mirrored in the other.
        uiLinksLayer.Text = (layerCounter.GraphLinks + layerCounter.InvisibleGraphLinks).ToString()
        uiToolTip.SetToolTip(uiLinksLayer, String.Format("Regular - {0}{2}Invisible - {1}", layerCounter.GraphLinks, layerCounter.InvisibleGraphLinks, Chr(13) + Chr(10)))
        uiCommentsLayer.Text = layerCounter.CommentBlocks.ToString()
        uiLayer.Text = (layerCounter.LogicNodes + layerCounter.GraphLinks + layerCounter.InvisibleGraphLinks + layerCounter.CommentBlocks).ToString()

        ' Update Layer Total Ports / Logic Element State
        uiUnLinkInputLayer.Text = layerCounter.UnLinkedInputPorts.ToString()
        uiUnLinkOutputLayer.Text = layerCounter.UnLinkedOutputPorts.ToString()
        uiInvalidObjectLayer.Text = layerCounter.InvalidLogicObjects.ToString()
        uiInvalidInternalNodesLayer.Text = layerCounter.InvalidInternalLogicNodes.ToString()

        ' The timer is enabled only after all labels are written, so the shading set by
        ' TextChanged stays on for one timer interval before the tick clears it.
        uiColorTimer.Enabled = True

        ' Nodes data is update limited
        UpdateListView(data.LogicNodes)

    End Sub

    ''' <summary>
    ''' Activation resets the same fourteen labels as the timer tick, which clears any shading still
    ''' left when the user returns to the form.
    ''' </summary>
    Private Sub BeanCounterView_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        uiNodesTotal.BackColor = Drawing.SystemColors.Control
        uiLinksTotal.BackColor = Drawing.SystemColors.Control
        uiCommentsTotal.BackColor = Drawing.SystemColors.Control
        uiUnLinkInputTotal.BackColor = Drawing.SystemColors.Control
        uiUnLinkOutputTotal.BackColor = Drawing.SystemColors.Control
        uiInvalidObjectTotal.BackColor = Drawing.SystemColors.Control
        uiInvalidInternalNodesTotal.BackColor = Drawing.SystemColors.Control
        uiNodesLayer.BackColor = Drawing.SystemColors.Control
        uiLinksLayer.BackColor = Drawing.SystemColors.Control
        uiCommentsLayer.BackColor = Drawing.SystemColors.Control
        uiUnLinkInputLayer.BackColor = Drawing.SystemColors.Control
        uiUnLinkOutputLayer.BackColor = Drawing.SystemColors.Control
        uiInvalidObjectLayer.BackColor = Drawing.SystemColors.Control
        uiInvalidInternalNodesLayer.BackColor = Drawing.SystemColors.Control
    End Sub

    ''' <summary>
    ''' The screen number and X/Y position are stored in user settings here, and Load reads them
    ''' back on the next open.
    ''' </summary>
    Private Sub BeanCounterView_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Save Window Size and Location data
        Dim locDetails As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)

        UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.ScreenNumber = locDetails.ScreenNum
        UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.PositionX = locDetails.LocationX
        UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.PositionY = locDetails.LocationY
    End Sub

    Private Sub BeanCounterView_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Set up node lis view
        uiNodeListView.Columns.Add("Node Name", 200, HorizontalAlignment.Left)
        uiNodeListView.Columns.Add("Version", 50, HorizontalAlignment.Center)
        uiNodeListView.Columns.Add("Count", 50, HorizontalAlignment.Center)
        uiNodeListView.FullRowSelect = True
        uiNodeListView.GridLines = True
        uiNodeListView.LabelWrap = False
        uiNodeListView.MultiSelect = False
        ' Ascending sorting orders rows by the item text, which is the node name in the first
        ' column.
        uiNodeListView.Sorting = SortOrder.Ascending
        uiNodeListView.View = View.Details

        ' Restore Window Size and Location data
        Dim locDetails As MonitorUtils.LocationDetails = New MonitorUtils.LocationDetails()

        locDetails.ScreenNum = UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.ScreenNumber
        locDetails.LocationX = UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.PositionX
        locDetails.LocationY = UserSettings.Get.LogicLibrary.TestWindows.BeanCounter.PositionY

        ' A stored screen number of -1 is treated as "no saved position", and the form keeps its
        ' default placement.
        If locDetails.ScreenNum <> -1 Then
            MonitorUtils.SetScreenLocation(Me, locDetails)
        End If
    End Sub

    ''' <summary>
    ''' This handler serves only the fourteen count labels. DirectCast assumes every sender is a
    ''' Label and throws if another control type is attached to it.
    ''' </summary>
    Private Sub textBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiInvalidInternalNodesTotal.TextChanged, uiInvalidInternalNodesLayer.TextChanged, uiInvalidObjectTotal.TextChanged, uiInvalidObjectLayer.TextChanged, uiUnLinkOutputTotal.TextChanged, uiUnLinkOutputLayer.TextChanged, uiUnLinkInputTotal.TextChanged, uiUnLinkInputLayer.TextChanged, uiNodesTotal.TextChanged, uiLinksTotal.TextChanged, uiCommentsTotal.TextChanged, uiNodesLayer.TextChanged, uiLinksLayer.TextChanged, uiCommentsLayer.TextChanged
        Dim senderLabel As Label = DirectCast(sender, Label)
        senderLabel.BackColor = Drawing.SystemColors.ControlDark
    End Sub

    Private Sub uiColorTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles uiColorTimer.Tick
        ' Disabling the timer first makes each flash a single tick. The next UpdateView call
        ' enables it again.
        uiColorTimer.Enabled = False
        uiNodesTotal.BackColor = Drawing.SystemColors.Control
        uiLinksTotal.BackColor = Drawing.SystemColors.Control
        uiCommentsTotal.BackColor = Drawing.SystemColors.Control
        uiUnLinkInputTotal.BackColor = Drawing.SystemColors.Control
        uiUnLinkOutputTotal.BackColor = Drawing.SystemColors.Control
        uiInvalidObjectTotal.BackColor = Drawing.SystemColors.Control
        uiInvalidInternalNodesTotal.BackColor = Drawing.SystemColors.Control
        uiNodesLayer.BackColor = Drawing.SystemColors.Control
        uiLinksLayer.BackColor = Drawing.SystemColors.Control
        uiCommentsLayer.BackColor = Drawing.SystemColors.Control
        uiUnLinkInputLayer.BackColor = Drawing.SystemColors.Control
        uiUnLinkOutputLayer.BackColor = Drawing.SystemColors.Control
        uiInvalidObjectLayer.BackColor = Drawing.SystemColors.Control
        uiInvalidInternalNodesLayer.BackColor = Drawing.SystemColors.Control
    End Sub

    Private Sub UpdateListView(ByVal data As LogicNodes)
        ' BeginUpdate suspends repainting while the list is rebuilt. Every exit path must reach
        ' EndUpdate, which is why the empty case calls it before returning.
        uiNodeListView.BeginUpdate()
        uiNodeListView.Items.Clear()

        If data.Count = 0 Then
            uiNodeListView.EndUpdate()
            Return
        End If

        ' Add the nodes to the list view
        For Each node As LogicNodes.LogicNode In data.Nodes

            ' Split the name and version
            Dim values() As String = node.NodeName.Split(":"c)

            ' Add the name
            Dim item As ListViewItem = uiNodeListView.Items.Add(values(0))

            ' Add the verion if it is present
            If values.GetUpperBound(0) > 0 Then
                ' The name is split on colons, so "Relay:2" gives the name "Relay" and version
                ' "2". Any parts after a second colon are not shown.
                item.SubItems.Add(values(1))
            Else
                ' A name without a colon gets an empty version cell, which keeps Count in the
                ' third column for every row.
                item.SubItems.Add(String.Empty)
            End If

            ' Add the count
            item.SubItems.Add(node.NodeCount.ToString())
        Next
        ' EndUpdate repaints the list once, after all rows have been added.
        uiNodeListView.EndUpdate()
    End Sub
End Class
End Namespace
