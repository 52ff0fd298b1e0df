' Adds PF setpoint handling to an application controller and supplies the classes that identify
' the device to the shell and start it. The PfSpTargetSp control accepts values in two separate
' bands with a gap between them. GetPFSetpointRange builds those bands from the control's device
' minimum and maximum and from two settings keys. The same range drives spin stepping, text
' validation, the displayed limits and the error message. At the start of a full control update,
' and when either setup limit control changes while the view is active, UpdatePFSetpointRange
' writes "1" into the setpoint setting if the current text lies outside both bands.
Option Explicit On

Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Special-cases only the control named PfSpTargetSp; in text validation and custom setting info,
''' every other control goes to the base implementation, and spin changes of other controls are left
''' untouched.
''' </summary>
Public Class PviPfController
    Inherits AppController

#Region "Declarations"
    ''' <summary>
    ''' Names of the diagnostics controls passed to RefreshDiagnosticsControls each time the base
    ''' raises ControlsUpdated.
    ''' </summary>
    Private _diagControls As String()
#End Region

    Public Sub New()

        _diagControls = {"PfSpSetup", "PfControlSetup"}

    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim msg As String = "This function is not available in UL mode."
        View.ShowFunctionDisabledMessage(msg, App.ProgramData.DeviceName, True)
    End Sub

    ''' <summary>
    ''' True, meaning the function is disabled, only when the library settings option is "U" and the
    ''' device is not in diagnostics mode; diagnostics mode re-enables the function even under that
    ''' option.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return (App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.LibrarySettings) = "U") AndAlso
            Not Pcs250.DiagnosticsMode
    End Function

    ''' <summary>
    ''' Keeps spin stepping of PfSpTargetSp from landing outside the two bands or inside the gap
    ''' between them.
    ''' </summary>
    Protected Overrides Sub ControlSpinChangeValidating(ByVal sender As Object, ByVal e As SpinChangeValidatingEventArgs)

        If CType(sender, Control).Name = "PfSpTargetSp" Then

            Dim SetpointPf As PFRange = GetPFSetpointRange(CType(sender, INumericControl), "600701132", "600701133")

            ' Steps below the lower band's minimum or above the upper band's maximum are rejected
            ' outright; with a lower band of 0 to 2 and an upper band of 5 to 10, a step to 10.5
            ' is cancelled.
            If e.NewValue < Convert.ToDouble(SetpointPf.LowerBand.Min) Or e.NewValue > Convert.ToDouble(SetpointPf.UpperBand.Max) Then
                'If we go below the minimum or above the maximum then we cancel the event
                e.Cancel = True
                Exit Sub
            End If

            'Quick check to see if we have reached the boundary between bands
            If (e.OriginalValue = 1 And e.NewValue = 1) Or (e.OriginalValue = -1 And e.NewValue = -1) Then
                'We are outside the bands, so decrement/increment to the closest boundary point
                If Convert.ToDouble(e.NumIncrement) > 0 Then
                    ' When the value stays pinned at 1 or -1, the step is cancelled and SetValue
                    ' writes the value directly: stepping up moves it to -1 and stepping down
                    ' moves it to 1.
                    e.Cancel = True
                    SetValue(CType(sender, Control).Name, -1, True, False)
                Else
                    e.Cancel = True
                    SetValue(CType(sender, Control).Name, 1, True, False)
                End If
                Exit Sub
            End If

            ' A step that lands strictly inside the gap is replaced. With bands of 0 to 2 and 5 to
            ' 10, stepping up to 3 yields 2 (LowerBand.Max) and stepping down to 3 yields 5
            ' (UpperBand.Min). A zero increment changes nothing.
            If Convert.ToDouble(e.NumIncrement) > 0 Then
                'We are incrementing the spin button
                If e.NewValue > SetpointPf.LowerBand.Max And e.NewValue < SetpointPf.UpperBand.Min Then
                    'We are going from the lower band to the upper band
                    e.NewValue = SetpointPf.LowerBand.Max
                End If
            ElseIf Convert.ToDouble(e.NumIncrement) < 0 Then
                'We are decrementing the spin button
                If e.NewValue > SetpointPf.LowerBand.Max And e.NewValue < SetpointPf.UpperBand.Min Then
                    'We are going from the upper band to the lower band
                    e.NewValue = SetpointPf.UpperBand.Min
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' For PfSpTargetSp, the shown minimum is UpperBand.Min and the shown maximum is LowerBand.Max,
    ''' both read from the settings keys. The device increment replaces formattedIncrement only when
    ''' it is numeric and not "0". The range is computed before the Select, so it is built even for
    ''' controls that fall to the base.
    ''' </summary>
    Public Overrides Sub UseCustomSettingInfo(ByRef ctl As CustomControls.INumericControl, ByRef formattedMin As String, ByRef formattedMax As String, ByRef formattedIncrement As String)
        Dim SetpointPf As PFRange = GetPFSetpointRange(ctl, "600701132", "600701133")

        With ctl
            Select Case ctl.ControlName
                Case "PfSpTargetSp"
                    formattedMin = CStr(SetpointPf.UpperBand.Min)
                    formattedMax = CStr(SetpointPf.LowerBand.Max)
                    If IsNumeric(.DeviceNumIncrement) AndAlso .DeviceNumIncrement <> "0" Then formattedIncrement = .DeviceNumIncrement
                Case Else
                    MyBase.UseCustomSettingInfo(ctl, formattedMin, formattedMax, formattedIncrement)
            End Select
        End With

    End Sub

    ''' <summary>
    ''' PfSpTargetSp goes through the two-band check in ValidatePFSetpoint; every other control uses
    ''' the base validation.
    ''' </summary>
    Protected Overrides Sub ControlValidating(ByVal sender As Object, ByVal e As ValidatingEventArgs)

        With CType(sender, Control)
            Select Case .Name
                Case "PfSpTargetSp"
                    ValidatePFSetpoint(CType(sender, INumericControl), "600701132", "600701133", e)
                Case Else
                    MyBase.ControlValidating(sender, e)
            End Select
        End With

    End Sub

#Region "Event Handlers"
    Private Sub PviCurrentController_ControlsUpdated() Handles MyBase.ControlsUpdated
        RefreshDiagnosticsControls(View, _diagControls)
    End Sub

    ''' <summary>
    ''' Runs the band check on each BeginUpdateAllControls event, so at the start of a full update
    ''' an out-of-band setpoint is replaced by "1" in settings.
    ''' </summary>
    Private Sub PviCurrentController_BeginUpdateAllControls() Handles MyBase.BeginUpdateAllControls
        UpdateAllPFSetpointsAndRanges()
    End Sub

    Private Sub PviCurrentController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("PfSpSetupMaxSp", AddressOf PFLeadLagChanged)
        AddRule("PfSpSetupMinSp", AddressOf PFLeadLagChanged)
    End Sub
#End Region

#Region "Private Methods"

    Private Sub PFLeadLagChanged()
        ' Acts only while the docked view is activated. The setpoint is rechecked first, and
        ' PfSpTargetSp is refreshed afterwards so it can show a value just saved.
        If CType(View, WeifenLuo.WinFormsUI.Docking.DockContent).IsActivated Then
            UpdateAllPFSetpointsAndRanges()
            UpdateSingleControl(View.ControlTable("PfSpTargetSp"), True)
        End If
    End Sub

    Private Sub UpdateAllPFSetpointsAndRanges()
        ' The setpoint's own key is the one that may be overwritten; the other two keys give the
        ' inner band edges.
        UpdatePFSetpointRange(View, View.ControlTable("PfSpTargetSp"), "600701016", "600701132", "600701133")
    End Sub

    ''' <summary>
    ''' The lower band runs from the control's device minimum up to the value under
    ''' SetpointPFMaxKey, and the upper band runs from the value under SetpointPFMinKey up to the
    ''' device maximum. The two keys therefore mark the inner edges, and the gap lies between them.
    ''' All four values are converted to Single.
    ''' </summary>
    Private Function GetPFSetpointRange(ctl As INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String) As PFRange
        Dim SetpointPf = New PFRange

        SetpointPf.LowerBand.Min = CType(ctl.DeviceNumMin, Single)
        SetpointPf.LowerBand.Max = CType(App.GetSettingValueByKey(SetpointPFMaxKey), Single)
        SetpointPf.UpperBand.Min = CType(App.GetSettingValueByKey(SetpointPFMinKey), Single)
        SetpointPf.UpperBand.Max = CType(ctl.DeviceNumMax, Single)

        Return SetpointPf
    End Function


    Private Sub ValidatePFSetpoint(ctl As INumericControl, SetpointPFMinKey As String, SetpointPFMaxKey As String, e As ValidatingEventArgs)
        Dim SetpointPf As PFRange = GetPFSetpointRange(ctl, SetpointPFMinKey, SetpointPFMaxKey)
        Dim spinText As String = ctl.Text

        ' Rejects text that is below the lower band, strictly inside the gap, or above the upper
        ' band. AndAlso binds tighter than Or, so the middle line is evaluated as a single gap
        ' test. With bands of 0 to 2 and 5 to 10, "3" is rejected, while "2" and "5" pass.
        If Convert.ToSingle(spinText) < Convert.ToSingle(SetpointPf.LowerBand.Min) Or
            Convert.ToSingle(SetpointPf.LowerBand.Max) < Convert.ToSingle(spinText) AndAlso Convert.ToSingle(spinText) < Convert.ToSingle(SetpointPf.UpperBand.Min) Or
            Convert.ToSingle(spinText) > Convert.ToSingle(SetpointPf.UpperBand.Max) Then
            e.Cancel = True
            e.ShowErrorMessage = True
            e.ErrorMessage = BuildErrorMessage(SetpointPf, ctl)
        End If
    End Sub

    Private Sub UpdatePFSetpointRange(view As MainLibrary.BaseView, ctrl As Control, SetpointKey As String, SetpointMinKey As String, SetpointMaxKey As String)
        Dim spinText As String
        Dim SetpointPF As PFRange = GetPFSetpointRange(CType(ctrl, INumericControl), SetpointMinKey, SetpointMaxKey)
        spinText = ctrl.Text
        ' Empty text skips the check; otherwise the same three-way test as in ValidatePFSetpoint
        ' decides.
        If spinText <> "" Then
            If Convert.ToSingle(spinText) < Convert.ToSingle(SetpointPF.LowerBand.Min) Or
                Convert.ToSingle(SetpointPF.LowerBand.Max) < Convert.ToSingle(spinText) AndAlso Convert.ToSingle(spinText) < Convert.ToSingle(SetpointPF.UpperBand.Min) Or
                Convert.ToSingle(spinText) > Convert.ToSingle(SetpointPF.UpperBand.Max) Then
                ' An out-of-band value is replaced in settings by "1" rather than clamped to a
                ' band edge.
                App.SaveSettingByKey(SetpointKey, "1")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the message from four parts: the rejected text, a line for the control's reported
    ''' error type (no line for other types), both allowed ranges with the upper band listed first,
    ''' and the step when the device increment is numeric.
    ''' </summary>
    Private Function BuildErrorMessage(ByVal pfRange As PFRange, ByVal ctrl As CustomControls.INumericControl) As String
        Dim sb As New System.Text.StringBuilder

        'Add the default error message
        sb.Append(String.Format(MLString.ml_string(4732, "Value [{0}] is invalid!"), ctrl.Text) & vbCrLf & vbCrLf)

        Select Case ctrl.GetErrorType
            Case ControlHelpers.NumericErrorType.Increment
                sb.Append(MLString.ml_string(4733, "The input value has an invalid increment.") & vbCrLf & vbCrLf)
            Case ControlHelpers.NumericErrorType.MinMax
                sb.Append(MLString.ml_string(4734, "The input value is out of range!") & vbCrLf & vbCrLf)
            Case ControlHelpers.NumericErrorType.NotNumeric
                sb.Append("The input is not numeric!" & vbCrLf & vbCrLf)
        End Select

        With ctrl
            sb.Append(MLString.ml_string(4735, "Select a value between:") & vbCrLf & vbCrLf)

            sb.Append(pfRange.UpperBand.Min & MLString.ml_string(4736, " to ") & pfRange.UpperBand.Max & vbCrLf)
            sb.Append(MLString.ml_string(4737, "or") & vbCrLf)
            sb.Append(pfRange.LowerBand.Min & MLString.ml_string(4736, " to ") & pfRange.LowerBand.Max & vbCrLf & vbCrLf)

            If IsNumeric(.DeviceNumIncrement) Then sb.Append(String.Format(MLString.ml_string(4676, "Step Value: {0}"), .DeviceNumIncrement) & vbCrLf)
        End With

        Return sb.ToString
    End Function

