' Controls a settings screen that edits inverse time and definite time pickups, times and curve,
' plots their trip characteristic in a ZedGraph control and flags pickups with images beside each
' field. Initialize binds the controller to an I24WithSourceApp and a new _24WithSourceView. The
' _24Rules object built in the constructor is handed this controller, whose read-only
' I24Controller properties expose the current view values, and it does the graph setup, plotting
' and pickup checks. Its events come back to handlers here that set the graph title, mode labels,
' disabled panel and warnings. Click and combo handlers act only after the first ControlsUpdated
' sets ViewActive, while spin and validation handlers dispatch on each control's Tag text.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DeviceData
Imports ZedGraph
Imports Basler.IXSATRO.DeviceDataModel
Imports Basler.IXSATRO.ScreenLibrary.Common
Public Class _24WithSourceController
    Inherits BaseSettingsController
    Implements I24Controller

#Region "Enums"
    ''' <summary>
    ''' Declared order gives Bus1 0, Bus2 1 and Aux 2, which RatedVoltage compares with the uiSource
    ''' selected index.
    ''' </summary>
    Public Enum Source
        Bus1
        Bus2
        Aux
    End Enum
#End Region


#Region "Variables"
    Private _24NominalValue As Single
    Private _view As _24WithSourceView
    Private _elementName As String = String.Empty
    ''' <summary>
    ''' Same object as App, held under the narrower interface that supplies phase connection, rated
    ''' frequency and bus voltages.
    ''' </summary>
    Private _24App As I24WithSourceApp
    ''' <summary>
    ''' WithEvents lets the Handles clauses below receive the CheckAllPUValues,
    ''' SetDisabledPanelState, SetLabels and SetTitle events of the rules object.
    ''' </summary>
    WithEvents _24Rules As _24Rules
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <remarks>Create an instance of the rules for 24 settings</remarks>
    Public Sub New()
        MyBase.New()

        ' Created here, before Initialize builds the view, so _view is still Nothing at this
        ' point.
        _24Rules = New _24Rules(Me)
    End Sub

#End Region

#Region "Overridden Methods"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
        ByVal viewNameSuffix As String, _
        ByVal viewText As String)

        ' Throws InvalidCastException unless the application implements I24WithSourceApp.
        _24App = DirectCast(app, I24WithSourceApp)

        Me.App = app
        ' The suffix is set before View.Initialize(Me) runs, and _view is cast only after the view
        ' exists, so every later helper can use its typed controls.
        View = New _24WithSourceView()
        View.ViewNameSuffix = viewNameSuffix
        View.Initialize(Me)

        _view = DirectCast(View, _24WithSourceView)

        UpdateViewControls()
        _elementName = viewText + " Element ()"

        ' Each warning image is placed 4 pixels right of its label's right edge; a label at Left
        ' 100 with Width 60 puts the image at 164.
        _view.uiITPUImage.Left = _view.uiITPickupLabel.Left + _view.uiITPickupLabel.Width + 4
        _view.uiDT1PUImage.Left = _view.uiDTPickup1Label.Left + _view.uiDTPickup1Label.Width + 4
        _view.uiDT2PUImage.Left = _view.uiDTPickup2Label.Left + _view.uiDTPickup2Label.Width + 4
        _view.uiAlmPUImage.Left = _view.uiAlarmThresholdLabel.Left + _view.uiAlarmThresholdLabel.Width + 4
    End Sub

    ''' <summary>
    ''' Common handler for the click event of all the controls on the 24 view.
    ''' </summary>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As EventArgs)
        ' ViewActive stays False until the first ControlsUpdated finishes, so clicks during
        ' loading do not replot.
        If ViewActive Then
            Dim control As Control = DirectCast(sender, Control)
            Select Case control.Name
                ' Switching the axis choice redoes the graph setup before plotting.
                Case "uiTimeToTripXAxis", "uiTimeToTripYAxis"
                    _24Rules.Setup24ViewandGraph()
                    _24Rules.Plot24Graph()

                    Exit Sub
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Common handler for selected index change of all combo boxes on
    ''' the 24 view.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        If ViewActive Then
            Dim control As Control = DirectCast(sender, Control)
            Select Case control.Name
                ' A uiMode change updates both the enabled fields and the plot; a uiITCurve change
                ' only replots.
                Case "uiMode"
                    SetControlState()
                    _24Rules.Plot24Graph()
                Case "uiITCurve"
                    _24Rules.Plot24Graph()

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Common handler for spin event of all spinner controls.
    ''' </summary>
    ''' <param name="sender">The control that changed value.</param>
    ''' <param name="e">Event arguments.</param>
    Protected Overrides Sub ControlSpinChange(ByVal sender As Object, ByVal e As EventArgs)
        ' Unlike the click and selection handlers, this does not check ViewActive. The Tag is
        ' matched case-insensitively as a substring, and UPDATE24GRAPH wins when both markers
        ' appear. A control with no Tag does nothing, while a non-string Tag makes DirectCast
        ' throw.
        Dim control As Control = DirectCast(sender, Control)
        Dim tag As String = DirectCast(control.Tag, String)
        If Not tag Is Nothing Then
            If tag.ToUpper().IndexOf("UPDATE24GRAPH") <> -1 Then
                _24Rules.Plot24Graph()
            ElseIf tag.ToUpper().IndexOf("CHECK24PICKUPS") <> -1 Then
                CheckAllPUValues()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Common Handler for validation
    ''' </summary>
    Protected Overrides Sub ControlValidated(ByVal sender As Object, ByVal e As EventArgs)
        ' Uses the same Tag dispatch as ControlSpinChange, so a value typed and committed has the
        ' same effect as one spun.
        Dim control As Control = DirectCast(sender, Control)
        Dim tag As String = DirectCast(control.Tag, String)
        If Not tag Is Nothing Then
            If tag.ToUpper().IndexOf("UPDATE24GRAPH") <> -1 Then
                _24Rules.Plot24Graph()
            ElseIf tag.ToUpper().IndexOf("CHECK24PICKUPS") <> -1 Then
                CheckAllPUValues()
            End If

        End If
    End Sub
