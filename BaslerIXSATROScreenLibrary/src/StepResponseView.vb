' Declares, as one part of a partial form class derived from MainLibrary.BaseMeterView, the
' designer-managed controls and the public events of a screen. Each control is a Friend WithEvents
' field, so handler methods in any part of the class can attach to its events through Handles
' clauses, and assigning a new instance to a field moves those handlers to it. The public events
' let code outside the form subscribe to actions on this screen, and the DesignerGenerated
' attribute marks the class as one that the Windows Forms Designer maintains.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class StepResponseView
    Inherits MainLibrary.BaseMeterView

    'Required by the Windows Form Designer

    Friend WithEvents uiCurrentSetPoint As System.Windows.Forms.Label
    ''' <summary>
    ''' WithEvents fields must stay declared at class level for Handles clauses to compile, so
    ''' renaming or removing one here breaks every handler that names it in a Handles clause.
    ''' </summary>
    Friend WithEvents uiVARSendPoint1 As System.Windows.Forms.Button
    Friend WithEvents uiPFTab As System.Windows.Forms.TabPage
    Friend WithEvents uiPFOriginalSetpoint As System.Windows.Forms.TextBox
    Friend WithEvents uiPFRestore As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents uiPFPoint2 As CustomControls.NumericTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents uiPFPoint1 As CustomControls.NumericTextBox
    Friend WithEvents uiPFSetPoint As CustomControls.NumericTextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents uiAVRSetPoint As CustomControls.NumericTextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' BaslerCheckBox and the meter, line and list types come from the CustomControls library, so
    ''' their events and properties are whatever that library defines, not those of the standard
    ''' Windows Forms controls.
    ''' </summary>
    Friend WithEvents uiTriggerDataLog As CustomControls.BaslerCheckBox
    Friend WithEvents uiMeterPanel As System.Windows.Forms.Panel
    Friend WithEvents uiMeterPF As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterVave As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterkVar As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterIfd As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterVfd As CustomControls.BaslerMeterValue
    Friend WithEvents uiExit As System.Windows.Forms.Button
    Friend WithEvents lblAlarms As System.Windows.Forms.Label
    Friend WithEvents uiVavgMeter As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterPanelPU As System.Windows.Forms.Panel
    Friend WithEvents uiMeterPFPU As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterVavePU As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterkVarPU As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterIfdPU As CustomControls.BaslerMeterValue
    Friend WithEvents uiMeterVfdPU As CustomControls.BaslerMeterValue
    Friend WithEvents uiAlarms As CustomControls.BaslerMeterListBox
    Friend WithEvents uiVARSendPoint2a As System.Windows.Forms.Button
    Friend WithEvents uiVARSendPoint1a As System.Windows.Forms.Button
    Friend WithEvents uiPFSendPoint1a As System.Windows.Forms.Button
    Friend WithEvents uiPFSendPoint2a As System.Windows.Forms.Button
    Friend WithEvents uiAutoRefreshSetpoints As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so its handler
    ''' may update controls directly without Invoke, and it only ticks while Enabled is True.
    ''' </summary>
    Friend WithEvents uiRefreshSetpoints As System.Windows.Forms.Timer
    ''' <summary>
    ''' A FlowLayoutPanel places its children in sequence by their order in its Controls collection,
    ''' so adding, removing or reordering children shifts the position of the others.
    ''' </summary>
    Friend WithEvents varflow As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BaslerLine3 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine2 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine1 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine4 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine5 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine6 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine7 As CustomControls.BaslerLine
    Friend WithEvents BaslerLine8 As CustomControls.BaslerLine
    Friend WithEvents uiStepPoint2PU As System.Windows.Forms.Label
    Friend WithEvents uiCurrentSetpointPU As System.Windows.Forms.Label
    Friend WithEvents uiStepPoint1PU As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents uiPFSetPointMetered As CustomControls.BaslerMeterValue
    Friend WithEvents uiAVRSetPointMetered As CustomControls.BaslerMeterValue
    Friend WithEvents uiFCRSetPointMetered As CustomControls.BaslerMeterValue
    Friend WithEvents uiVarSetPointMetered As CustomControls.BaslerMeterValue
    Friend WithEvents uiFVRSetPointMetered As CustomControls.BaslerMeterValue
    ''' <summary>
    ''' Each of these timers keeps its own Interval and Enabled state, so they can run
    ''' independently, though all their Tick handlers share the single UI thread and one slow
    ''' handler delays the others.
    ''' </summary>
    Friend WithEvents uiDelay As System.Windows.Forms.Timer
    Friend WithEvents uiRefreshScreenStatus As System.Windows.Forms.Timer

#Region "Events"

    ' Class Events

    Public Event StartMonitoring As StartMonitoringEventHandler
    ''' <summary>
    ''' Each event takes its signature from its named delegate type, so a subscriber's method must
    ''' match that delegate. RaiseEvent on an event with no attached handler does nothing, so
    ''' raising one before any outside code subscribes is silently lost.
    ''' </summary>
    Public Event PFRaise As PFRaiseEventHandler
    Public Event PFLower As PFLowerEventHandler
    Public Event PFSetUpper As PFSetUpperEventHandler
    Public Event PFSetLower As PFSetLowerEventHandler
    Public Event PFReset As PFResetEventHandler
    Public Event TabChange As TabChangeEventHandler
    Public Event PFSpinChangeValidating As PFSpinChangeValidatingEventHandler
    Public Event VARSpinChangeValidating As VARSpinChangeValidatingEventHandler
    Public Event TriggerLogging As TriggerLoggingEventHandler
    Public Event RefreshSetpoints As RefreshSetpointsEventHandler
    Public Event TurnOffRefreshSetpoints As TurnOffRefreshSetpointsEventHandler
    Public Event TurnOnRefreshSetpoints As TurnOnRefreshSetpointsEventHandler
    Public Event EnterControl As EnterControlEventHandler
    Public Event ClearStatus As ClearStatusEventHandler
    Public Event CloseForm As CloseFormEventHandler

#End Region

End Class