#End Region

    ''' <summary>
    ''' Holds the two allowed bands for one setpoint. Range is a value type held in fields, so
    ''' callers can assign Min and Max in place, as GetPFSetpointRange does.
    ''' </summary>
    Public Class PFRange

        ''' <summary>
        ''' Slack added to every band edge, so that rounding between Single and Double does not push
        ''' an edge value out of its band.
        ''' </summary>
        Public Tolerance As Double = 0.000001
        Public LowerBand As Range
        Public UpperBand As Range

        Private Function IsInBand(ByVal rng As Range, ByVal val As Double) As Boolean
            Return val >= rng.Min - Tolerance And val <= rng.Max + Tolerance
        End Function

        ''' <summary>
        ''' Inclusive at both edges, but GetBandType tests both bands first, so a value on an edge
        ''' is reported as inside that band.
        ''' </summary>
        Private Function IsBetweenBands(ByVal val As Double) As Boolean
            Return val <= UpperBand.Min + Tolerance And val >= LowerBand.Max - Tolerance
        End Function

        Public Function IsInLowerBand(ByVal val As Double) As Boolean
            'No Out Of Range values are returned if the value is on the outer edge of the range
            Return IsInBand(LowerBand, val)
        End Function

        Public Function IsInUpperBand(ByVal val As Double) As Boolean
            'No Out Of Range values are returned if the value is on the inner edge of the range
            Return IsInBand(UpperBand, val)
        End Function

        ''' <summary>
        ''' Returns 0 for the lower band, 1 for the upper band, -1 for the gap and -2 for anything
        ''' else; the lower band wins if the bands overlap. With bands of 0 to 2 and 5 to 10,
        ''' 2.0000005 gives 0, 3 gives -1 and 11 gives -2.
        ''' </summary>
        Public Function GetBandType(ByVal val As Double) As Integer
            'Asks first if the value is in the lower band
            If IsInLowerBand(val) Then
                Return 0
            ElseIf IsInUpperBand(val) Then
                Return 1
            ElseIf IsBetweenBands(val) Then
                Return -1 ' In between bands
            Else
                Return -2
            End If
        End Function

    End Class

    ''' <summary>
    ''' As a value type, a new PFRange starts with both bands at 0 to 0 until GetPFSetpointRange
    ''' fills them.
    ''' </summary>
    Public Structure Range
        Public Min As Single
        Public Max As Single
    End Structure

End Class 'PVIController

'---------------------------------------------------------------------------------------------------------------

Public Class ShellVersionCheck
    Implements MainShellLibrary.Interfaces.IVersionCheck

    ''' <summary>
    ''' Fixed identification values that the shell reads through IVersionCheck.
    ''' </summary>
    Public ReadOnly Property Name() As String Implements MainShellLibrary.Interfaces.IVersionCheck.Name
        Get
            Return "PCS-250"
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion As Integer Implements MainShellLibrary.Interfaces.IVersionCheck.ShellCCVersion
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort() As String Implements MainShellLibrary.Interfaces.IVersionCheck.Conn_IPPort
        Get
            Return "2102"
        End Get
    End Property
End Class

'---------------------------------------------------------------------------------------------------------------

Public Class Startup
    Inherits MainShellLibrary.BaseStartup
    Implements MainShellLibrary.Interfaces.IDevicePlugin

    Public Overrides ReadOnly Property ConnectionList As Communications.IConnection.ConnectionMethod
        Get
            'Returns USB and Ethernet Connections
            Return Communications.IConnection.ConnectionMethod.USB Or Communications.IConnection.ConnectionMethod.ETHERNET
        End Get
    End Property

    Public Overrides Function CreateDomain() As BaseDomain
        ' Creates a new domain object on each call.
        Return New PCS_250.Domain
    End Function

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "PCS-250"
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings() As Communications.CommSettings
        Get
            ' Each read returns a new default settings object, so changes made to one read are not
            ' seen by the next.
            Return New Communications.CommSettings
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages() As List(Of String)
        Get
            ' Each read returns a new empty list.
            Return New List(Of String)
        End Get
    End Property

End Class
