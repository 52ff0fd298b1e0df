' Shows counts of logic objects from a BeanCounter, both for the whole drawing and for one named
' layer, and lists the tracked nodes. UpdateView writes every label and then refills the list. Any
' watched label whose text actually changes is darkened by textBox_TextChanged. UpdateView then
' starts uiColorTimer, and its Tick handler restores the normal color. The list's columns are
' created in Load, before UpdateListView adds rows.
Imports Basler.IXSATRO.DataLibrary

Public Class BeanCounterView

#Region "Public Methods"
    ''' <summary>
    ''' The total labels come from data.Totals. The layer labels come from the item that data's
    ''' indexer returns for activeLayer.
    ''' </summary>
    Public Sub UpdateView(ByVal data As BeanCounter, ByVal activeLayer As String)
        ' sets label text and highlight
        uiLayerTotals.Text = activeLayer & " Layer Totals"
        uiNodesTotal.Text = data.Totals.LogicNodes.ToString()
        ' The label adds regular and invisible links, and the tooltip splits them: 5 regular and 2
        ' invisible show 7, with "Regular - 5" and "Invisible - 2" on two lines.
        uiLinksTotal.Text = (data.Totals.GraphLinks + data.Totals.InvisibleGraphLinks).ToString
        uiToolTip.SetToolTip(uiLinksTotal, "Regular - " & data.Totals.GraphLinks.ToString & _
                             vbCrLf & "Invisible - " & data.Totals.InvisibleGraphLinks.ToString)
        uiCommentsTotal.Text = data.Totals.CommentBlocks.ToString
        ' The grand total counts nodes, both kinds of link and comment blocks, but not unlinked
        ' ports or invalid objects. For example, 10 + 5 + 2 + 3 shows 20.
        uiTotal.Text = (data.Totals.LogicNodes + data.Totals.GraphLinks + data.Totals.InvisibleGraphLinks + data.Totals.CommentBlocks).ToString
        uiUnLinkInputTotal.Text = data.Totals.UnLinkedInputPorts.ToString
        uiUnLinkOutputTotal.Text = data.Totals.UnLinkedOutputPorts.ToString
        uiInvalidObjectTotal.Text = data.Totals.InvalidLogicObjects.ToString
        ' Layer Totals
        Dim layer As BeanCounter.BeanCounterItem = data(activeLayer)
        uiNodesLayer.Text = layer.LogicNodes.ToString
        uiLinksLayer.Text = (layer.GraphLinks + layer.InvisibleGraphLinks).ToString
        uiToolTip.SetToolTip(uiLinksLayer, "Regular - " & layer.GraphLinks.ToString & _
                             vbCrLf & "Invisible - " & layer.InvisibleGraphLinks.ToString)
        uiCommentsLayer.Text = layer.CommentBlocks.ToString
        uiLayer.Text = (layer.LogicNodes + layer.GraphLinks + layer.InvisibleGraphLinks + layer.CommentBlocks).ToString
        uiUnLinkInputLayer.Text = layer.UnLinkedInputPorts.ToString
        uiUnLinkOutputLayer.Text = layer.UnLinkedOutputPorts.ToString
        uiInvalidObjectLayer.Text = layer.InvalidLogicObjects.ToString

        ' enable color timer which will change the backcolor of the labels after 1 secs.
        uiColorTimer.Enabled = True
        ' update node tracker
        UpdateListView(data.NodeTracker)
    End Sub
