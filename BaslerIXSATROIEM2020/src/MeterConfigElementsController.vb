''' <summary>
''' Sets up the configurable element screen. After controls are generated, each element's alarm and
''' pre-alarm LEDs get the Panel color scheme for their second state. Before each full update, every
''' element's status, alarm and pre-alarm LEDs take their description from
''' CONFIGELEMENT.ConfigurableElementLabels. Both loops are bounded by that array's length, so
''' zero-based index i always addresses controls numbered i+1 and label i.
''' </summary>
Public Class MeterConfigElementsController
    Inherits AppMeterController

#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Private Event Handlers"
    Private Sub MeterConfigElementsController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        For i As Integer = 0 To CONFIGELEMENT.ConfigurableElementLabels.Length - 1 Step 1
            SetActiveColorToRed(String.Format("AlarmElement{0}", i + 1))
            SetActiveColorToRed(String.Format("PreAlarmElement{0}", i + 1))
        Next

    End Sub

    Private Sub MeterInputsController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        For i As Integer = 0 To CONFIGELEMENT.ConfigurableElementLabels.Length - 1 Step 1
            SetConfigurableElementDescription(i)
        Next
    End Sub

#End Region

#Region "Methods Overridden"

    ''' <summary>
    ''' Element 0 writes label 0 into StatusElement1, AlarmElement1 and PreAlarmElement1.
    ''' </summary>
    Private Sub SetConfigurableElementDescription(ByVal elementNum As Integer)

        'set status
        SetDescription(String.Format("StatusElement{0}", elementNum + 1), elementNum, CONFIGELEMENT.ConfigurableElementLabels)

        'set alarm
        SetDescription(String.Format("AlarmElement{0}", elementNum + 1), elementNum, CONFIGELEMENT.ConfigurableElementLabels)

        'set pre-alarm
        SetDescription(String.Format("PreAlarmElement{0}", elementNum + 1), elementNum, CONFIGELEMENT.ConfigurableElementLabels)

    End Sub

    Private Sub SetDescription(ByVal controlName As String, ByVal outputNum As Integer, ByVal labelArray As String())
        Dim ctl As CustomControls.BaslerLEDAndLabel

        ' DirectCast throws InvalidCastException if the named control is not a BaslerLEDAndLabel.
        ctl = DirectCast(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel)

        ctl.Description = labelArray(outputNum)
    End Sub

    Private Sub SetActiveColorToRed(ByVal controlName As String)
        Dim ctl As CustomControls.BaslerLEDAndLabel

        ctl = DirectCast(AutoGenView.ControlTable(controlName), CustomControls.BaslerLEDAndLabel)

        ctl.LEDState2ColorScheme = Basler.IXSATRO.CustomControls.LEDState.ColorScheme.Panel
    End Sub

#End Region

End Class
