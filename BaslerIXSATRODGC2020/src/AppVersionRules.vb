' Defines how this device's settings are carried across changes of CC version and of settings-file
' version. AddRules registers rule delegates per setting key. Each rule either adjusts the default
' or a stored value and then hands off to CheckAndSetValue, or returns False. The flywheel and
' rest-time rules compare App.ActiveCCData with App.PreviousCCData so that they act only when a
' version boundary is crossed, and the battery rule reads the battery voltage through the
' application cast to IDGC2020. The remaining methods map a CC version to a compatible logic
' version, choose a language upload method, and patch older settings files.
Imports System.ComponentModel
Imports System.Timers
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX

Public Class AppVersionRules
    Inherits BaseVersionRules

    Private ReadOnly log As Logger
    Private _dgc2020 As IDGC2020

    Sub New(ByVal app As IApplication)
        MyBase.New(app)
        log = TracerX.Logger.GetLogger("Basler.IXSATRO.DGC-2020.AppVersionRules")
        ' DirectCast throws InvalidCastException unless app implements IDGC2020, so this class can
        ' only be constructed with such an application.
        _dgc2020 = DirectCast(app, IDGC2020)
    End Sub

    ''' <summary>
    ''' Keys go into a SortedList, so registering a key twice, here or in MyBase.AddRules, makes Add
    ''' throw ArgumentException. The first four rules always return False. The flywheel rule is
    ''' shared by two keys and tells them apart by its key argument.
    ''' </summary>
    Protected Overrides Sub AddRules(ByVal changeSettings As SortedList(Of String, CCVersionChangeSettings))
        changeSettings.Add("589837", New CCVersionChangeSettings("589837", "0", New CCVerChangeRule(Function() False), String.Empty, False, ""))
        changeSettings.Add("589838", New CCVersionChangeSettings("589838", "0", New CCVerChangeRule(Function() False), String.Empty, False, ""))
        changeSettings.Add("589848", New CCVersionChangeSettings("589848", "0", New CCVerChangeRule(Function() False), String.Empty, False, ""))
        changeSettings.Add("589858", New CCVersionChangeSettings("589858", "0", New CCVerChangeRule(Function() False), String.Empty, False, ""))
        changeSettings.Add("720923", New CCVersionChangeSettings("720923", "200", New CCVerChangeRule(AddressOf CheckBatterySetting), String.Empty, False, ""))
        changeSettings.Add("720926", New CCVersionChangeSettings("720926", "150", New CCVerChangeRule(AddressOf CheckBatterySetting), String.Empty, False, ""))
        changeSettings.Add("458789", New CCVersionChangeSettings("458789", "126", New CCVerChangeRule(AddressOf UpdateFlywheelSetting), String.Empty, False, ""))
        changeSettings.Add("458841", New CCVersionChangeSettings("458841", "1260", New CCVerChangeRule(AddressOf UpdateFlywheelSetting), String.Empty, False, ""))
        changeSettings.Add("458848", New CCVersionChangeSettings("458848", "5", New CCVerChangeRule(AddressOf UpdateRestTimeSetting), String.Empty, False, ""))

        'Call the base class to set the rules that every Device app must use
        MyBase.AddRules(changeSettings)
    End Sub

    Private Function CheckBatterySetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        ' A BatteryVoltage of 0 is treated as 12 V: the default is halved (for example "200"
        ' becomes 100 and "150" becomes 75), and "_12V" is passed as the membership. Any other
        ' value passes "_24V" with the default unchanged. The incoming configurationMembership is
        ' ignored.
        Dim configMember As String
        '12V battery
        If CInt(_dgc2020.BatteryVoltage) = 0 Then
            configMember = "_12V"
            defaultValue = CStr(CInt(defaultValue) * 0.5)
        Else
            configMember = "_24V"
        End If
        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configMember)
    End Function
    ''' <summary>
    ''' DataVersion must contain "=" followed by an integer. A value of 3 or less runs the modem
    ''' fix, while 4 skips it. A missing "=" or a non-numeric part throws, which is logged, and the
    ''' method returns False.
    ''' </summary>
    Public Function DoPostSettingsFileUpdateRules(ByVal settingsFile As DataLibrary.DataFile) As Boolean
        Dim updateOk As Boolean = True
        Try
            Dim versionPart() As String = settingsFile.DataVersion.Split("="c)
            If CInt(versionPart(1)) <= 3 Then
                updateOk = HandleInternationalModemOption(settingsFile)
            End If

            ' ActiveCCData is rebuilt from its own CCValue whether or not the modem fix ran, and a
            ' failure here also returns False through the catch.
            App.ActiveCCData = New DataLibrary.DeviceCCData(App.ActiveCCData.CCValue)
        Catch ex As Exception
            log.Error(ex)
            Return False
        End Try
        Return updateOk
    End Function

    ''' <summary>
    ''' Case Else covers everything above 26 and also negative values. For example, 15 gives 12, 19
    ''' gives 15, 30 gives 21, and -1 gives 21.
    ''' </summary>
    Public Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Select Case activeCCVersion
            Case 0 To 3
                Return 1
            Case 4
                Return 2
            Case 5
                Return 3
            Case 6
                Return 4
            Case 7
                Return 5
            Case 8
                Return 6
            Case 9
                Return 7
            Case 10
                Return 8
            Case 11
                Return 9
            Case 12
                Return 10
            Case 13
                Return 11
            Case 14 To 15
                Return 12
            Case 16
                Return 13
            Case 17
                Return 14
            Case 18 To 20
                Return 15
            Case 21 To 22
                Return 16
            Case 23
                Return 17
            Case 24
                Return 18
            Case 25
                Return 19
            Case 26
                Return 20
            Case Else
                Return 21
        End Select
    End Function
    Public Function GetLangFileUploadMethod(ByVal deviceAppVer As Utilities.VersionUtils.BaslerVersion) As BasePackageController2.LanguageUploadMethods
        ' Only ProgramCC 1 or 2 uses CodeReset. Every other value, including 0, uses
        ' ProgramVersion.
        If ((deviceAppVer.ProgramCC = 1) OrElse (deviceAppVer.ProgramCC = 2)) Then
            Return BasePackageController2.LanguageUploadMethods.CodeReset
        Else
            Return BasePackageController2.LanguageUploadMethods.ProgramVersion
        End If
    End Function
    ''' <summary>
    ''' Any exception, such as a style number shorter than 15 characters or a non-numeric modem
    ''' setting, returns False without logging.
    ''' </summary>
    Private Function HandleInternationalModemOption(ByVal settingsFile As DataLibrary.DataFile) As Boolean
        Try
            Dim StyleNumberKey As String = "StyleNumber.StyleNumber"
            Dim ModemKey As String = "StyleNumber.Modem"
            Dim StyleNumber As String = settingsFile.SettingsFileData.Settings.GetSetting(StyleNumberKey)
            Dim ModemValue As Integer = CInt(settingsFile.SettingsFileData.Settings.GetSetting(ModemKey))
            If ModemValue = IModem.ModemModes.URI Then   'This unit has International Modem populated
                Dim StyleNumberArr = StyleNumber.ToCharArray()
                ' Index 14 is the fifteenth character. CChar keeps only the first character of the
                ' CDMA member's name, while the modem setting below is saved as CDMA's numeric
                ' value.
                StyleNumberArr(14) = CChar(IModem.ModemModes.CDMA.ToString())
                settingsFile.SettingsFileData.Settings.SaveSetting(StyleNumberKey, New String(StyleNumberArr))
                settingsFile.SettingsFileData.Settings.SaveSetting(ModemKey, CStr(IModem.ModemModes.CDMA))
            End If
        Catch ex As Exception
            Return False
        End Try
        ' Files whose modem setting is not URI are left unchanged and also return True.
        Return True
    End Function
    Private Function UpdateFlywheelSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        ' Acts only when the CC version crosses 11. Moving up, 458841 becomes ten times 458789
        ' (126 becomes 1260). Moving down, 458789 becomes 458841 divided by ten, with CInt
        ' rounding halves to even (1265 becomes 126, 1275 becomes 128).
        If (key = "458841" AndAlso App.ActiveCCData.CCValue >= 11 AndAlso App.PreviousCCData.CCValue < 11) Then
            'Changing flywheel teeth from loadSharingFlyWheelTeeth to iac2FlyWheelTeeth/engineFlyWheelTeeth
            Dim flyWheelTeeth As Integer = CInt(App.GetSettingValueByKey("458789")) * 10
            App.SaveSettingByKey(key, flyWheelTeeth.ToString)
            Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
        ElseIf (key = "458789" AndAlso App.ActiveCCData.CCValue < 11 AndAlso App.PreviousCCData.CCValue >= 11) Then
            'Changing flywheel teeth from iac2FlyWheelTeeth/engineFlyWheelTeeth to loadSharingFlyWheelTeeth 
            Dim flyWheelTeeth As Integer = CInt(CDbl(App.GetSettingValueByKey("458841")) / 10)
            App.SaveSettingByKey(key, flyWheelTeeth.ToString)
            Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
        End If
        ' Any other key, or no boundary crossing, returns False without calling CheckAndSetValue.
        Return False
    End Function
    Private Function UpdateRestTimeSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        ' Only when moving from below CC 23 to 23 or above does the default become the stored
        ' cycleCrankTime2 value, which is also saved under key. CheckAndSetValue runs in every
        ' case, with whichever default results.
        If (App.ActiveCCData.CCValue >= 23 AndAlso App.PreviousCCData.CCValue < 23) Then
            defaultValue = App.GetSettingValue("systemConfigGroup.cycleCrankTime2")
            App.SaveSettingByKey(key, defaultValue)
        End If
        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function
End Class
