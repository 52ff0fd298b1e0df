' A WinForms screen that turns toolbar clicks, the F6 key and form lifecycle changes into
' parameterless events, leaving the actual work to whatever subscribes to them. It holds only two
' flags of its own: whether the graphs are merged, and whether the first activation has already
' been seen. Start and Stop switch the toolbar's enabled states around the events they raise, and
' F6 is honoured only while Start is enabled. When the form is shown, the file, save, print and
' clear buttons each get a single tooltip line.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary.MainWindowStateHelper

Friend Class AnalysisView

#Region "Family and Friend Variable Declarations"

    ''' <summary>
    ''' Split control that the graph expand and collapse handlers drive; it must refer to a control
    ''' before any of those handlers runs.
    ''' </summary>
    Private _gphMain As CustomControls.SplitExpandCollapse

#End Region

#Region "Private Variable Declarations"

    ''' <summary>
    ''' Starts False, so the first F6 press raises MergeGraphs and the next one raises
    ''' UnMergeGraphs.
    ''' </summary>
    Private _graphsmerged As Boolean = False
#End Region

#Region "Public Events"

    Public Event MergeGraphs()
    Public Event UnMergeGraphs()

    'Toolbar Events
    Public Event SaveFile()
    Public Event OpenFile()
    Public Event Print()

    'Form Events
    Public Event FormLoaded()
    Public Event CloseForm()
    Public Event StartMonitoring()
    Public Event StopMonitoring()
    Public Event ClearGraphs()
    Public Event YMinMax1Changed()
    Public Event YMinMax2Changed()
    Public Event ScreenActivated()
    Public Event ScreenDeActivated()
    Public Event ShowOptions()
    Public Event ShowFreqResp()
    Public Event ShowTimeResp()
    Public Event ShowStepResp()
    Public Event WindowSizeChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)

#End Region

