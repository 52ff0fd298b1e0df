' Runs an auto-tune screen that does no tuning itself: almost every control handler only raises a
' public event, and whoever subscribes does the work and calls back through the few public
' methods. The Start/Stop button keeps its mode in its Tag, where Nothing means idle and 1 means
' running, and both the click handler and SetAutoTuneButtonText write Tag and Text together so
' they agree. The four graph controls share one context-menu builder, which records the graph
' whose menu was opened in _impexportCtrl; the Import Data and Export Data handlers then act on
' that graph. RefreshScreen only arms a timer, and the repaint nudge happens on its next tick.
Imports DevExpress.XtraBars
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms
Imports Basler.Utilities
Imports System.Drawing
Imports Basler.IXSATRO.MainLibrary

Partial Public Class AutoTuneView
    Inherits BaseMeterView


#Region "Events"

    ''' <summary>
    ''' Raised with the whole number typed into the swarm-iterations input box; it is not raised
    ''' when the box is left blank.
    ''' </summary>
    Public Event SetSwarmIterations(ByVal num As Integer)
    Public Event IgnoreClip(ByVal val As Boolean)

    ''' <summary>
    ''' Shadows hides the base class member of the same name, so code that holds this form as a
    ''' BaseMeterView and subscribes there does not receive this event.
    ''' </summary>
    Public Shadows Event ViewAutoTuneInfo()

    Public Event SetStepGains()

    Public Event ResetAll()
    Public Event TestGain()
    Public Event StopGain()
    Public Event TestStep()
    Public Event TestSwarm()
    Public Event StopSwarm()
    Public Event KgChanged()
    Public Event ConfigDesignMethodChanged()

    Public Event ShowDataEditor()

    ''' <summary>
    ''' The FormClosing arguments are passed through unchanged, so a subscriber that sets e.Cancel
    ''' keeps the form open.
    ''' </summary>
    Public Shadows Event CloseForm(ByVal e As System.Windows.Forms.FormClosingEventArgs)

    Public Event RunAutoTune()
    Public Event StopAutoTune()
    Public Event AnalyzeResults()
    Public Event RunAnalysis()

    Public Event Import()
    Public Event Export()
    Public Event Print()

#End Region

    Private WithEvents _btnTimer As New System.Windows.Forms.Timer

    Private Sub uibtnAutoTune_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uibtnAutoTune.Click
        ' A Tag of Nothing means idle, so this click starts a run. Tag and label change before the
        ' event is raised, so a subscriber already sees the Stop state.
        If uibtnAutoTune.Tag Is Nothing Then
            uibtnAutoTune.Tag = 1
            uibtnAutoTune.Text = MLString.ml_string(8213, "Stop Auto Tune")
            RaiseEvent RunAutoTune()
        Else
            uibtnAutoTune.Tag = Nothing
            uibtnAutoTune.Text = MLString.ml_string(7968, "Start Auto Tune")
            RaiseEvent StopAutoTune()
        End If
    End Sub

    Public Sub EnableAutoTuneButton(ByVal enable As Boolean)
        uibtnAutoTune.Enabled = enable
    End Sub

    Public Enum ButtonText
        Start
        [Stop]
    End Enum

    ''' <summary>
    ''' Lets a subscriber bring the button back in line when a run ends without a click. Because Tag
    ''' is set the same way as in the click handler, passing Start after a finished run makes the
    ''' next click raise RunAutoTune rather than StopAutoTune.
    ''' </summary>
    Public Sub SetAutoTuneButtonText(ByVal state As ButtonText)
        If state = ButtonText.Stop Then
            uibtnAutoTune.Tag = 1
            uibtnAutoTune.Text = MLString.ml_string(8213, "Stop Auto Tune")
        Else
            uibtnAutoTune.Tag = Nothing
            uibtnAutoTune.Text = MLString.ml_string(7968, "Start Auto Tune")
        End If
    End Sub

    Private Sub AutoTuneView_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent CloseForm(e)
    End Sub

#Region " Menu Bar "

    ' File Menu
    Private Sub uiMnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMnuImport.Click
        RaiseEvent Import()
    End Sub
    Private Sub uiMnuExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMnuExport.Click
        RaiseEvent Export()
    End Sub
    Private Sub uiMnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMnuPrint.Click
        RaiseEvent Print()
    End Sub

    Public Event TimerDelayTick()
    ''' <summary>
    ''' Only forwards the tick. This class never starts or stops tmrDelay.
    ''' </summary>
    Private Sub tmrDelay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDelay.Tick
        RaiseEvent TimerDelayTick()
    End Sub

