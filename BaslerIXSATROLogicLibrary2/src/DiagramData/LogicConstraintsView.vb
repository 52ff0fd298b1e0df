' Shows a LogicDiagramController's device setup values and logic constraint limits in two list
' views. UpdateView fills the setup list from DeviceRules and the constraint list from
' DeviceData.LogicConstraints. Each list is cleared first, so repeated calls replace rows rather
' than append them. No data is kept between calls. The window's screen number and position are
' restored from the LogicConstraints entry of user settings on load and saved back there on close.
Imports Basler.Utilities
Imports Basler.ConfigSettings

Namespace DiagramData

    Friend Class LogicConstraintsView

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        ''' <summary>
        ''' The setup list reads data.DeviceRules, while the constraint list receives only
        ''' data.DeviceData.LogicConstraints.
        ''' </summary>
        Public Sub UpdateView(ByVal data As LogicDiagramController)
            Me.UpdateSetupDataListView(data)
            Me.UpdateConstraintListView(data.DeviceData.LogicConstraints)
        End Sub

#Region "Form Events"

        ''' <summary>
        ''' Stores the window's current screen and location under the LogicConstraints settings so
        ''' the Load handler can reapply them.
        ''' </summary>
        Private Sub LogicConstraintsView_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            Dim savedPos As MonitorUtils.LocationDetails = MonitorUtils.SaveScreenLocation(Me)
            UserSettings.Get().LogicLibrary.TestWindows.LogicConstraints.ScreenNumber = savedPos.ScreenNum
            UserSettings.Get().LogicLibrary.TestWindows.LogicConstraints.PositionX = savedPos.LocationX
            UserSettings.Get().LogicLibrary.TestWindows.LogicConstraints.PositionY = savedPos.LocationY
        End Sub

        ''' <summary>
        ''' Defines the columns of both lists. The setup list has three columns: item name, current
        ''' value and settings-file value. The constraint list has two: item name and value.
        ''' </summary>
        Private Sub LogicConstraintsView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

            Dim col As ColumnHeader

            ' //////////////////////////////////////////////////////////
            ' /// START - Setup Setup data list view
            ' //////////////////////////////////////////////////////////

            ' Add Columns
            col = Me.uiConstraintSetupData.Columns.Add("Data Item", 100, HorizontalAlignment.Left)
            col = Me.uiConstraintSetupData.Columns.Add("Current Settings", 90, HorizontalAlignment.Center)
            col = Me.uiConstraintSetupData.Columns.Add("Settings File", 90, HorizontalAlignment.Center)

            ' Set the options for the listview
            Me.uiConstraintSetupData.FullRowSelect = True
            Me.uiConstraintSetupData.GridLines = True
            Me.uiConstraintSetupData.LabelWrap = False
            Me.uiConstraintSetupData.MultiSelect = False
            ' No sorting keeps rows in insertion order, which keeps the two setup rows in the
            ' order UpdateSetupDataListView adds them.
            Me.uiConstraintSetupData.Sorting = SortOrder.None
            Me.uiConstraintSetupData.View = View.Details

            ' //////////////////////////////////////////////////////////
            ' /// END - Setup Setup data list view
            ' //////////////////////////////////////////////////////////

            ' //////////////////////////////////////////////////////////
            ' /// START - Setup constraint list view
            ' //////////////////////////////////////////////////////////

            ' Add Columns
            col = Me.uiConstraintListView.Columns.Add("Constraint Item", 130, HorizontalAlignment.Left)
            col = Me.uiConstraintListView.Columns.Add("Constraint Value", 100, HorizontalAlignment.Center)

            ' Set the options for the listview
            Me.uiConstraintListView.FullRowSelect = True
            Me.uiConstraintListView.GridLines = True
            Me.uiConstraintListView.LabelWrap = False
            Me.uiConstraintListView.MultiSelect = False
            ' Sorting is off so constraint rows stay grouped as added. Sorting by text would pull
            ' the blank separator rows together at one end.
            Me.uiConstraintListView.Sorting = SortOrder.None
            Me.uiConstraintListView.View = View.Details

            ' //////////////////////////////////////////////////////////
            ' /// END - Setup constraint list view
            ' //////////////////////////////////////////////////////////


            ' //////////////////////////////////////////////////////////
            ' /// Get the stored location details for the window
            ' //////////////////////////////////////////////////////////

            Dim savedPosition As MonitorUtils.LocationDetails = Nothing
            savedPosition.ScreenNum = UserSettings.Get().LogicLibrary.TestWindows.LogicConstraints.ScreenNumber
            savedPosition.LocationX = UserSettings.Get().LogicLibrary.TestWindows.LogicConstraints.PositionX
            savedPosition.LocationY = UserSettings.Get().LogicLibrary.TestWindows.LogicConstraints.PositionY

            ' A ScreenNum of -1 means no stored position, so the window keeps its default
            ' placement.
            If (savedPosition.ScreenNum <> -1) Then
                MonitorUtils.SetScreenLocation(Me, savedPosition)
            End If

        End Sub

