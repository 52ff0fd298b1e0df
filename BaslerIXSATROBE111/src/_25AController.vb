' Enables and disables the controls of the 25A settings screen from three combos: the main mode
' and the frequency and voltage output modes. UpdateMode first sets every GroupBox child except
' the mode combo according to whether the mode is Disabled, then turns off the fields the selected
' mode does not use, and finally calls UpdateVoltFreqMode so the pulse fields are set last. It
' runs on each controls update unless the function is disabled, and on each mode change. A change
' of output mode runs only UpdateVoltFreqMode.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class _25AController
    Inherits BaseSettingsController
    Private _app As Domain                          'Contains reference to application object
    Private _fdInfo As Domain.FunctionDisabledInfo
    ''' <summary>
    ''' Values equal the selected index of the matching combo.
    ''' </summary>
    Private Enum _25AVMode
        Disabled = 0
        PLL = 1
        Anticipatory = 2
    End Enum
    Private Enum VoltFreqMode
        Continuous = 0
        Proportional = 1
    End Enum


    ''' <summary>
    ''' Control names in the view, used as ControlTable keys and to match sender names.
    ''' </summary>
    Private Const MODE As String = "SettingsGroupMode"
    Private Const BREAKERCLOSETIME As String = "SettingsGroupBreakerCloseTime"
    Private Const BREAKERCLOSEPULSETIME As String = "SettingsGroupBreakerClosePulseTime"
    Private Const SRCGTVOLTDEST As String = "SettingsGroupFreqSrcGTVoltDest"
    Private Const MAXSLIP As String = "SettingsGroupMaxSlip"
    Private Const MINSLIP As String = "SettingsGroupMinSlip"
    Private Const BREAKERCLOSEANG As String = "SettingsGroupBreakerCloseAng"

    Private Const FREQOUTPUTMODE As String = "FreqGroupFreqOutputMode"
    Private Const FREQPULSEWIDTH As String = "FreqGroupFreqPulseWidth"
    Private Const FREQPULSEINTERVAL As String = "FreqGroupFreqPulseInterval"
    Private Const VOLTOUTPUTMODE As String = "VoltGroupVoltOutputMode"
    Private Const VOLTPULSEWIDTH As String = "VoltGroupVoltPulseWidth"
    Private Const VOLTPULSEINTERVAL As String = "VoltGroupVoltPulseInterval"


    Public Sub New()
    End Sub
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        Try
            _app = app
            MyBase.Initialize(app, viewNameSuffix, viewText)
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctlName As String = CType(sender, Control).Name
        Select Case ctlName
            Case MODE
                UpdateMode()
            Case FREQOUTPUTMODE, VOLTOUTPUTMODE
                UpdateVoltFreqMode()
        End Select
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        _app.DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Keeps the full disabled info for DisplayFunctionDisabledMessage, so this check must run
        ' before the message is shown.
        _fdInfo = _app.GetFunctionDisabledType(FunctionListEnum._25A, "", Nothing)
        Return _fdInfo.IsDisabled
    End Function

    Private Sub _Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' While the function is disabled, control states are left as they are.
        If FunctionDisabled Then Exit Sub
        UpdateMode()
    End Sub

    Private Sub UpdateMode()
        Try
            Dim selMode As _25AVMode
            selMode = GetSelectedIndex(MODE)

            ' Enable rest of screen only if mode <> Disabled
            For Each grp As Control In FormUtils.GetAllControls(Me.View, GetType(GroupBox))
                For Each ctl As Control In grp.Controls
                    If ctl.Name <> MODE Then
                        ctl.Enabled = selMode <> _25AVMode.Disabled
                    End If
                Next
            Next

            ' Disabled returns before UpdateVoltFreqMode, so the pulse fields stay disabled with
            ' everything else. PLL turns off the breaker-close timing fields, and Anticipatory
            ' turns off the slip and close-angle fields.
            If selMode = _25AVMode.Disabled Then
                Exit Sub
            ElseIf selMode = _25AVMode.PLL Then
                View.ControlTable(BREAKERCLOSETIME).Enabled = False
                View.ControlTable(BREAKERCLOSEPULSETIME).Enabled = False
                View.ControlTable(SRCGTVOLTDEST).Enabled = False
            ElseIf selMode = _25AVMode.Anticipatory Then
                View.ControlTable(MAXSLIP).Enabled = False
                View.ControlTable(MINSLIP).Enabled = False
                View.ControlTable(BREAKERCLOSEANG).Enabled = False
            End If
            ' Must follow the blanket enable above, or the pulse fields of a Continuous output
            ' would stay enabled.
            UpdateVoltFreqMode()
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub UpdateVoltFreqMode()
        Try
            Dim vfMode As VoltFreqMode

            vfMode = GetSelectedIndex(FREQOUTPUTMODE)
            ' Pulse interval and width apply only when the output is not Continuous, which here
            ' means index 1.
            View.ControlTable(FREQPULSEINTERVAL).Enabled = vfMode <> VoltFreqMode.Continuous
            View.ControlTable(FREQPULSEWIDTH).Enabled = vfMode <> VoltFreqMode.Continuous

            vfMode = GetSelectedIndex(VOLTOUTPUTMODE)
            View.ControlTable(VOLTPULSEINTERVAL).Enabled = vfMode <> VoltFreqMode.Continuous
            View.ControlTable(VOLTPULSEWIDTH).Enabled = vfMode <> VoltFreqMode.Continuous
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
End Class
