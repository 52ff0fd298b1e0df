''' <summary>
''' Screen controller for the mains and generator breaker settings. It enables each breaker's
''' controls from its Configured and Contact Type options.
''' </summary>
Public Class BrkrMngmtConfigSettingsController
    Inherits AppController

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Set up the rules for the controls on this panel
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BrkrMngmtConfigSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' Both the Configured and the Contact Type setting of a breaker call the same handler,
        ' so changing either one re-evaluates the whole breaker group.
        AddRule("MainsBkrConfigured", AddressOf MainsBkrChanged)
        AddRule("MainsBkrContactType", AddressOf MainsBkrChanged)
        AddRule("GenBkrConfigured", AddressOf GenBkrChanged)
        AddRule("GenBkrContactType", AddressOf GenBkrChanged)
    End Sub

    ''' <summary>
    ''' Enable or disable breaker's controls as needed based on whether or not it is configured, and if so, the type of contact being used.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MainsBkrChanged()
        Dim configured As Boolean
        ' The radio option is looked up by the setting name followed by the option name, so
        ' "MainsBkrConfigured" plus "Configured" gives this key.
        configured = DirectCast(Me.View.ControlTable("MainsBkrConfiguredConfigured"), CustomControls.BaslerRadioControl).Checked
        SetEnabled("MainsBkrPanel", configured)
        SetEnabled("MainsBkrContactType", configured)
        ' The pulse times are enabled only when the breaker is configured and its contact type
        ' is Pulse. Every other combination disables them.
        If configured Then
            If DirectCast(Me.View.ControlTable("MainsBkrContactTypePulse"), CustomControls.BaslerRadioControl).Checked Then
                SetEnabled("MainsBkrPanelOpenPulseTime", True)
                SetEnabled("MainsBkrPanelClosePulseTime", True)
            Else
                SetEnabled("MainsBkrPanelOpenPulseTime", False)
                SetEnabled("MainsBkrPanelClosePulseTime", False)
            End If
        Else
            SetEnabled("MainsBkrPanelOpenPulseTime", False)
            SetEnabled("MainsBkrPanelClosePulseTime", False)
        End If
    End Sub

    ''' <summary>
    ''' Enable or disable breaker's controls as needed based on whether or not it is configured, and if so, the type of contact being used.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GenBkrChanged()
        Dim configured As Boolean
        ' Same lookup pattern as the mains breaker: setting name followed by option name.
        configured = DirectCast(Me.View.ControlTable("GenBkrConfiguredConfigured"), CustomControls.BaslerRadioControl).Checked
        SetEnabled("GenBkrPanel", configured)
        SetEnabled("GenBkrContactType", configured)
        ' Unlike the mains breaker, the generator breaker also owns the Dead Gen control,
        ' which follows the Configured state.
        SetEnabled("GenBkrDeadGen", configured)
        If configured Then
            If DirectCast(Me.View.ControlTable("GenBkrContactTypePulse"), CustomControls.BaslerRadioControl).Checked Then
                SetEnabled("GenBkrPanelOpenPulseTime", True)
                SetEnabled("GenBkrPanelClosePulseTime", True)
            Else
                SetEnabled("GenBkrPanelOpenPulseTime", False)
                SetEnabled("GenBkrPanelClosePulseTime", False)
            End If
        Else
            SetEnabled("GenBkrPanelOpenPulseTime", False)
            SetEnabled("GenBkrPanelClosePulseTime", False)
        End If
    End Sub

    Private Sub BrkrMngmtConfigSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The Mains Fail controls are enabled only when the mains failure mode is Detect.
        SetEnabled("MainsFail", Dgc2020ES.MainsFailure = IDGC2020ES.MainsFailureModes.Detect)
    End Sub

End Class