#End Region

    ''' <summary>
    ''' Clears the same ten highlights as the timer, so they disappear as soon as the window is
    ''' brought forward.
    ''' </summary>
    Private Sub BeanCounterView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' reset highlight when the window is active.
        uiNodesTotal.BackColor = SystemColors.Control
        uiLinksTotal.BackColor = SystemColors.Control
        uiCommentsTotal.BackColor = SystemColors.Control
        uiUnLinkInputTotal.BackColor = SystemColors.Control
        uiUnLinkOutputTotal.BackColor = SystemColors.Control
        ' Layer Totals
        uiNodesLayer.BackColor = SystemColors.Control
        uiLinksLayer.BackColor = SystemColors.Control
        uiCommentsLayer.BackColor = SystemColors.Control
        uiUnLinkInputLayer.BackColor = SystemColors.Control
        uiUnLinkOutputLayer.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' UpdateListView adds exactly three cells per row to match these columns. Ascending sorting
    ''' orders rows by node name, not by count.
    ''' </summary>
    Private Sub BeanCounterView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        uiNodeListView.Columns.Add("Node Name", 120, HorizontalAlignment.Left)
        uiNodeListView.Columns.Add("Version", 50, HorizontalAlignment.Center)
        uiNodeListView.Columns.Add("Count", 50, HorizontalAlignment.Center)
        uiNodeListView.FullRowSelect = True
        uiNodeListView.GridLines = True
        uiNodeListView.LabelWrap = False
        uiNodeListView.MultiSelect = False
        uiNodeListView.Sorting = SortOrder.Ascending
        uiNodeListView.View = View.Details
    End Sub

    ''' <summary>
    ''' TextChanged fires only when the text differs, so only values that moved are darkened.
    ''' uiTotal, uiLayer and the invalid-object labels are not in this list and never highlight.
    ''' </summary>
    Private Sub textBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiCommentsTotal.TextChanged, _
        uiLinksTotal.TextChanged, uiNodesTotal.TextChanged, uiUnLinkInputTotal.TextChanged, uiUnLinkInputLayer.TextChanged, uiUnLinkOutputTotal.TextChanged, uiUnLinkOutputLayer.TextChanged, _
        uiCommentsLayer.TextChanged, uiLinksLayer.TextChanged, uiNodesLayer.TextChanged
        ' highight the label whos text has changed
        CType(sender, Label).BackColor = SystemColors.ControlDark
    End Sub

    ''' <summary>
    ''' Disabling the timer first makes it fire once per UpdateView instead of repeating.
    ''' </summary>
    Private Sub uiColorTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiColorTimer.Tick
        ' reset color of labels
        uiColorTimer.Enabled = False
        ' reset labels highliets after 1 secs
        uiNodesTotal.BackColor = SystemColors.Control
        uiLinksTotal.BackColor = SystemColors.Control
        uiCommentsTotal.BackColor = SystemColors.Control
        uiUnLinkInputTotal.BackColor = SystemColors.Control
        uiUnLinkOutputTotal.BackColor = SystemColors.Control
        ' Layer Totals
        uiNodesLayer.BackColor = SystemColors.Control
        uiLinksLayer.BackColor = SystemColors.Control
        uiCommentsLayer.BackColor = SystemColors.Control
        uiUnLinkInputLayer.BackColor = SystemColors.Control
        uiUnLinkOutputLayer.BackColor = SystemColors.Control
    End Sub

#Region "Private Methods"
    ''' <summary>
    ''' Rows are rebuilt from scratch on every call, so nodes that are no longer tracked drop out.
    ''' </summary>
    Private Sub UpdateListView(ByVal data As NodeTrackerCollection)
        ' stop the display from drawing while were loading up the collection.
        uiNodeListView.BeginUpdate()
        ' clear out the nodes from the last update
        uiNodeListView.Items.Clear()

        If data.Count <> 0 Then
            For Each item As NodeTrackerCollection.NodeTrackerItem In data.TrackerItems
                ' A version may follow a colon in the name: "AND:2" gives "AND" and "2", "AND"
                ' gives an empty version, and for "A:B:C" only "A" and "B" are shown.
                Dim split As String() = item.NodeName.Split(New Char() {":"c})
                Dim list As ListViewItem = uiNodeListView.Items.Add(split(0))
                If split.GetUpperBound(0) > 0 Then
                    list.SubItems.Add(split(1))
                Else
                    list.SubItems.Add(String.Empty)
                End If
                list.SubItems.Add(item.NodeCount.ToString)
            Next
        End If
        ' repaint display with new data
        uiNodeListView.EndUpdate()
    End Sub
#End Region

End Class