#End Region

#Region "SavePIDSettingsClick"
    Public Event SavePIDGains()
    Private Sub uiSavePIDSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSavePIDSettings.Click
        RaiseEvent SavePIDGains()
    End Sub
#End Region

    Public Event TurnOnSimulation()
    Public Event ShowDiagnosticsMenu()
    Public Event ShowTestMenu()

    Private Sub AutoTuneView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub mnuTestGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTestGain.Click
        RaiseEvent TestGain()
    End Sub

    Private Sub StepResponseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepResponseToolStripMenuItem.Click
        RaiseEvent TestStep()
    End Sub

    Private Sub mnuTestSwarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTestSwarm.Click
        RaiseEvent TestSwarm()
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        ' Turning itself off first makes the timer fire once per RefreshScreen call.
        tmrRefresh.Enabled = False
        ' Leaving and re-entering Maximized forces a full layout and repaint. In the Normal state,
        ' growing and then shrinking the width by one pixel does the same through a resize. A
        ' minimized form is left alone.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
        Else
            If Me.WindowState = FormWindowState.Normal Then
                Me.Width += 1
                Me.Width -= 1
                Me.Refresh()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The work is deferred to the timer tick, so it runs after the caller's current message has
    ''' been handled rather than in the middle of it.
    ''' </summary>
    Public Sub RefreshScreen()
        tmrRefresh.Enabled = True
    End Sub

    Private Sub uiMnuStopSwarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMnuStopSwarm.Click
        RaiseEvent StopSwarm()
    End Sub

    Private Sub uiATResultsKg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RaiseEvent KgChanged()
    End Sub

    Private Sub uimnuStopGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uimnuStopGain.Click
        RaiseEvent StopGain()
    End Sub

    Private Sub uimnuResetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uimnuResetAll.Click
        RaiseEvent ResetAll()
    End Sub

    ''' <summary>
    ''' The stored graph is overwritten each time any of the four menus opens, so Import Data and
    ''' Export Data always act on the graph that was right-clicked most recently.
    ''' </summary>
    Private Sub BuildGphMenu(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As ContextMenuStrip)

        _impexportCtrl = sender

        ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(7910, "Import Data"), AddressOf ImportData, 1, False)
        ZGphUtils.Menu.AddContextMenu(menuStrip, MLString.ml_string(7911, "Export Data"), AddressOf ExportData, 1, False)

    End Sub

    Private _impexportCtrl As ZedGraph.ZedGraphControl = Nothing


    Private Sub ImportData(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim filename As String
        Dim filter As String = ""
        Using openFileDialog1 As New OpenFileDialog
            With openFileDialog1
                ' The filter is built from two localized pieces joined by "|", giving two choices:
                ' text files first and all files second.
                filter = MLString.ml_string(8223, "Text files (*.txt)|*.txt")
                filter += "|"
                filter += MLString.ml_string(7913, "All files|*.*")
                .Filter = filter
                If (.ShowDialog() = DialogResult.OK) Then

                    ' Open stream and import points from the selected file
                    filename = .FileName
                    ' Points come from the chosen file. Afterwards the scale is reset so the axes
                    ' fit the new data.
                    ZGphUtils.ImportPoints(_impexportCtrl, filename, String.Empty, String.Empty)

                    ' Use AxisChange option to set scale
                    ZGphUtils.SetScaleToDefault(_impexportCtrl)
                End If
            End With
        End Using
    End Sub


    Private Sub ExportData(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim filename As String

        Dim filter As String = ""
        Using saveFileDialog1 As New SaveFileDialog
            With saveFileDialog1
                filter = MLString.ml_string(8223, "Text files (*.txt)|*.txt")
                filter += "|"
                filter += MLString.ml_string(7913, "All files|*.*")
                .Filter = filter
                If (.ShowDialog() = DialogResult.OK) Then

                    ' Export points to the selected file
                    filename = .FileName
                    ' FilterIndex counts from 1, so 1 is the text-file choice. With it, a name
                    ' whose extension is not .txt gets ".txt" added: "run1" becomes "run1.txt" and
                    ' "run1.csv" becomes "run1.csv.txt". "RUN1.TXT" is kept, because the
                    ' comparison is done in lower case.
                    If (.FilterIndex = 1) Then                      ' Text File
                        Dim fi As New IO.FileInfo(filename)
                        If (fi.Extension.ToLower() <> ".txt") Then
                            filename = String.Format("{0}.txt", filename)
                        End If
                    End If

                    ZGphUtils.ExportPoints(_impexportCtrl, filename, String.Empty, String.Empty)
                End If
            End With
        End Using


    End Sub

    ''' <summary>
    ''' All four graph handlers pass straight to BuildGphMenu, so each graph gets the same two extra
    ''' menu items.
    ''' </summary>
    Private Sub uiATGphLG2_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiATGphLG2.ContextMenuBuilder
        BuildGphMenu(sender, menuStrip)

    End Sub

    Private Sub uiATGphLG1_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiATGphLG1.ContextMenuBuilder
        BuildGphMenu(sender, menuStrip)
    End Sub

    Private Sub uiATGphTC1_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiATGphTC1.ContextMenuBuilder
        BuildGphMenu(sender, menuStrip)
    End Sub

    Private Sub uiATGphTC2_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles uiATGphTC2.ContextMenuBuilder
        BuildGphMenu(sender, menuStrip)
    End Sub

    Private Sub uiMnuIgnoreClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMnuIgnoreClip.Click
        ' The menu item's check mark is flipped here by hand, and the new state is what gets
        ' raised.
        uiMnuIgnoreClip.Checked = Not uiMnuIgnoreClip.Checked
        RaiseEvent IgnoreClip(uiMnuIgnoreClip.Checked)
    End Sub

    Private Sub ViewAutoTuneInfoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewAutoTuneInfoToolStripMenuItem.Click
        RaiseEvent ViewAutoTuneInfo()
    End Sub

    Private Sub uiMnuSetSwarmIterations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiMnuSetSwarmIterations.Click
        Try
            ' InputBox returns an empty string on Cancel, so the trim check skips the event. CInt
            ' rounds text such as "12.6" to 13, and non-numeric text such as "abc" throws. The
            ' empty Catch swallows that error, so bad input raises nothing.
            Dim i As String = InputBox("Enter Number", "", "100")
            If i.Trim <> String.Empty Then
                RaiseEvent SetSwarmIterations(CInt(i))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Docking the first time-constant graph to the left frees room for the second graph to show
    ''' beside it. Nothing in this class hides it again.
    ''' </summary>
    Private Sub ShowVRTimeConstantWindow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowVRTimeConstantWindow.Click
        uiATGphTC1.Dock = DockStyle.Left
        uiATGphTC2.Visible = True

    End Sub


    Public Event SetSwarmLogicVersion()

    ''' <summary>
    ''' Only signals the change; the subscriber reads the new selection from the control itself.
    ''' </summary>
    Private Sub uiConfigDesignMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiConfigDesignMethod.SelectedIndexChanged
        RaiseEvent ConfigDesignMethodChanged()
    End Sub
End Class
