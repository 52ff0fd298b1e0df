''' <summary>
''' Lists the off-page outputs. For the selected output it also lists the layers and views that use
''' it as an input.
''' </summary>
Public Class OffPageTrackerView

    ' Local Fields ------------------------------------------------------------
    Private _offPageTracker As OffPageCollection    ' contains the collection of
    ' off page items
    Private _selectedOutputName As String = String.Empty
    ' the selected Output
    ' Constructors ------------------------------------------------------------
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Call this before the user can change the selection, because UpdateInputListView reads
    ''' _offPageTracker and does not check it for Nothing.
    ''' </summary>
    Public Sub UpdateView(ByVal data As OffPageCollection)
        ' Purpose: Clear the views, and then update with the data from the
        ' off page collection.


        ' save the reference to the offpage tracker maintained outside of this form
        _offPageTracker = data

        ' update the output listview
        UpdateOutputListView(data)

        ' update the input listview
        UpdateInputListView()
    End Sub

    ' Form Events -------------------------------------------------------------
    Private Sub OffPageTrackerView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Purpose: initialize listviews and load the input / output data

        ' initialze the columns for the output list view control
        uiOutputListView.Columns.Add("Name", 100, HorizontalAlignment.Left)
        uiOutputListView.Columns.Add("Layer Name", 100, HorizontalAlignment.Left)
        uiOutputListView.Columns.Add("View", 40, HorizontalAlignment.Center)
        uiOutputListView.Columns.Add("Input Count", 80, HorizontalAlignment.Center)
        uiOutputListView.FullRowSelect = True
        uiOutputListView.GridLines = True
        ' Keeps the chosen output highlighted while focus is in the input list.
        uiOutputListView.HideSelection = False
        uiOutputListView.LabelWrap = False
        uiOutputListView.MultiSelect = False
        ' Ascending sorting orders rows by item text, which is the output name.
        uiOutputListView.Sorting = SortOrder.Ascending
        uiOutputListView.View = View.Details

        ' initialze the columns for the input list view control
        uiInputListView.Columns.Add("Layer Name", 100, HorizontalAlignment.Left)
        uiInputListView.Columns.Add("View", 40, HorizontalAlignment.Center)
        uiInputListView.Columns.Add("Count", 60, HorizontalAlignment.Center)
        uiInputListView.FullRowSelect = True
        uiInputListView.GridLines = True
        uiInputListView.LabelWrap = False
        uiInputListView.MultiSelect = False
        uiInputListView.Sorting = SortOrder.Ascending
        uiInputListView.View = View.Details
    End Sub

    ''' <summary>
    ''' A click that moves the selection can raise this event twice: once with nothing selected,
    ''' then once with the new item. The input list is rebuilt each time.
    ''' </summary>
    Private Sub uiOutputListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOutputListView.SelectedIndexChanged
        ' Purpose: handle the selection changes in the output listview.  This will
        ' drive the update of the input listview

        ' ensure that multiple items are not selected
        If uiOutputListView.SelectedItems.Count = 1 Then
            ' save the selected output name
            _selectedOutputName = uiOutputListView.SelectedItems(0).Text

            UpdateInputListView()
        Else
            '---- set output name to empty if more (or less) than a single
            ' item selected
            _selectedOutputName = ""
            UpdateInputListView()

        End If
    End Sub

    ' Private Procedures ------------------------------------------------------
    Private Sub UpdateInputListView()
        ' purpose: update the contents of the input listview given a selection
        ' of an offpage output

        uiInputListView.BeginUpdate()
        ' The list is cleared before the lookup, so a blank or unknown output name leaves it
        ' empty.
        uiInputListView.Items.Clear()

        ' Check to see if output key is in the offpage tracker, if so, populate
        ' the input listview

        If _offPageTracker.ContainsKey(_selectedOutputName) Then
            ' Assign the selected output name to the input listview label
            uiInputWhereUsed.Text = String.Format("Input '{0}' Where Used", _selectedOutputName)
            ' populate the input listview
            Dim _offPageItem As OffPageCollection.OffPageItem = _offPageTracker.Item(_selectedOutputName)
            If _offPageItem.WhereUsed.Count <> 0 Then ' if the input/where-used count is
                '   not zero, continue
                Dim _offPageWhereUsedItem As OPWhereUsedCollection.OPWhereUsedItem
                For Each _offPageWhereUsedItem In _offPageItem.WhereUsed.WhereUsedItems
                    ' Subitem order must match the columns added in Load: Layer Name, View, Count.
                    With uiInputListView.Items.Add(_offPageWhereUsedItem.LayerName)
                        .SubItems.Add(_offPageWhereUsedItem.LogicViewNumber.ToString)
                        .SubItems.Add(_offPageWhereUsedItem.Count.ToString)
                    End With
                Next
            End If
        Else
            ' The caption is cleared whenever no tracked output is selected.
            uiInputWhereUsed.Text = String.Empty
        End If

        ' Every path reaches this line, so BeginUpdate is always paired with EndUpdate.
        uiInputListView.EndUpdate()
    End Sub

    Private Sub UpdateOutputListView(ByVal data As OffPageCollection)
        ' Purpose: Update the output listview with the data in the off page 
        ' connectors.

        ' This procedure will run when the form is being constructed
        ' but can also run at atime later on when a user elects to see
        ' the current offpage structure.

        uiOutputListView.BeginUpdate()
        uiOutputListView.Items.Clear()

        ' An empty collection leaves the list cleared.
        If data.Count <> 0 Then
            Dim _offPageItem As OffPageCollection.OffPageItem

            For Each _offPageItem In data.OffPageItems
                ' Subitem order must match the columns added in Load: Name, Layer Name, View,
                ' Input Count.
                With uiOutputListView.Items.Add(_offPageItem.OutputName)
                    .SubItems.Add(_offPageItem.OutputLayerName)
                    .SubItems.Add(_offPageItem.OutputLayerViewNumber.ToString)
                    .SubItems.Add(_offPageItem.InputCount.ToString)
                End With
            Next
        End If

        uiOutputListView.EndUpdate()
    End Sub


End Class
