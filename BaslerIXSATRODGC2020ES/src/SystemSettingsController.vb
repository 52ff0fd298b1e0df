' Sets up the system settings screen once its generated controls exist: it attaches radio-button
' handlers and rules for NFPA level, auto config mode and system units, and moves three panels up
' by one slot each. _oldNfpaLvl holds the last NFPA level seen. Each controls update refreshes it,
' and the NfpaLevel rule advances it, so the warning and the push of fixed values to the device
' happen only when the level really changes. Each controls update also re-enables the EPS scale
' factor and pressure-unit controls from the current low-line and metric state.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports Basler.IXSATRO.Common
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Controller for the system settings screen
''' </summary>
''' <remarks></remarks>
Public Class SystemSettingsController
    Inherits AppController

#Region "enums"
    ''' <summary>
    ''' 0-5V used for Main/Low limit of BOTH non-low line AND low line
    ''' 5V+ used for low limit of BOTH non-low line AND low line
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum RatedVoltageRange
        _0to4
        _5Plus
    End Enum
#End Region

#Region "private variables"
    ''' <summary>
    ''' Last NFPA level seen (0, 1 or 2). It is 0 until the first controls update, and a reselection
    ''' of the same level is compared against it and ignored.
    ''' </summary>
    Private _oldNfpaLvl As Integer
    Private _oldPressureUnits As IDGC2020ES.MetricPressureUnits
#End Region

#Region "private callback methods"

    Private Sub SystemSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        AddCheckedHandler("Nfpa0", AddressOf Nfpa0_CheckedChanged)
        AddCheckedHandler("Nfpa1", AddressOf Nfpa1_CheckedChanged)
        AddCheckedHandler("Nfpa2", AddressOf Nfpa2_CheckedChanged)

        AddRule("NfpaLevel", AddressOf NfpaClicked)
        AddRule("AutoConfigMode", AddressOf CheckLowLineInput)
        AddRule("SystemUnits", AddressOf SystemUnitsClicked)

        'correct the order of these controls so that they are properly displayed on the screen
        View.ControlTable("Panel2FuelLevelFunction").Top = View.ControlTable("Panel2PowerUpDelay").Top
        ' Each line reads the Top of a panel that has not been moved yet, so the panels shift up
        ' one slot in turn; swapping these lines would copy a Top that was already changed.
        View.ControlTable("Panel2PowerUpDelay").Top = View.ControlTable("Panel2SpeedSignalSource").Top
        View.ControlTable("Panel2SpeedSignalSource").Top = View.ControlTable("Panel2NumFlyWheelTeethx10").Top

    End Sub

    ''' <summary>
    ''' warns the user they are going to change the cold load values when switching to NFPA level 1 or 2
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Nfpa0_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' CheckedChanged fires on both check and uncheck, so GetChecked keeps only the newly
        ' checked button, and the comparison skips re-checking the current level.
        If GetChecked("Nfpa0") AndAlso _oldNfpaLvl <> 0 Then
            NfpaLevelChanged()
        End If
    End Sub

    Private Sub Nfpa1_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GetChecked("Nfpa1") AndAlso _oldNfpaLvl <> 1 Then
            NfpaLevelChanged()
        End If
    End Sub

    Private Sub Nfpa2_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If GetChecked("Nfpa2") AndAlso _oldNfpaLvl <> 2 Then
            NfpaLevelChanged()
        End If

    End Sub

    ''' <summary>
    ''' Only levels 1 and 2 warn, and only while the view is active, so the Nfpa0 handler reaches
    ''' here but shows nothing.
    ''' </summary>
    Private Sub NfpaLevelChanged()
        If GetChecked("Nfpa1") OrElse GetChecked("Nfpa2") Then
            If ViewActive Then
                MessageBox.Show(View, _
                    MLString.ml_string(5299, "When the NFPA is greater than zero the  Number of Crank Cycles, Cycle Crank Time, Rest Time, Continous Crank Time, Horn Configuration, and Low Coolant Temperature Pre-Alarm values are changed."), _
                    MLString.ml_string(1273, "These values can no longer be edited."), _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    ''' <summary>
    ''' _oldNfpaLvl is updated after FixNFPADependentSettings, so values are sent once per move into
    ''' level 1 or 2; a move from 1 to 2 sends them again.
    ''' </summary>
    Private Sub NfpaClicked()
        If ViewActive Then
            If GetChecked("Nfpa0") Then
                _oldNfpaLvl = 0
            ElseIf GetChecked("Nfpa1") Then
                If Not _oldNfpaLvl = 1 Then
                    FixNFPADependentSettings()
                    _oldNfpaLvl = 1
                End If
            ElseIf GetChecked("Nfpa2") Then
                If Not _oldNfpaLvl = 2 Then
                    FixNFPADependentSettings()
                    _oldNfpaLvl = 2
                End If
            End If

        End If
    End Sub

    Private Sub FixNFPADependentSettings()
        ' The two lists are paired by index for SaveAndSendDataToDevice, e.g. "3" goes with
        ' "458777" and "70" with "720915", so both must keep the same length and order.
        Dim lstValues As New ArrayList
        Dim lstCollections As New ArrayList

        lstValues.Add("3")
        lstValues.Add("15")
        lstValues.Add("15")
        lstValues.Add("45")
        lstValues.Add("70")
        lstValues.Add("1")
        lstValues.Add("1")
        lstValues.Add("1")

        lstCollections.Add("458777")
        lstCollections.Add("458778")
        lstCollections.Add("458845")
        lstCollections.Add("458779")
        lstCollections.Add("720915")
        lstCollections.Add("720914")
        lstCollections.Add("458831")
        lstCollections.Add("458792")

        SaveAndSendDataToDevice(lstValues, lstCollections, True, False)
    End Sub

    Private Sub SystemUnitsClicked()
        If ViewActive Then
            ' Pressure units can be edited only while Metric is checked.
            SetEnabled("PressureUnits", GetChecked("Metric"))
        End If
    End Sub

    Private Sub CheckLowLineInput()
        ' The EPS scale factor can be edited only when low line is enabled in the application
        ' settings.
        SetEnabled("EpsScaleFactor", Dgc2020ES.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Application))
    End Sub

    Private Sub AddCheckedHandler(ByVal controlName As String, ByVal handler As EventHandler)
        ' The CType throws if the named control is not a BaslerRadioControl.
        Dim btn As RadioButton = CType(AutoGenView.ControlTable(controlName), BaslerRadioControl)
        AddHandler btn.CheckedChanged, handler
    End Sub

    Private Sub SystemSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Runs on every controls update, so the stored NFPA level follows the loaded values
        ' instead of the last click; if none of the three buttons is checked, the previous level
        ' is kept.
        CheckLowLineInput()

        ' record current nfpa level
        If GetChecked("Nfpa0") Then
            _oldNfpaLvl = 0
        ElseIf GetChecked("Nfpa1") Then
            _oldNfpaLvl = 1
        ElseIf GetChecked("Nfpa2") Then
            _oldNfpaLvl = 2
        End If

        ' record current selected pressure unit
        If GetChecked("Bar") Then
            _oldPressureUnits = IDGC2020ES.MetricPressureUnits.Bar
        ElseIf GetChecked("kPa") Then
            _oldPressureUnits = IDGC2020ES.MetricPressureUnits.kPa
        End If

        SetEnabled("PressureUnits", GetChecked("Metric"))
    End Sub

#End Region

End Class
