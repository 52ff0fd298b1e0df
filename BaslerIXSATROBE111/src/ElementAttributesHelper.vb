' Turns a setting name and an attribute group into one of the AppConfigOptions labels, based on
' the application's current state. That state includes system units, phase and ground CT modes,
' the style number and the values of sibling settings. GetConfigurationMembership chooses a branch
' by group name. Many branches read sibling settings such as Source, Mode, Curve, Type or Monitor
' through GetAssociatedSettingValue, which builds a screen object key and picks the key for the
' setting's group. The CT branches end in GetPickupAttribute or a variant of it, which turns a
' CtMode into "5A", "1A" or "SEF". Unknown groups and unmatched codes give an empty string.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports CtMode = Basler.IXSATRO.ScreenLibrary.ICtApp.CtMode

Public Class ElementAttributesHelper
    Private _app As IApplication
    Private _ctApp As ICtApp
    ''' <summary>
    ''' Monitor code that selects the ground CT in GetSGPickupAttribute; any other Monitor value
    ''' reads phase CT 1.
    ''' </summary>
    Private Const SG_MONITOR_GROUND_CURRENT_INDEX As Integer = 5

    Public Sub New(ByVal app As IApplication)
        _app = app
        ' Both fields hold the same object, so the app passed in must also implement ICtApp for
        ' this implicit conversion to succeed.
        _ctApp = app
    End Sub

    ''' <summary>
    ''' Numeric Source values: CT2 (1) selects CT index 2, and every other value stays on index 1.
    ''' </summary>
    Private Enum CTSource
        CT1 = 0
        CT2 = 1
    End Enum

    ''' <summary>
    ''' Numeric Mode codes; only Unbalanced and IG change the result in the 50 and 51 pickup paths.
    ''' </summary>
    Private Enum CurrentMode
        Disable = 0
        IA = 1
        IB = 2
        IC = 3
        _3Phase = 4
        _3I0 = 5
        I2 = 6
        IG = 7
        I1 = 8
        Unbalanced = 9
    End Enum

    ''' <summary>
    ''' Disable, Over and Under give "81 OU"; ROC, PosROC, NegROC and any other code give "81 ROC".
    ''' </summary>
    Private Enum _81Mode
        Disable = 0
        Over = 1
        Under = 2
        ROC = 3
        PosROC = 4
        NegROC = 5
    End Enum

    ''' <summary>
    ''' The setting name is looked up on every call, even for groups that never use baseSetting. Any
    ''' group not listed returns String.Empty.
    ''' </summary>
    Public Function GetConfigurationMembership(settingName As String, attributeGroup As String) As String
        Dim result As String
        Dim baseSetting As SettingNameCollection.SettingName = _app.Dac.SettingNames.Item(settingName)
        Select Case attributeGroup
            Case "DefaultTemp"
                ' Reads the raw SystemUnits value, where 0 means English and any other number
                ' means Metric; the _49RTD branch below uses the typed SystemUnits property
                ' instead.
                If CInt(_app.GetRTSettingValueByKey(AppCommonKeys.SystemUnits)) = 0 Then
                    result = AppConfigOptions.English
                Else
                    result = AppConfigOptions.Metric
                End If
            Case "_49RTD_Pickup_ATTR"
                If _app.SystemUnits = IApplication.SystemUnitModes.English Then
                    result = AppConfigOptions.English
                Else
                    result = AppConfigOptions.Metric
                End If
            Case "_32_Pickup_ATTR", "_40Q_Pickup_ATTR",
                 "_40Z_Diameter1_ATTR", "_40Z_Offset1_ATTR",
                 "_49TC_HotCurveCurrent_ATTR", "_49TC_FullLoadAmps_ATTR",
                 "_50BF_Phase_Pickup_ATTR", "_51TF_TransformerBaseCurrent_ATTR",
                 "ThreePhaseBus_Irated_ATTR", "PhaseCurrConfig_Rated_ATTR",
                 "_87N_Iop_Min_ATTR"
                ' These groups always take phase CT 1, whatever Source is set to.
                result = GetPickupAttribute(_ctApp.PhaseCTMode(1))
            Case "_37_Pickup_ATTR"
                ' Source is zero-based and CT indexes start at 1, so a Source of 1 reads
                ' PhaseCTMode(2).
                Dim sourceCT As Integer = CInt(GetAssociatedSettingValue(baseSetting, "Source")) + 1
                result = GetPickupAttribute(_ctApp.PhaseCTMode(sourceCT))
            Case "_50BF_Neutral_Pickup_ATTR"
                result = GetPickupAttribute(_ctApp.GroundCTMode(1))
            Case "_51_Const_TD_ATTR"
                result = GetTimeDialAttribute(baseSetting)
            Case "_87_Flux_Balance_Pickup_ATTR"
                result = GetPickupAttribute(_ctApp.PhaseCTMode(2))
            Case "datagramotherRespPort"
                ' A response port of 0 gives "UDP0", and any other port gives "UDP".
                If CInt(_app.GetSettingValue("UdpPortForResponse")) = 0 Then
                    result = AppConfigOptions.UDP0
                Else
                    result = AppConfigOptions.UDP
                End If
            Case "_81_Pickup_ATTR"
                ' The string from the Mode setting is converted implicitly to _81Mode; for example
                ' "3" (ROC) gives "81 ROC".
                Dim mode As _81Mode = GetAssociatedSettingValue(baseSetting, "Mode")
                Select Case mode
                    Case _81Mode.Disable, _81Mode.Over, _81Mode.Under
                        result = AppConfigOptions._81OU
                    Case Else
                        result = AppConfigOptions._81ROC
                End Select
            Case "SGC_SwitchThreshold"
                result = GetSGPickupAttribute(baseSetting)

            Case "_50_Pickup_ATTR"
                result = Get50PickupAttribute(baseSetting)

            Case "_51_Pickup_ATTR"
                result = Get51PickupAttribute(baseSetting)

            Case "PhaseCurrConfig_Tap_ATTR"
                ' Only the two listed CT styles give a 5A tap label; every other style gives 1A.
                If StyleParser.IsAnyStyleSelected(_app.StyleNumber, BE1_11Style.PhaseCT_5_CT15AmpNominalCT2NA, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) Then
                    result = AppConfigOptions._5A
                Else
                    result = AppConfigOptions._1A
                End If
            Case "BreakerMonitor AlarmThreshold"
                ' Removes every "Threshold" in the ObjectId and reads the sibling "Type" through
                ' the string overload. That path applies no colon trimming and always uses group
                ' 0.
                Dim alarmBaseName As String = baseSetting.ObjectId.Replace("Threshold", "")
                Dim alarmType = CInt(GetAssociatedSettingValue(alarmBaseName, "Type"))
                Select Case alarmType
                    Case 0 : result = AppConfigOptions.BreakerMonitorAlarmDisabled
                    Case 1 : result = AppConfigOptions.BreakerMonitorAlarmDuty
                    Case 2 : result = AppConfigOptions.BreakerMonitorAlarmOperation
                    Case 3 : result = AppConfigOptions.BreakerMonitorAlarmClearing
                    Case Else
                        result = String.Empty
                End Select
            Case "Metering Power Factor"
                result = AppConfigOptions._Default
            Case "IgnoreBreakerStatus_ATTR", "SGC_MonitorSetting"
                result = AppConfigOptions.AppOptionF
            Case "_32Mode_ATTR", "_50Source_ATTR", "_87_Mode_ATTR"
                result = AppConfigOptions.Mode1
            Case Else
                result = String.Empty
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Keeps the ObjectId up to and including the first colon, so "P1:Pickup" gives prefix "P1:"
    ''' and the key "P1:Source". With no colon, IndexOf returns -1 and the prefix is empty.
    ''' </summary>
    Private Function GetAssociatedSettingValue(baseSetting As SettingNameCollection.SettingName,
                                                     associatedControl As String) As String


        Dim BaseID As String = baseSetting.ObjectId.Substring(0, (baseSetting.ObjectId.IndexOf(":"c) + 1))
        Return GetAssociatedSettingValue(BaseID, associatedControl, baseSetting.GroupNumber)
    End Function

    ''' <summary>
    ''' The screen object's SettingKey is a comma-separated list with one key per settings group,
    ''' and groupNumber indexes it. The index must be below the number of entries, or the array
    ''' access throws.
    ''' </summary>
    Private Function GetAssociatedSettingValue(baseID As String, associatedControl As String, Optional groupNumber As Integer = 0) As String
        Dim settingKey As String = $"{baseID}{associatedControl}"
        Dim keys As String() = _app.Dac.ScreenObjects.Item(settingKey, _app.ActiveCCData).SettingKey.Split(","c)
        Dim key As String = keys(groupNumber)
        Return _app.GetSettingValueByKey(key)
    End Function

    ''' <summary>
    ''' Unbalanced mode returns "Unbalance" before any CT is read. IG mode uses the ground CT and
    ''' every other mode uses the phase CT, at the index chosen by Source.
    ''' </summary>
    Private Function Get50PickupAttribute(baseSetting As SettingNameCollection.SettingName) As String
        Dim source As Integer = CInt(GetAssociatedSettingValue(baseSetting, "Source"))
        Dim mode As Integer = CInt(GetAssociatedSettingValue(baseSetting, "Mode"))
        Dim cTIndex As Integer = 1
        If source = CTSource.CT2 Then
            cTIndex = 2
        End If

        If mode = CurrentMode.Unbalanced Then
            Return AppConfigOptions.Unbalance
        End If

        Dim ct As CtMode
        If mode = CurrentMode.IG Then
            ct = _ctApp.GroundCTMode(cTIndex)
        Else
            ct = _ctApp.PhaseCTMode(cTIndex)
        End If

        Return GetPickupAttribute(ct)
    End Function

    ''' <summary>
    ''' Picks the CT the same way as Get50PickupAttribute. A 5A or 1A CT also gets a 46-curve
    ''' variant when Curve is 17.
    ''' </summary>
    Private Function Get51PickupAttribute(setting As SettingNameCollection.SettingName) As String
        Dim mode As Integer = CInt(GetAssociatedSettingValue(setting, "Mode"))
        Dim source As Integer = CInt(GetAssociatedSettingValue(setting, "Source"))
        Dim cTIndex As Integer = 1
        If source = CTSource.CT2 Then
            cTIndex = 2
        End If

        If mode = CurrentMode.Unbalanced Then
            Return AppConfigOptions.Unbalance
        End If

        Dim ct As CtMode
        If mode = CurrentMode.IG Then
            ct = _ctApp.GroundCTMode(cTIndex)
        Else
            ct = _ctApp.PhaseCTMode(cTIndex)
        End If

        ' For example, a 5A phase CT with Curve 17 gives "5A-46 Curve". Any CT mode other than 5A,
        ' 1A or SEF falls through to String.Empty.
        Select Case ct
            Case CtMode._5A
                If Is46CurveSelected(setting) Then
                    Return AppConfigOptions._5A46Curve
                Else
                    Return AppConfigOptions._5A
                End If
            Case CtMode._1A
                If Is46CurveSelected(setting) Then
                    Return AppConfigOptions._1A46Curve
                Else
                    Return AppConfigOptions._1A
                End If
            Case CtMode.Sef
                Return AppConfigOptions.SEF
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Direct CtMode-to-label mapping shared by most CT-based branches; unrecognised modes give
    ''' String.Empty.
    ''' </summary>
    Private Function GetPickupAttribute(ct As CtMode) As String
        Select Case ct
            Case CtMode._5A
                Return AppConfigOptions._5A
            Case CtMode._1A
                Return AppConfigOptions._1A
            Case CtMode.Sef
                Return AppConfigOptions.SEF
            Case Else
                Return String.Empty
        End Select
    End Function

    Private Function GetSGPickupAttribute(setting As SettingNameCollection.SettingName) As String
        Dim ct As CtMode
        ' Removing both suffixes lets the return and switch thresholds of one element resolve to
        ' the same Monitor sibling.
        Dim settingObjectBase As String = setting.ObjectId.Replace("ReturnThreshold", "").
            Replace("SwitchThreshold", "")
        Dim monitor As Integer = CInt(GetAssociatedSettingValue(settingObjectBase, "Monitor"))
        If monitor = SG_MONITOR_GROUND_CURRENT_INDEX Then
            ct = _ctApp.GroundCTMode(1)
        Else
            ct = _ctApp.PhaseCTMode(1)
        End If
        ' SEF and 1A both give "1A"; every other mode, including unrecognised ones, gives "5A".
        If ct = CtMode.Sef OrElse ct = CtMode._1A Then
            Return AppConfigOptions._1A
        End If
        Return AppConfigOptions._5A
    End Function

    Private Function GetTimeDialAttribute(setting As SettingNameCollection.SettingName) As String
        ' The 46 curve is checked first, so curve 17 always gives "46 Curve". IEC needs curve 23
        ' to 25 and an active CCValue of at least 11; everything else gives "51 Curve".
        If Is46CurveSelected(setting) Then
            Return AppConfigOptions._46Curve
        End If
        If IsIECCurveSelected(setting) AndAlso _app.ActiveCCData.CCValue >= 11 Then
            Return AppConfigOptions.IECCurve
        End If
        Return AppConfigOptions._51Curve
    End Function

    Private Function Is46CurveSelected(setting As SettingNameCollection.SettingName) As Boolean
        Dim curve As Integer = CInt(GetAssociatedSettingValue(setting, "Curve"))
        Return (curve = 17) ' "Negative Sequence:46"
    End Function

    Private Function IsIECCurveSelected(setting As SettingNameCollection.SettingName) As Boolean
        ' Reads Curve again on each call; only codes 23, 24 and 25 count as IEC.
        Dim curve As Integer = CInt(GetAssociatedSettingValue(setting, "Curve"))
        Dim isIEC As Boolean = False
        Select Case curve
            Case 23
                isIEC = True
            Case 24
                isIEC = True
            Case 25
                isIEC = True
        End Select
        Return isIEC
    End Function

End Class