#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Handle the event when main view for 24's has been initialized.
    ''' </summary>
    ''' <param name="initializedState">Value indicating if current state is
    ''' Initialization</param>
    Private Sub _24SettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' ViewActive is set last, so the guarded click and selection handlers cannot replot while
        ' this setup is still running.
        SetControlState()

        _24Rules.Setup24ViewandGraph()
        _24Rules.Plot24Graph()
        ViewActive = True
    End Sub

#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' Runs after Tag-driven edits and whenever the rules object raises CheckAllPUValues. The flag
    ''' starts False and goes to each of the four checks (IT pickup, both DT pickups and the alarm
    ''' threshold), each paired with its own image. The shared warning image and message are shown
    ''' only if the flag is True after all four checks.
    ''' </summary>
    Private Sub CheckAllPUValues() Handles _24Rules.CheckAllPUValues
        Dim anyPUGreaterthanAlarm As Boolean = False
        With _view
            _24Rules.CheckPUValue(CType(.uiITPickup.DeviceData, Single), .uiITPUImage, anyPUGreaterthanAlarm)

            _24Rules.CheckPUValue(CType(.uiDTPickup1.DeviceData, Single), .uiDT1PUImage, anyPUGreaterthanAlarm)

            _24Rules.CheckPUValue(CType(.uiDTPickup2.DeviceData, Single), .uiDT2PUImage, anyPUGreaterthanAlarm)

            _24Rules.CheckPUValue(CType(.uiAlarmThreshold.DeviceData, Single), .uiAlmPUImage, anyPUGreaterthanAlarm)

            If anyPUGreaterthanAlarm Then
                .uiPUImage.Visible = True
                .uiPUMessage.Visible = True
            Else
                .uiPUImage.Visible = False
                .uiPUMessage.Visible = False
            End If

        End With
    End Sub

    ''' <summary>
    ''' The graph-covering panel is shown when the event passes True and hidden when it passes
    ''' False.
    ''' </summary>
    Private Sub _24Rules_SetDisabledPanelState(ByVal enabled As Boolean) Handles _24Rules.SetDisabledPanelState
        _view.uiGraphDisabledPanel.Visible = enabled
    End Sub

    ''' <summary>
    ''' One text is copied to all four mode labels.
    ''' </summary>
    Private Sub _24Rules_SetLabels(ByVal label As String) Handles _24Rules.SetLabels
        _view.uiModeLabel1.Text = label
        _view.uiModeLabel2.Text = label
        _view.uiModeLabel3.Text = label
        _view.uiModeLabel4.Text = label
    End Sub

    Private Sub _24Rules_SetTitle(ByVal title As String) Handles _24Rules.SetTitle
        _view.uiGraph.GraphPane.Title.Text = title
    End Sub

    ''' <summary>
    ''' Method to enabke/disable controls based on
    ''' the selected index of uiMode combo box.
    ''' </summary>
    Private Sub SetControlState()
        Dim enable As Boolean

        ' Mode index 0 disables the eight IT and DT fields; any other index, including -1 for no
        ' selection, enables them.
        If _view.uiMode.SelectedIndex = 0 Then
            enable = False
        Else
            enable = True
        End If

        With _view
            .uiITPickup.Enabled = enable
            .uiITTimeDial.Enabled = enable
            .uiITResetDial.Enabled = enable
            .uiITCurve.Enabled = enable
            .uiDTPickup1.Enabled = enable
            .uiDTTime1.Enabled = enable
            .uiDTPickup2.Enabled = enable
            .uiDTTime2.Enabled = enable

        End With

    End Sub
#End Region

#Region "Properties"

    ''' <summary>
    ''' Property to get definite time pickup 1 value.
    ''' </summary>
    Public ReadOnly Property DTPickup1() As Double Implements I24Controller.DTPickup1
        Get
            ' DeviceData is narrowed to Single before widening to Double, so the result carries
            ' Single precision; 0.1 comes back as about 0.100000001.
            Return CType(_view.uiDTPickup1.DeviceData, Single)
        End Get
    End Property

    ''' <summary>
    ''' Property to get definite time pickup 2 value.
    ''' </summary>
    Public ReadOnly Property DTPickup2() As Double Implements I24Controller.DTPickup2
        Get
            Return CType(_view.uiDTPickup2.DeviceData, Single)
        End Get
    End Property


    ''' <summary>
    ''' Property to get definite time time 1 value.
    ''' </summary>
    Public ReadOnly Property DTTime1() As Integer Implements I24Controller.DTTime1
        Get
            Return CType(_view.uiDTTime1.DeviceData, Integer)
        End Get
    End Property

    ''' <summary>
    ''' Property to get definite time time 2 value.
    ''' </summary>
    Public ReadOnly Property DTTime2() As Integer Implements I24Controller.DTTime2
        Get
            Return CType(_view.uiDTTime2.DeviceData, Integer)
        End Get
    End Property

    ''' <summary>
    ''' Property to get inverse time curve.
    ''' </summary>
    Public ReadOnly Property ITCurve() As Integer Implements I24Controller.ITCurve
        Get
            ' Returns the raw selected index, which is -1 when nothing is chosen.
            Return _view.uiITCurve.SelectedIndex
        End Get
    End Property

    ''' <summary>
    ''' Property to get inverse time pickup
    ''' </summary>
    Public ReadOnly Property ITPickup() As Double Implements I24Controller.ITPickup
        Get
            Return CType(_view.uiITPickup.DeviceData, Single)
        End Get
    End Property

    ''' <summary>
    ''' Property to get inverse time time dial.
    ''' </summary>
    Public ReadOnly Property ITTimeDial() As Double Implements I24Controller.ITTimeDial
        Get
            Return CType(_view.uiITTimeDial.DeviceData, Single)
        End Get
    End Property


    ''' <summary>
    ''' Property to get GraphControl
    ''' </summary>
    Public ReadOnly Property Graph() As ZedGraphControl Implements I24Controller.Graph
        Get
            ' This is the same control whose pane title _24Rules_SetTitle writes.
            Return _view.uiGraph
        End Get
    End Property

    ''' <summary>
    ''' Property to get phase connection
    ''' </summary>
    Public ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode Implements I24Controller.PhaseConnection
        Get
            Return _24App.PhaseConnection
        End Get
    End Property


    ''' <summary>
    ''' Property to get TripXAxis
    ''' </summary>
    Public ReadOnly Property TripXAxis() As Boolean Implements I24Controller.TripXAxis
        Get
            ' True when the X-axis option is checked; ControlClick redoes setup and plot whenever
            ' either axis option is clicked.
            Return _view.uiTimeToTripXAxis.Checked
        End Get
    End Property

    ''' <summary>
    ''' Property to get Mode
    ''' </summary>
    Public ReadOnly Property Mode() As Integer Implements I24Controller.Mode
        Get
            ' This is the index SetControlState tests, where 0 means the IT and DT fields are
            ' disabled.
            Return _view.uiMode.SelectedIndex
        End Get
    End Property

    Public ReadOnly Property RatedFreq() As IRatedApp.RatedFrequencyEnum Implements I24Controller.RatedFreq
        Get
            Return _24App.RatedFrequency
        End Get
    End Property

    Public ReadOnly Property RatedVoltage() As Double Implements I24Controller.RatedVoltage
        Get
            ' Bus1 and Bus2 map to their rated voltages. For Aux (index 2) or no selection (-1),
            ' no case matches and the getter ends without Return, so it yields the Double default
            ' of 0.
            Select Case _view.uiSource.SelectedIndex
                Case Source.Bus1
                    Return _24App.Bus1VRated
                Case Source.Bus2
                    Return _24App.Bus2VRated
            End Select
        End Get
    End Property

#End Region

End Class
