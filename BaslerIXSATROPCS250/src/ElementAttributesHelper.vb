' Works out which AppConfigOptions label applies to a named setting under a given attribute group
' name, using related settings and the CT configuration of the connected application.
' GetConfigurationMembership is the single public entry. It picks a branch by group name and hands
' off to private helpers. Those helpers read sibling controls of the setting through
' GetAssociatedSettingValue and read CT ratings through the ICtApp view of the same application
' object. The private enums give names to raw numeric setting values so they can be compared. No
' state is kept beyond the two references set in the constructor. Unknown groups give an empty
' string.
Option Explicit On
Option Strict On

Public Class ElementAttributesHelper

    ''' <summary>
    ''' Numeric values of a protection element's Mode setting, counting from 0; IG is 7 and
    ''' Unbalanced is 9, the two values the pickup helpers test.
    ''' </summary>
    Private Enum CurrentMode
        Disable = 0
        IA
        IB
        IC
        _3Phase
        _3I0
        I2
        IG
        I1
        Unbalanced
    End Enum

    ''' <summary>
    ''' Values of an element's Source setting; only 1 (CT2) selects the second CT, and every other
    ''' value falls back to CT index 1.
    ''' </summary>
    Private Enum CTSource
        CT1 = 0
        CT2 = 1
    End Enum

    ''' <summary>
    ''' Values of an 81 element's Mode setting; 0 to 2 form the over/under family and 3 to 5 the
    ''' rate-of-change family.
    ''' </summary>
    Private Enum _81Mode
        Disable = 0
        Over
        Under
        [ROC]
        PosROC
        NegROC
    End Enum

    ''' <summary>
    ''' The same application object is held twice: as IApplication for settings and screen data, and
    ''' as ICtApp for CT modes.
    ''' </summary>
    Private _app As MainLibrary.IApplication
    Private _ctApp As ScreenLibrary.ICtApp

    Private Const SG_MONITOR_GROUND_CURRENT_INDEX As Integer = 5

    Public Sub New(app As MainLibrary.IApplication)
        _app = app
        ' DirectCast throws InvalidCastException if the application does not also implement
        ' ICtApp, so construction fails at once instead of on a later lookup.
        _ctApp = DirectCast(app, ScreenLibrary.ICtApp)
    End Sub

    Public Function GetConfigurationMembership(settingName As String, attributeGroup As String) As String
        Dim retVal As String

        ' This lookup runs before the group is examined, so it happens on every call, including
        ' groups that never use the setting.
        Dim setting = _app.Dac.SettingNames.Item(settingName)

        Select Case attributeGroup
            Case "_50BF_Neutral_Pickup_ATTR"
                ' The neutral breaker-failure pickup always follows the ground CT of CT 1,
                ' whatever the setting itself says.
                retVal = GetPickupAttribute(_ctApp.GroundCTMode(1))
            Case "_51_Pickup_ATTR"
                retVal = Get51PickupAttribute(setting)
            Case "_51_Const_TD_ATTR"
                retVal = GetTimeDialAttribute(setting)
            Case "datagramotherRespPort"
                ' A response port of 0 selects the UDP0 variant; any other port number selects
                ' UDP.
                If CType(_app.GetSettingValue("UdpPortForResponse"), Integer) = 0 Then
                    retVal = AppConfigOptions.UDP0
                Else
                    retVal = AppConfigOptions.UDP
                End If
            Case "_81_Pickup_ATTR"
                ' An out-of-range mode value such as 7 also falls into Case Else and is treated as
                ' rate-of-change.
                Dim mode = CType(GetAssociatedSettingValue(setting, "Mode"), _81Mode)
                Select Case mode
                    Case _81Mode.Disable, _81Mode.Over, _81Mode.Under
                        retVal = AppConfigOptions._81OU
                    Case Else
                        retVal = AppConfigOptions._81ROC
                End Select
            Case "SGC_SwitchThreshold"
                retVal = GetSGPickupAttribute(setting)
            Case "_50_Pickup_ATTR"
                retVal = Get50PickupAttribute(setting)
            Case "BreakerMonitor AlarmThreshold"
                ' Example: an ObjectId of "P:AlarmThreshold" becomes "P:Alarm", and its Type
                ' control is then read as "P:AlarmType" from group 0. Replace removes every
                ' occurrence of "Threshold", not only a trailing one.
                Dim thresholdSettingId = setting.ObjectId.Replace("Threshold", "")
                Select Case CType(GetAssociatedSettingValue(thresholdSettingId, "Type", 0), ScreenLibrary.BreakerMonitoring.BreakerMonitorAlarmTypeEnum)
                    Case ScreenLibrary.BreakerMonitoring.BreakerMonitorAlarmTypeEnum.Disable
                        retVal = AppConfigOptions.BreakerMonitorAlarmDisabled
                    Case ScreenLibrary.BreakerMonitoring.BreakerMonitorAlarmTypeEnum.Duty
                        retVal = AppConfigOptions.BreakerMonitorAlarmDuty
                    Case ScreenLibrary.BreakerMonitoring.BreakerMonitorAlarmTypeEnum.Operation
                        retVal = AppConfigOptions.BreakerMonitorAlarmOperation
                    Case ScreenLibrary.BreakerMonitoring.BreakerMonitorAlarmTypeEnum.Clearing
                        retVal = AppConfigOptions.BreakerMonitorAlarmClearing
                    Case Else
                        retVal = String.Empty
                End Select
            Case "FREQ_UNDER_THRESHOLD", "FREQ_OVER_THRESHOLD", "FREQ_UNDER_DELAY", "GRID_UNDERVOLT_THRESHOLD", "GRID_OVERVOLT_THRESHOLD"
                ' The ninth character (index 8) of the active style number decides the listing:
                ' "U" gives ListingU, and any other character gives ListingZ.
                If CStr(_app.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)(8)) = "U" Then
                    retVal = AppConfigOptions.ListingU
                Else
                    retVal = AppConfigOptions.ListingZ
                End If
            Case Else
                retVal = String.Empty
        End Select

        Return retVal
    End Function

    ''' <summary>
    ''' Builds the sibling control's id from the setting's ObjectId up to and including its first
    ''' colon, then reads it in the setting's own group; e.g. "E1:Pickup" with "Mode" reads
    ''' "E1:Mode". With no colon, IndexOf returns -1, the prefix is empty and the bare control name
    ''' is used.
    ''' </summary>
    Private Function GetAssociatedSettingValue(ByVal baseSetting As Basler.IXSATRO.MainLibrary.SettingNameCollection.SettingName, ByVal associatedControl As String) As String
        Dim baseID = baseSetting.ObjectId.Substring(0, baseSetting.ObjectId.IndexOf(":"c) + 1)
        Return GetAssociatedSettingValue(baseID, associatedControl, baseSetting.GroupNumber)
    End Function

    ''' <summary>
    ''' Finds the screen object for baseID plus the control name in the active data, splits its
    ''' SettingKey on commas and returns the value stored under the key at groupNumber. For example,
    ''' the key list "K0,K1,K2" with group 1 reads K1. The group defaults to 0, the first key.
    ''' </summary>
    Private Function GetAssociatedSettingValue(ByVal baseID As String, ByVal associatedControl As String, Optional ByVal groupNumber As Integer = 0) As String
        Dim objectID As String
        objectID = String.Format("{0}{1}", baseID, associatedControl)

        Dim settingID As String() = _app.Dac.ScreenObjects.Item(objectID, _app.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Active)).SettingKey.Split(","c)

        Return _app.GetSettingValueByKey(settingID(groupNumber))
    End Function

    Private Function Get50PickupAttribute(ByVal baseSetting As Basler.IXSATRO.MainLibrary.SettingNameCollection.SettingName) As String
        ' If Mode is Unbalanced, the method returns before any CT is consulted. Otherwise ground
        ' mode (IG) reads the ground CT and every other mode reads the phase CT of the chosen
        ' source, and GetPickupAttribute maps the rating.
        Dim stSource As Integer = CInt(GetAssociatedSettingValue(baseSetting, "Source"))
        Dim iMode As Integer = CInt(GetAssociatedSettingValue(baseSetting, "Mode"))
        Dim ctSource As Integer = 1

        ' Source 1 maps to CT index 2; the CT indices passed to ICtApp here are 1 and 2.
        If stSource = ElementAttributesHelper.CTSource.CT2 Then
            ctSource = 2
        End If

        If (iMode = CurrentMode.Unbalanced) Then
            Return AppConfigOptions.Unbalance
        End If

        Dim ctMode As ScreenLibrary.ICtApp.CtMode
        If iMode = CurrentMode.IG Then
            ctMode = _ctApp.GroundCTMode(ctSource)
        Else
            ctMode = _ctApp.PhaseCTMode(ctSource)
        End If
        Return GetPickupAttribute(ctMode)
    End Function

    Private Function Get51PickupAttribute(ByVal setting As Basler.IXSATRO.MainLibrary.SettingNameCollection.SettingName) As String
        ' CT selection works as in Get50PickupAttribute, but a 5A or 1A rating is further split by
        ' whether Curve 17 is selected, while SEF ignores the curve. Example: Mode 7 (IG), Source
        ' 0, ground CT 1 at 5A and Curve 17 gives "5A-46 Curve".
        Dim mode As Integer = CInt(GetAssociatedSettingValue(setting, "Mode"))
        Dim stSource As Integer = CInt(GetAssociatedSettingValue(setting, "Source"))
        Dim ctSource As Integer = 1

        If stSource = ElementAttributesHelper.CTSource.CT2 Then
            ctSource = 2
        End If

        If (mode = CurrentMode.Unbalanced) Then
            Return AppConfigOptions.Unbalance
        End If

        Dim ctMode As ScreenLibrary.ICtApp.CtMode
        If mode = CurrentMode.IG Then
            ctMode = _ctApp.GroundCTMode(ctSource)
        Else
            ctMode = _ctApp.PhaseCTMode(ctSource)
        End If
        Select Case ctMode
            Case ScreenLibrary.ICtApp.CtMode._5A
                If Is46CurveSelected(setting) Then
                    Return AppConfigOptions._5A46Curve
                Else
                    Return AppConfigOptions._5A
                End If
            Case ScreenLibrary.ICtApp.CtMode._1A
                If Is46CurveSelected(setting) Then
                    Return AppConfigOptions._1A46Curve
                Else
                    Return AppConfigOptions._1A
                End If
            Case ScreenLibrary.ICtApp.CtMode.SensH
                Return AppConfigOptions.SEF
        End Select
        Return String.Empty
    End Function

    Private Function GetPickupAttribute(ByVal ct As Basler.IXSATRO.ScreenLibrary.ICtApp.CtMode) As String
        ' Maps a CT mode to its rating label; any mode other than 5A, 1A or SensH yields an empty
        ' string.
        Select Case ct
            Case ScreenLibrary.ICtApp.CtMode._5A
                Return AppConfigOptions._5A
            Case ScreenLibrary.ICtApp.CtMode._1A
                Return AppConfigOptions._1A
            Case ScreenLibrary.ICtApp.CtMode.SensH
                Return AppConfigOptions.SEF
        End Select
        Return String.Empty
    End Function

    Private Function GetSGPickupAttribute(ByVal setting As Basler.IXSATRO.MainLibrary.SettingNameCollection.SettingName) As String
        ' Always uses CT 1. Stripping both threshold suffixes sends switch and return thresholds
        ' to the same Monitor control. Monitor value 5 selects the ground CT. SensH reports as 1A
        ' here, and any mode that is neither SensH nor 1A reports as 5A.
        Dim ctMode As ScreenLibrary.ICtApp.CtMode
        Dim thresholdSettingId = setting.ObjectId.Replace("ReturnThreshold", "").Replace("SwitchThreshold", "")
        If CInt(GetAssociatedSettingValue(thresholdSettingId, "Monitor", 0)) = SG_MONITOR_GROUND_CURRENT_INDEX Then
            ctMode = _ctApp.GroundCTMode(1)
        Else
            ctMode = _ctApp.PhaseCTMode(1)
        End If
        If ctMode = ScreenLibrary.ICtApp.CtMode.SensH OrElse ctMode = ScreenLibrary.ICtApp.CtMode._1A Then
            Return AppConfigOptions._1A
        End If
        Return AppConfigOptions._5A
    End Function

    Private Function GetTimeDialAttribute(ByVal setting As Basler.IXSATRO.MainLibrary.SettingNameCollection.SettingName) As String
        ' The time dial attribute depends only on the curve: 17 gives the 46 curve label, and any
        ' other value gives the 51 curve label.
        If Is46CurveSelected(setting) Then
            Return AppConfigOptions._46Curve
        End If

        Return AppConfigOptions._51Curve
    End Function

    Private Function Is46CurveSelected(ByVal setting As Basler.IXSATRO.MainLibrary.SettingNameCollection.SettingName) As Boolean
        ' Only a Curve value of exactly 17 counts; the value must parse as an integer, or CInt
        ' throws.
        Return CInt(GetAssociatedSettingValue(setting, "Curve")) = 17
    End Function
End Class
