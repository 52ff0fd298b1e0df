' Drives a settings screen with separate single-phase and three-phase sets, and builds alarm text
' for alarm strings from the device. On screen, each mode control has a rule that sets the enabled
' state of its phase's controls, and each ControlsUpdated refreshes the source controls and both
' low line scale factors. For alarms, Get32AlarmText reads the element number from the alarm
' string and the active setting group. It then checks that element's Mode1P and Mode3P setpoints
' and picks a phase from bit 32 of "AllBitsBitmap". It then reads that phase's Direction and
' Over_Under setpoints to choose the text. RegisterKeysForAlarms registers those same Mode,
' Over_Under and Direction keys, built with the same "_32_{element}.{Name}{phase}P.Group{group}"
' pattern.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Public Class _32Controller
    Inherits AppController

    ''' <summary>
    ''' Only the value 4 counts as enabled in IsProtectionEnabled, so any other stored mode value,
    ''' not just 0, is treated as off.
    ''' </summary>
    Private Enum Mode
        Disabled = 0
        Enabled = 4
    End Enum

    ''' <summary>
    ''' The numeric value goes into the key names as the "{n}P" part, so SinglePhase gives "Mode1P"
    ''' and ThreePhase gives "Mode3P". Disabled serves as the "no phase" marker in Get32AlarmText.
    ''' </summary>
    Private Enum Phase
        Disabled = 0
        SinglePhase = 1
        ThreePhase = 3
    End Enum

    ''' <summary>
    ''' Each element number becomes the first part of a key, e.g. _32_4 gives "_32_4.Mode1P.Group0".
    ''' </summary>
    Private Enum _32Elements
        _32_1 = 1
        _32_2 = 2
        _32_3 = 3
        _32_4 = 4
        _32_5 = 5
        _32_6 = 6
    End Enum

    ''' <summary>
    ''' The raw setting value is cast straight to this enum, and only Reverse (1) selects the
    ''' reverse power text. Every other value falls through to the over/under texts.
    ''' </summary>
    Private Enum _32Direction
        Forward = 0
        Reverse = 1
    End Enum

    ''' <summary>
    ''' Over (0) selects the overload texts, and any other value selects the under texts.
    ''' </summary>
    Private Enum _32OverUnder
        Over = 0
        Under = 1
    End Enum

    ''' <summary>
    ''' These controls follow SinglePhaseMode through SetEnabledDependency. The low line scale
    ''' factor is kept out because its state also depends on Plugin.IsLowLineEnabled and is set by
    ''' hand.
    ''' </summary>
    Private ReadOnly singlePhaseControls As String() = New String() {"SinglePhasePickup", "SinglePhaseTimeDelay", "SinglePhaseAlmConfig", _
                                                                      "SinglePhaseDirection", "SinglePhaseOverUnder", "SinglePhaseSource", "SinglePhaseHysteresis"}

    Private ReadOnly threePhaseControls As String() = New String() {"ThreePhasePickup", "ThreePhaseTimeDelay", "ThreePhaseAlmConfig", _
                                                                      "ThreePhaseDirection", "ThreePhaseOverUnder", "ThreePhaseSource", "ThreePhaseHysteresis"}


    ''' <summary>
    ''' Passed to UpdateSourceControl on every ControlsUpdated.
    ''' </summary>
    Private ReadOnly _sourceControls As String() = {"SinglePhaseSource", "ThreePhaseSource"}

    ''' <summary>
    ''' Returns Unknown for every control name, whereas the other controllers map their pickups to a
    ''' source setting.
    ''' </summary>
    Protected Overrides Function GetSourceConfigurationForControl(ByVal currentControlName As String) As IDGC2020HD.SourceConfiguration
        Return IDGC2020HD.SourceConfiguration.Unknown
    End Function

    ''' <summary>
    ''' Ties each mode control to the handler that recomputes its own phase's dependent controls.
    ''' </summary>
    Private Sub _32Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("SinglePhaseMode", AddressOf SetEnabledState1P)
        AddRule("ThreePhaseMode", AddressOf SetEnabledState3P)
    End Sub

    ''' <summary>
    ''' Repeats the scale-factor logic from SetEnabledState1P/3P, so both factors match the current
    ''' modes after each update as well as on mode rules.
    ''' </summary>
    Private Sub _32Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateSourceControl(_sourceControls)

        ' set low line scale factor enabled base on the adtran and mode
        View.ControlTable("SinglePhaseLowLineScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                     And GetSelectedIndex("SinglePhaseMode") > 0

        ' set low line scale factor enabled base on the adtran and mode
        View.ControlTable("ThreePhaseLowLineScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                     And GetSelectedIndex("ThreePhaseMode") > 0
    End Sub

    ''' <summary>
    ''' Index 0 of the mode list is the dependency value for the listed controls. The scale factor
    ''' needs both low line enabled and a mode index above 0, so mode index 0 leaves it disabled
    ''' whatever the low line state.
    ''' </summary>
    Private Sub SetEnabledState1P()
        ' Control dependency was set - overwrite it.
        SetEnabledDependency("SinglePhaseMode", 0, singlePhaseControls)
        ' And does not short-circuit, so GetSelectedIndex runs even when IsLowLineEnabled returns
        ' False.
        View.ControlTable("SinglePhaseLowLineScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                     And GetSelectedIndex("SinglePhaseMode") > 0
    End Sub

    Private Sub SetEnabledState3P()
        ' Control dependency was set - overwrite it.
        SetEnabledDependency("ThreePhaseMode", 0, threePhaseControls)
        View.ControlTable("ThreePhaseLowLineScaleFactor").Enabled = Plugin.IsLowLineEnabled() _
                                                                    And GetSelectedIndex("ThreePhaseMode") > 0
    End Sub

    ''' <summary>
    ''' Builds the key from element, phase and group and reads it from the given collection. For
    ''' example, element 2, ThreePhase, group 1 gives "_32_2.Direction3P.Group1".
    ''' </summary>
    Private Shared Function GetDirection(ByVal app As IApplication, ByVal element As _32Elements,
                                         ByVal group As Integer, ByVal phaseValue As Phase,
                                         Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Setpoint) As _32Direction
        Dim str As String = String.Format("_32_{0}.Direction{1}P.Group{2}", CInt(element), CInt(phaseValue), group)
        Return CType(app.GetSettingValue(str, dataType), _32Direction)
    End Function

    ''' <summary>
    ''' Same key pattern as GetDirection with "Over_Under" as the name, e.g.
    ''' "_32_5.Over_Under1P.Group0".
    ''' </summary>
    Private Shared Function GetOverUnder(ByVal app As IApplication, ByVal element As _32Elements,
                                         ByVal group As Integer, ByVal phaseValue As Phase,
                                         Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Setpoint) As _32OverUnder
        Dim str As String = String.Format("_32_{0}.Over_Under{1}P.Group{2}", CInt(element), CInt(phaseValue), group)
        Return CType(app.GetSettingValue(str, dataType), _32OverUnder)
    End Function

    ''' <summary>
    ''' Tries Mode1P and then Mode3P for the element and group. It returns True at the first one
    ''' equal to Enabled, and False when neither is.
    ''' </summary>
    Private Shared Function IsProtectionEnabled(ByVal app As IApplication, ByVal element As _32Elements, ByVal group As Integer, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Setpoint) As Boolean
        Dim retVal As Boolean = False
        For Each phaseValue As Phase In {Phase.SinglePhase, Phase.ThreePhase}
            Dim strMode As String = String.Format("_32_{0}.Mode{1}P.Group{2}", CInt(element), CInt(phaseValue), group)
            Dim modeValue As Integer = app.GetSettingValue(strMode, dataType)

            If modeValue = Mode.Enabled Then
                retVal = True
                Exit For
            End If
        Next
        Return retVal
    End Function

    ''' <summary>
    ''' Any string that does not start with "&lt;&lt;32" and end with "&gt;&gt;" gets an empty
    ''' message back.
    ''' </summary>
    Friend Shared Function Get32AlarmText(ByVal app As IApplication, ByVal alarmString As String) As String
        Dim message As String = String.Empty

        'check if the alarm is a 32 alarm message
        'the check is for <<32 at the beginning and >> at the end of the alarm string from the app
        If alarmString.StartsWith("<<32") AndAlso alarmString.EndsWith(">>") Then
            'check if the alarm is a pre-alarm
            'if the alarm string from the app contains a PALM then it is a pre-alarm
            Dim isAlarm = Not alarmString.Contains("PALM")
            ' The element is the single character right after the first hyphen, e.g. "<<32-3
            ' ...>>" gives 3. A non-digit there makes CInt throw.
            Dim devIdx = CInt(alarmString.Substring(alarmString.IndexOf("-") + 1, 1))
            ' Get settings group
            Dim grp As IDGC2020HD.SettingGroups = CType(app, IDGC2020HD).ActiveSettingGroup(SettingsCollection.SettingCollectionTypeEnum.ActiveSetpoint)
            Dim app32Phase As Phase = Phase.Disabled
            ' The phase comes from bit 32 of the bitmap, not from which mode is enabled: 0 gives
            ' three-phase and 1 gives single-phase.
            If IsProtectionEnabled(app, CType(devIdx, _32Elements), grp, SettingsCollection.SettingCollectionTypeEnum.ActiveSetpoint) Then
                If GetBpiValue(app, 32) = 0 Then
                    app32Phase = Phase.ThreePhase
                Else
                    app32Phase = Phase.SinglePhase
                End If
            End If

            'generic alarm if all the protecting phases are disabled
            If app32Phase = Phase.Disabled Then
                If isAlarm Then
                    message = String.Format(MLString.ml_string(16277, "32-{0} Alarm"), devIdx)
                Else
                    message = String.Format(MLString.ml_string(16278, "32-{0} Pre-Alarm"), devIdx)
                End If
            Else
                'else get the direction and overunder
                Dim direction As _32Direction = GetDirection(app, CType(devIdx, _32Elements), grp, app32Phase, SettingsCollection.SettingCollectionTypeEnum.ActiveSetpoint)
                Dim overunder As _32OverUnder = GetOverUnder(app, CType(devIdx, _32Elements), grp, app32Phase, SettingsCollection.SettingCollectionTypeEnum.ActiveSetpoint)

                'make an alarm message based on the direction
                If direction = _32Direction.Reverse Then
                    If isAlarm Then
                        message = String.Format(MLString.ml_string(16279, "32-{0} Reverse Power Alarm"), devIdx)
                    Else
                        message = String.Format(MLString.ml_string(16280, "32-{0} Reverse Power Pre-Alarm"), devIdx)
                    End If
                Else
                    'make an alarm message based on the overunder
                    If overunder = _32OverUnder.Over Then
                        If isAlarm Then
                            message = String.Format(MLString.ml_string(16281, "32-{0} kW Overload Alarm"), devIdx)
                        Else
                            message = String.Format(MLString.ml_string(16282, "32-{0} kW Overload Pre-Alarm"), devIdx)
                        End If
                    Else
                        If isAlarm Then
                            message = String.Format(MLString.ml_string(16283, "32-{0} kW Under Alarm"), devIdx)
                        Else
                            message = String.Format(MLString.ml_string(16284, "32-{0} kW Under Pre-Alarm"), devIdx)
                        End If
                    End If
                End If
            End If
        End If

        ' Stays empty only when the prefix/suffix check fails, since every branch inside assigns a
        ' message.
        Return message
    End Function

    ''' <summary>
    ''' Adds 4 groups × 6 elements × 2 phases × 3 keys = 144 keys, in group, element, phase order.
    ''' The keys are those Get32AlarmText reads. The list is cast to List(Of String), so callers
    ''' must pass that type.
    ''' </summary>
    Friend Shared Sub RegisterKeysForAlarms(ByVal app As IApplication, ByVal keys As IList(Of String))
        For group = 0 To 3
            For element = 1 To 6
                For Each phaseValue As Phase In {Phase.SinglePhase, Phase.ThreePhase}
                    Dim appFunctionName As String
                    appFunctionName = String.Format("_32_{0}.Mode{1}P.Group{2}", element, CInt(phaseValue), group)
                    CType(keys, List(Of String)).Add(app.GetSettingKey(appFunctionName))
                    appFunctionName = String.Format("_32_{0}.Over_Under{1}P.Group{2}", element, CInt(phaseValue), group)
                    CType(keys, List(Of String)).Add(app.GetSettingKey(appFunctionName))
                    appFunctionName = String.Format("_32_{0}.Direction{1}P.Group{2}", element, CInt(phaseValue), group)
                    CType(keys, List(Of String)).Add(app.GetSettingKey(appFunctionName))
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Converts the "AllBitsBitmap" hex string from offset 0 to bytes and tests bit bpi, returning
    ''' 1 if set and 0 otherwise.
    ''' </summary>
    Private Shared Function GetBpiValue(ByVal app As IApplication, ByVal bpi As Integer) As Integer
        Dim allBitsBitMapStr = app.GetRTSettingValue("AllBitsBitmap")
        Dim bitMapValue = BinaryUtils.HexToByteArray(allBitsBitMapStr, 0)
        If BinaryUtils.GetBitFromByteArray(bitMapValue, bpi) Then
            Return 1
        End If
        Return 0
    End Function
End Class