#End Region

#Region "View Update"

        ''' <summary>
        ''' Builds two comparison rows, Logic CC Value and Application Option. Each row puts the
        ''' DeviceRules value under Current Settings and the matching DeviceRules.PLCCode value
        ''' under Settings File, so a mismatch shows side by side.
        ''' </summary>
        Private Sub UpdateSetupDataListView(ByVal data As LogicDiagramController)
            Me.uiConstraintSetupData.BeginUpdate()
            Me.uiConstraintSetupData.Items.Clear()

            Dim item As ListViewItem

            ' Logic CC
            item = Me.uiConstraintSetupData.Items.Add("Logic CC Value")
            item.SubItems.Add(data.DeviceRules.LogicCCValue.ToString)
            item.SubItems.Add(data.DeviceRules.PLCCode.LogicPLCCodeCCValue.ToString)

            ' Application option
            item = Me.uiConstraintSetupData.Items.Add("Application Option")
            item.SubItems.Add(data.DeviceRules.LogicApplicationOption)
            item.SubItems.Add(data.DeviceRules.PLCCode.LogicPLCCodeApplicationOption)

            Me.uiConstraintSetupData.EndUpdate()
        End Sub

        ''' <summary>
        ''' Adds one row per constraint, each with its value as a single sub-item, split into four
        ''' groups: node and PL level limits, feedbacks, gates, and available counters, latches,
        ''' timers and off-page IO.
        ''' </summary>
        Private Sub UpdateConstraintListView(ByVal data As Global.Basler.IXSATRO.LogicLibrary2.DeviceData.LogicConstraints)
            Me.uiConstraintListView.BeginUpdate()
            Me.uiConstraintListView.Items.Clear()

            Me.uiConstraintListView.Items.Add("Overall Node Count Limit").SubItems.Add(data.OverallNodeCountLimit.ToString)
            Me.uiConstraintListView.Items.Add("Max PL Levels Allowed").SubItems.Add(data.MaxPLLevelAllowed.ToString)
            Me.uiConstraintListView.Items.Add("Max Points Per PL Level").SubItems.Add(data.MaxPointsAllowedPerPLLevel.ToString)

            ' An empty-text row with no sub-item acts only as a visual separator between groups.
            Me.uiConstraintListView.Items.Add("")

            Me.uiConstraintListView.Items.Add("Max Feedbacks Allowed").SubItems.Add(data.MaxFeedbackAllowed.ToString)
            Me.uiConstraintListView.Items.Add("Feedback Starting BPI").SubItems.Add(data.FeedbackStartingBPI.ToString)

            Me.uiConstraintListView.Items.Add("")

            Me.uiConstraintListView.Items.Add("Max Gates Per Diagram").SubItems.Add(data.MaxGatesAllowedDiagram.ToString)
            Me.uiConstraintListView.Items.Add("Max Gates Per PL Level").SubItems.Add(data.MaxGatesAllowedPerPLLevel.ToString)
            Me.uiConstraintListView.Items.Add("Multi Port Gate Max Ports").SubItems.Add(data.MultiPortGateMaxInputLimit.ToString)

            Me.uiConstraintListView.Items.Add("")

            Me.uiConstraintListView.Items.Add("Logic Counters Available").SubItems.Add(data.LogicCountersAvailable.ToString)
            Me.uiConstraintListView.Items.Add("Logic Latches Available").SubItems.Add(data.LogicLatchesAvailable.ToString)
            Me.uiConstraintListView.Items.Add("Logic Timers Available").SubItems.Add(data.LogicTimersAvailable.ToString)
            Me.uiConstraintListView.Items.Add("Off-Page IO Enabled").SubItems.Add(data.OffPageIOEnabled.ToString)

            ' Ends the batch started by BeginUpdate so the rebuilt list is redrawn once.
            Me.uiConstraintListView.EndUpdate()
        End Sub

#End Region

    End Class

End Namespace
