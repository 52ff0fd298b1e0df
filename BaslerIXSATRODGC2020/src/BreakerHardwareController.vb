''' <summary>
''' Keeps each breaker's dependent controls in step with whether that breaker is configured and
''' with its contact type.
''' </summary>
Public Class BreakerHardwareController
    Inherits AppController

    Sub New()
        MyBase.New()
    End Sub

    Private Sub BrkrMngmtConfigSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        'add rules so controls are responded to based on another control's value change
        'Handle Changes to the Breaker Configured
        AddRule("MainsBkrConfigured", AddressOf MainsBkrChanged)
        ' Configured state and contact type both go to the same handler, so either change
        ' re-evaluates the whole mains group.
        AddRule("MainsBkrContactType", AddressOf MainsBkrChanged)
        AddRule("GenBkrConfigured", AddressOf GenBkrChanged)
        AddRule("GenBkrContactType", AddressOf GenBkrChanged)
    End Sub

    ''' <summary>
    ''' Handle Changes to the Main Breaker
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MainsBkrChanged()
        'Changes to main breaker
        If CType(View.ControlTable("MainsBkrConfiguredEnable"), Global.Basler.IXSATRO.CustomControls.BaslerRadioControl).Checked = True Then
            'set children enable
            SetEnabled("MainsBkr", True)
            SetEnabled("MainsBkrContactType", True)
            ' Pulse times are enabled only for the pulse contact type. Otherwise both
            ' stay disabled even while the breaker is configured.
            If CType(View.ControlTable("MainsBkrContactTypePulse"), Global.Basler.IXSATRO.CustomControls.BaslerRadioControl).Checked = True Then
                SetEnabled("MainsBkrOpenPulseTime", True)
                SetEnabled("MainsBkrClosePulseTime", True)
            Else
                SetEnabled("MainsBkrOpenPulseTime", False)
                SetEnabled("MainsBkrClosePulseTime", False)
            End If
        Else
            'set children disable (everything)
            SetEnabled("MainsBkr", False)
            SetEnabled("MainsBkrContactType", False)
            SetEnabled("MainsBkrOpenPulseTime", False)
            SetEnabled("MainsBkrClosePulseTime", False)
        End If
    End Sub

    Private Sub GenBkrChanged()
        'Changes to gen breaker
        If CType(View.ControlTable("GenBkrConfiguredEnable"), Global.Basler.IXSATRO.CustomControls.BaslerRadioControl).Checked = True Then
            'set children enable
            SetEnabled("GenBkr", True)
            SetEnabled("GenBkrContactType", True)
            ' Unlike the mains breaker, the generator breaker also owns the dead bus close and
            ' dead generator controls. These follow only the configured state, not the contact
            ' type.
            SetEnabled("GenBkrDeadBusClose", True)
            SetEnabled("GenBkrDeadGen", True)
            If CType(View.ControlTable("GenBkrContactTypePulse"), Global.Basler.IXSATRO.CustomControls.BaslerRadioControl).Checked = True Then
                SetEnabled("GenBkrOpenPulseTime", True)
                SetEnabled("GenBkrClosePulseTime", True)
            Else
                SetEnabled("GenBkrOpenPulseTime", False)
                SetEnabled("GenBkrClosePulseTime", False)
            End If
        Else
            'set children disable (everything)
            SetEnabled("GenBkr", False)
            SetEnabled("GenBkrContactType", False)
            SetEnabled("GenBkrDeadBusClose", False)
            SetEnabled("GenBkrDeadGen", False)
            SetEnabled("GenBkrOpenPulseTime", False)
            SetEnabled("GenBkrClosePulseTime", False)
        End If
    End Sub



End Class
