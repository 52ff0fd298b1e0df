Imports System.Windows.Forms
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.CustomControls.SpecialConversion
Imports System.Drawing
Imports ZedGraph
Imports Basler.Utilities.ZGphUtils
Imports Basler.IXSATRO.MainLibrary
Imports System.Math
Imports Basler.IXSATRO.CustomControls.SpecialConversion.UnitLabels
Imports Basler.TracerX_Logger
Imports Basler.DeviceLibrary

''' <summary>
''' 24 settings controller class
''' </summary>
''' <remarks></remarks>
Public MustInherit Class _24Controller
    Inherits BaseSettingsController
    Implements I24Controller

    Protected _view As _24View

    '-----------------------------------------------------------------------------------
    'private members
    '-----------------------------------------------------------------------------------
    Private _24App As I24App
    Private _conversionApp As IConversionHelpers
    Private WithEvents _24Rules As _24Rules
    Private WithEvents _graph As ZedGraphControl
    Private _initialized As Boolean

    ''' <summary>
    ''' New function
    ''' </summary>
    ''' <remarks></remarks>
    Protected Sub New()
        ' Created in the constructor so that the WithEvents handlers are wired before any rule
        ' event can fire. _view is still Nothing at this point.
        _24Rules = New _24Rules(Me)
    End Sub

    ''' <summary>
    ''' Implemented by derived method to set up devices specific primary voltage conversions.
    ''' </summary>
    ''' <remarks></remarks>
    Protected MustOverride Sub InitializePrimaryConversions()

    ''' <summary>
    ''' Initialize function
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _24App = CType(app, I24App)
        _conversionApp = CType(app, IConversionHelpers)

        _view = CType(View, _24View)
        _graph = _view.uiGraph
        ' Derived overrides run after _view and _conversionApp are assigned and before base
        ' initialization, so they can use both.
        InitializePrimaryConversions()

        MyBase.Initialize(app, viewNameSuffix, viewText)

        'Allow context menu
        _graph.IsShowContextMenu = True

        ' Set last so that SetGraphState does nothing for events raised while initialization
        ' is still running.
        _initialized = True
    End Sub

    ''' <summary>
    ''' Set to 24 graph on click events
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ControlClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If ViewActive Then
            Dim ctl As Control = CType(sender, Control)

            ' Either axis choice changes the graph orientation, so the view and the plot are
            ' rebuilt.
            If ctl.Name = "uiTimeToTripXAxis" Or ctl.Name = "uiTimeToTripYAxis" Then
                _24Rules.Setup24ViewandGraph()
                _24Rules.Plot24Graph()
                ' Scroll bars follow the axis that is not time-to-trip: with trip time on X,
                ' only the vertical bar shows; otherwise only the horizontal one.
                _view.uiGraph.IsShowHScrollBar = Not TripXAxis
                _view.uiGraph.IsShowVScrollBar = TripXAxis
                SetGraphState()
            End If
        End If

        MyBase.ControlClick(sender, e)
    End Sub

    ''' <summary>
    ''' Sets the graph according to control saved events
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        If ViewActive Then
            ' DirectCast throws if Tag holds a non-String object. Tags are matched
            ' case-insensitively as substrings, and a tag containing both keys only replots
            ' the graph.
            Dim tag As String = DirectCast(CType(sender, Control).Tag, String)
            If tag IsNot Nothing Then
                If tag.ToUpper.IndexOf("UPDATE24GRAPH") <> -1 Then
                    _24Rules.Plot24Graph()
                ElseIf tag.ToUpper.IndexOf("CHECK24PICKUPS") <> -1 Then
                    CheckAllPUValues()
                End If
            End If
        End If

        MyBase.ControlSaved(sender, e)

        ' Runs after the base handler so the graph fill reflects any overlay change made while
        ' replotting.
        SetGraphState()
    End Sub

    ''' <summary>
    ''' Sets control state according to selected index changed events
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If ViewActive Then
            Dim ctl As Control = CType(sender, Control)

            If ctl.Name = "uiMode" Then
                SetControlState()
                _24Rules.Plot24Graph()
                ' Mode changes which controls are enabled, so the screen is laid out again.
                ResizeAndLayoutScreen()
            ElseIf ctl.Name = "uiITCurve" Then
                _24Rules.Plot24Graph()
            End If
        End If
        MyBase.ControlSelectedIndexChanged(sender, e)

        SetGraphState()
    End Sub

    ''' <summary>
    ''' Sets the state of the disbaled panel
    ''' </summary>
    ''' <param name="enabled"></param>
    ''' <remarks></remarks>
    Private Sub _24Rules_SetDisabledPanelState(ByVal enabled As Boolean) Handles _24Rules.SetDisabledPanelState
        _view.uiGraphDisabledPanel.Visible = enabled
        SetGraphState()
    End Sub

    ''' <summary>
    ''' Sets the text labels
    ''' </summary>
    ''' <param name="label"></param>
    ''' <remarks></remarks>
    Private Sub _24Rules_SetLabels(ByVal label As String) Handles _24Rules.SetLabels
        ' All four pickup fields share the same unit label.
        _view.uiITPickup.SideDescription = label
        _view.uiDTPickup1.SideDescription = label
        _view.uiDTPickup2.SideDescription = label
        _view.uiAlarmThreshold.SideDescription = label
    End Sub

    ''' <summary>
    ''' Sets the title
    ''' </summary>
    ''' <param name="title"></param>
    ''' <remarks></remarks>
    Private Sub _24Rules_SetTitle(ByVal title As String) Handles _24Rules.SetTitle
        _view.uiGraph.GraphPane.Title.Text = title
    End Sub

    ''' <summary>
    ''' Sets the alternate unit display
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Private Sub _24Controller_BeginRefreshElementAttribute(ByVal ctl As INumericControl) Handles MyBase.BeginRefreshElementAttribute

        If TypeOf ctl Is NumericTextBoxAndLabel Then
            Dim txtLbl As NumericTextBoxAndLabel = CType(ctl, NumericTextBoxAndLabel)
            If txtLbl.SpecialAltDisplayUnit IsNot Nothing Then
                ' The alternate-unit box appears only on controls that have a special
                ' alternate unit. In mode 0 only the alarm threshold shows it, because
                ' SetControlState disables the other pickups in that mode and never touches
                ' the alarm.
                If GetSelectedIndex("uiMode") <> 0 OrElse ctl.ControlName = "uiAlarmThreshold" Then
                    txtLbl.ShowAltUnitTextBox = True
                Else
                    txtLbl.ShowAltUnitTextBox = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the controls for the 24 screen
    ''' </summary>
    ''' <param name="initializedState"></param>
    ''' <remarks></remarks>
    Private Sub _24SettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        SetControlState()
        _24Rules.Setup24ViewandGraph()
        _24Rules.Plot24Graph()
        EnableGraph(_graph.Enabled)
        ' ViewActive turns on only after the first setup and plot, so the Control* handlers
        ' ignore events raised while the initial values load.
        ViewActive = True
        ResizeAndLayoutScreen()
    End Sub

    ''' <summary>
    ''' Sets the view for 24 screen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _24Controller_ViewUpdated() Handles MyBase.ViewUpdated
        SetToMaxWidth(New String() {"uiElementStatus", "ui24InverseTimeGroup", "ui24DefiniteTimeGroup", "ui24AlarmGroup"})
        With _view
            ' The overlay is 75% of the graph width and centred on it. For example, a graph
            ' 400 wide at Left 10 gives a panel 300 wide placed at Left 60.
            .uiGraphDisabledPanel.Width = CInt(0.75 * .uiGraph.Width)
            ' BoundsSpecified.Location means only X and Y apply, and the 0, 0 size arguments
            ' are ignored.
            .uiGraphDisabledPanel.SetBounds(CInt(.uiGraph.Left + (.uiGraph.Width - .uiGraphDisabledPanel.Width) / 2), CInt(.uiGraph.Top + (.uiGraph.Height - .uiGraphDisabledPanel.Height) / 2), 0, 0, BoundsSpecified.Location)
            ' Keeps the overlay above the graph so it can hide the plot.
            .uiGraphDisabledPanel.BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Checks PU values
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckAllPUValues() Handles _24Rules.CheckAllPUValues
        ' The indicator and message show only when found is True after all four pickups are
        ' checked. Each CDbl throws if DeviceData cannot be converted.
        Dim found As Boolean = False
        With _view
            _24Rules.CheckPUValue(CDbl(.uiITPickup.DeviceData), .uiITPUImage, found)
            _24Rules.CheckPUValue(CDbl(.uiDTPickup1.DeviceData), .uiDT1PUImage, found)
            _24Rules.CheckPUValue(CDbl(.uiDTPickup2.DeviceData), .uiDT2PUImage, found)
            _24Rules.CheckPUValue(CDbl(.uiAlarmThreshold.DeviceData), .uiAlmPUImage, found)
            If found Then
                .uiPUImage.Visible = True
                .uiPUMessage.Visible = True
            Else
                .uiPUImage.Visible = False
                .uiPUMessage.Visible = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets control state
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlState()
        Dim enabled As Boolean

        ' Mode index 0 disables the inverse-time and definite-time settings. The alarm
        ' threshold keeps whatever state it already has.
        If _view.uiMode.SelectedIndex = (0) Then
            enabled = False
        Else
            enabled = True
        End If

        With _view
            .uiITPickup.Enabled = enabled
            .uiITTimeDial.Enabled = enabled
            .uiITResetDial.Enabled = enabled
            .uiITCurve.Enabled = enabled
            .uiDTPickup1.Enabled = enabled
            .uiDTTime1.Enabled = enabled
            .uiDTPickup2.Enabled = enabled
            .uiDTTime2.Enabled = enabled
        End With
    End Sub

    ''' <summary>
    ''' Enables the graph
    ''' </summary>
    ''' <param name="enable"></param>
    ''' <remarks></remarks>
    Private Sub EnableGraph(ByVal enable As Boolean)
        Dim fillColor As Fill
        ' A gray gradient marks a disabled graph and a light steel blue one an enabled graph,
        ' both at a 45-degree angle.
        fillColor = If(enable, New Fill(Color.White, Color.LightSteelBlue, 45), New Fill(Color.White, Color.Gray, 45))
        FormatGraph(_graph, fillColor, Nothing, True)
    End Sub

    ''' <summary>
    ''' Converts from possibly primary voltage to secondary voltage. Also handles Undo.
    ''' This function is passed to the numerical text box controls that can handle voltage
    ''' accordingly. This function handles both line-to-ground and line-to-line alarm
    ''' thresholds.
    ''' </summary>
    ''' <param name="controlName">Name of the control to be converted</param>
    ''' <param name="e">Event arguments for handling the Undo</param>
    ''' <remarks></remarks>
    Protected Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        ' The phase circuit 1 VT ratio is always used. e.Undo reverses the conversion when an
        ' edit is undone.
        Dim vtRatio As Double = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.PhaseCircuit1)
        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, vtRatio, e.Undo)
    End Function

    ''' <summary>
    ''' Print/Copy
    ''' </summary>
    ''' <param name="control"></param>
    ''' <param name="menuStrip"></param>
    ''' <param name="mousePt"></param>
    ''' <param name="objState"></param>
    ''' <remarks></remarks>
    Private Sub uiGph_ContextMenuBuilder(ByVal control As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, _
                                          ByVal mousePt As Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) _
                                          Handles _graph.ContextMenuBuilder
        ' ZedGraph raises this each time the menu opens, so the menu is rebuilt every time.
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

    ''' <summary>
    ''' Sets the graph
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGraphState()
        If _initialized Then
            ' The graph is drawn as enabled only when the disabled overlay is hidden and the
            ' control itself is enabled. The _initialized guard skips this until Initialize
            ' has finished, including any events raised during MyBase.Initialize.
            EnableGraph(Not _view.uiGraphDisabledPanel.Visible And _graph.Enabled)
        End If
    End Sub

    ''' <summary>
    '''  Gets the definite time pickup
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DTPickup1() As Double Implements I24Controller.DTPickup1
        Get
            ' The value passes through Single, so the returned Double carries single-precision
            ' rounding. For example, 1.1 comes back as about 1.10000002384.
            Return CSng(_view.uiDTPickup1.DeviceData)
        End Get
    End Property

    ''' <summary>
    '''  Gets the definite time pickup
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DTPickup2() As Double Implements I24Controller.DTPickup2
        Get
            Return CSng(_view.uiDTPickup2.DeviceData)
        End Get
    End Property

    ''' <summary>
    '''  Gets the definite time
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DTTime1() As Integer Implements I24Controller.DTTime1
        Get
            ' CInt rounds half to even, so 2.5 gives 2 and 3.5 gives 4.
            Return CInt(_view.uiDTTime1.DeviceData)
        End Get
    End Property

    ''' <summary>
    '''  Gets the definite time
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DTTime2() As Integer Implements I24Controller.DTTime2
        Get
            Return CInt(_view.uiDTTime2.DeviceData)
        End Get
    End Property

    ''' <summary>
    '''  Gets the time delay curve
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ITCurve() As Integer Implements I24Controller.ITCurve
        Get
            ' This returns the list position of the selected curve, not a device value.
            Return _view.uiITCurve.SelectedIndex
        End Get
    End Property

    ''' <summary>
    '''  Gets the inverse time pickup.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ITPickup() As Double Implements I24Controller.ITPickup
        Get
            Return CSng(_view.uiITPickup.DeviceData)
        End Get
    End Property

    ''' <summary>
    '''  Gets the inverse time time dial
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property ITTimeDial() As Double Implements I24Controller.ITTimeDial
        Get
            Return CSng(_view.uiITTimeDial.DeviceData)
        End Get
    End Property

    ''' <summary>
    '''  Gets the graph
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Graph() As ZedGraphControl Implements I24Controller.Graph
        Get
            Return _view.uiGraph
        End Get
    End Property

    ''' <summary>
    '''  Gets the phase connection
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property PhaseConnection() As IPhaseConnectionApp.PhaseConnectionMode Implements I24Controller.PhaseConnection
        Get
            Return _24App.PhaseConnection
        End Get
    End Property

    ''' <summary>
    '''  True if the trip x axis is checked
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property TripXAxis() As Boolean Implements I24Controller.TripXAxis
        Get
            Return _view.uiTimeToTripXAxis.Checked
        End Get
    End Property

    ''' <summary>
    ''' Gets the selected mode
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Mode() As Integer Implements I24Controller.Mode
        Get
            Return _view.uiMode.SelectedIndex
        End Get
    End Property

    ''' <summary>
    ''' Returns the rated frequency of the System, per the IApplication
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RatedFreq() As IRatedApp.RatedFrequencyEnum Implements I24Controller.RatedFreq
        Get
            Return _24App.RatedFrequency
        End Get
    End Property

    ''' <summary>
    ''' Returns the rated voltage of the system, per the IApplication
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RatedVoltage() As Double Implements I24Controller.RatedVoltage
        Get
            Return _24App.RatedVoltage
        End Get
    End Property
End Class