#Region "Public Functions/Subs"

    ''' <summary>
    ''' Expanding either graph expands the split back to both panes, while collapsing graph 1
    ''' collapses the top pane and collapsing graph 2 collapses the bottom one.
    ''' </summary>
    Private Sub uiGph1_Expanded(sender As Object, e As EventArgs)
        _gphMain.Expand()
    End Sub

    Private Sub uiGph1_Collapsed(sender As Object, e As EventArgs)
        _gphMain.CollapseTop()
    End Sub

    Private Sub uiGph2_Expanded(sender As Object, e As EventArgs)
        _gphMain.Expand()
    End Sub

    Private Sub uiGph2_Collapsed(sender As Object, e As EventArgs)
        _gphMain.CollapseBottom()
    End Sub

    ''' <summary>
    ''' Returns the layout last set by F6, so a subscriber can rebuild the graphs to match it.
    ''' </summary>
    Public Function AreGraphsMerged() As Boolean
        Return _graphsmerged
    End Function

    ''' <summary>
    ''' Enables or disables the file and clear buttons as a group; Start, Stop and Options are set
    ''' only by their own click handlers.
    ''' </summary>
    Public Sub EnableOfflineMenuButtons(enable As Boolean)
        uiOpen.Enabled = enable
        uiSave.Enabled = enable
        uiPrint.Enabled = enable
        uiClear.Enabled = enable
    End Sub

#End Region

    Private Sub AnalysisView_Load(sender As Object, e As EventArgs) Handles Me.Load

        RaiseEvent FormLoaded()

    End Sub

    Private Sub AnalysisView_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Temporary safegaurd, should be handled in presenter.
        e.Cancel = False

        ' StopMonitoring is raised before CloseForm so that monitoring ends before subscribers
        ' dispose of the screen; the toolbar buttons are left as they are.
        RaiseEvent StopMonitoring()
        RaiseEvent CloseForm()
    End Sub

    ''' <summary>
    ''' False until the first Activated event, which fires as the form opens.
    ''' </summary>
    Dim _initialized As Boolean

    ''' <summary>
    ''' The first activation only sets the flag, so ScreenActivated reports returns to the screen.
    ''' For example, opening the form raises nothing, and switching away and back raises
    ''' ScreenDeActivated and then ScreenActivated.
    ''' </summary>
    Private Sub View_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If Not _initialized Then
            _initialized = True
        Else
            RaiseEvent ScreenActivated()
        End If

    End Sub

    Private Sub AnalysisView_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        RaiseEvent ScreenDeActivated()
    End Sub


#Region "Form Events"

    Private Sub View_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Start is disabled from the Start click until Stop, so merging can only change while not
        ' monitoring. Pressing F6 while unmerged sets the flag True and raises MergeGraphs;
        ' pressing it again sets the flag False and raises UnMergeGraphs.
        If e.KeyCode = Keys.F6 AndAlso uiStart.Enabled = True Then
            If _graphsmerged = True Then
                _graphsmerged = Not _graphsmerged
                RaiseEvent UnMergeGraphs()
            Else
                _graphsmerged = Not _graphsmerged
                RaiseEvent MergeGraphs()
            End If
        End If

    End Sub

#End Region

#Region "Toolbar"

#Region ""

    Private Sub uiStart_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiStart.ItemClick

        ' Start and Options are disabled before StartMonitoring is raised, and Stop is enabled
        ' only after the handlers return.
        uiStart.Enabled = False
        uiOptions.Enabled = False
        RaiseEvent StartMonitoring()
        uiStop.Enabled = True
    End Sub

    Private Sub uiOpen_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOpen.ItemClick
        RaiseEvent OpenFile()
    End Sub

    Private Sub uiSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiSave.ItemClick

        RaiseEvent SaveFile()
    End Sub

    Private Sub uiPrint_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiPrint.ItemClick

        RaiseEvent Print()

    End Sub

    Private Sub uiStop_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiStop.ItemClick

        ' Mirrors Start: Stop is disabled first, then Start and Options are re-enabled once
        ' StopMonitoring has been handled.
        uiStop.Enabled = False
        RaiseEvent StopMonitoring()
        uiStart.Enabled = True
        uiOptions.Enabled = True
    End Sub

    Private Sub uiClear_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiClear.ItemClick

        RaiseEvent ClearGraphs()
    End Sub

    Private Sub uiOptions_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiOptions.ItemClick

        RaiseEvent ShowOptions()
    End Sub

    Private Sub uiFreqResp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiFreqResp.ItemClick


        RaiseEvent ShowFreqResp()
    End Sub

    Private Sub uiTimeResp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiTimeResp.ItemClick


        RaiseEvent ShowTimeResp()
    End Sub

    Private Sub uiStepResp_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiStepResp.ItemClick

        RaiseEvent ShowStepResp()
    End Sub

#End Region

#Region ""
    ''' <summary>
    ''' Any existing tip items are cleared before each text is added, so every one of these four
    ''' buttons ends with exactly one line.
    ''' </summary>
    Private Sub AnalysisView_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' A bar item has no tip until one is given (as AnalysisViewController does for uiStart).
        For Each item As DevExpress.XtraBars.BarItem In {uiOpen, uiSave, uiPrint, uiClear}
            If item.SuperTip Is Nothing Then item.SuperTip = New DevExpress.Utils.SuperToolTip
        Next
        uiOpen.SuperTip.Items.Clear()
        uiOpen.SuperTip.Items.Add(ml_string(2123, "Open File"))

        uiSave.SuperTip.Items.Clear()
        uiSave.SuperTip.Items.Add(ml_string(4393, "Save File"))
        uiPrint.SuperTip.Items.Clear()
        uiPrint.SuperTip.Items.Add(ml_string(4205, "Print"))
        uiClear.SuperTip.Items.Clear()
        uiClear.SuperTip.Items.Add(ml_string(4394, "Clear Graphs"))

    End Sub

    Private Sub uiWindowSize_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiWindowSize.ItemClick

    End Sub
#End Region

#End Region

End Class
