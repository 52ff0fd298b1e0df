' Registers per-setting rules for a change of CC version, each keyed by setting key with a default
' value and a rule delegate, then passes the list on to the base class. The battery rules choose a
' _12V or _24V membership from the application's BatteryVoltage. The flywheel rules copy one
' setting into another with a factor of ten when the CC value crosses 2. GetCompatibleLogicCCValue
' maps a CC version to 1 or 2.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class AppVersionRules
  Inherits BaseVersionRules

  Private _iem2020 As IIEM2020

  Public Sub New(ByVal app As MainLibrary.IApplication)
    MyBase.New(app)
    ' app is converted implicitly to IIEM2020, so construction throws InvalidCastException if the
    ' application does not implement that interface.
    _iem2020 = app
  End Sub

  Protected Overrides Sub AddRules(ByVal changeSettings As System.Collections.Generic.SortedList(Of String, BaseVersionRules.CCVersionChangeSettings))
    Dim sortedList = changeSettings
    ' These four rules ignore their arguments and return False; VB's relaxed delegate conversion
    ' lets a parameterless lambda serve as a CCVerChangeRule. SortedList.Add throws on a duplicate
    ' key, so each key can be registered only once.
    sortedList.Add("589837", New CCVersionChangeSettings("589837", "0", New CCVerChangeRule(Function() False), ""))
    changeSettings.Add("589838", New BaseVersionRules.CCVersionChangeSettings("589838", "0", New BaseVersionRules.CCVerChangeRule(Function() False), String.Empty))
    changeSettings.Add("589848", New BaseVersionRules.CCVersionChangeSettings("589848", "0", New BaseVersionRules.CCVerChangeRule(Function() False), String.Empty))
    changeSettings.Add("589858", New BaseVersionRules.CCVersionChangeSettings("589858", "0", New BaseVersionRules.CCVerChangeRule(Function() False), String.Empty))

    'battery
    changeSettings.Add("720923", New BaseVersionRules.CCVersionChangeSettings("720923", "200", New BaseVersionRules.CCVerChangeRule(AddressOf CheckBatterySetting), String.Empty))
    changeSettings.Add("720926", New BaseVersionRules.CCVersionChangeSettings("720926", "150", New BaseVersionRules.CCVerChangeRule(AddressOf CheckBatterySetting), String.Empty))


    'renaming RPM
    changeSettings.Add("458779", New BaseVersionRules.CCVersionChangeSettings("458779", "126", New BaseVersionRules.CCVerChangeRule(AddressOf UpdateFlywheelSetting), String.Empty))
    changeSettings.Add("458820", New BaseVersionRules.CCVersionChangeSettings("458820", "1260", New BaseVersionRules.CCVerChangeRule(AddressOf UpdateFlywheelSetting), String.Empty))

    MyBase.AddRules(changeSettings)
  End Sub

  Private Function CheckBatterySetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
    Dim membership As String
    ' A BatteryVoltage of 0 selects _12V and halves the default, so 200 becomes 100 and 150
    ' becomes 75. Only this call's copy of defaultValue changes.
    If _iem2020.BatteryVoltage = 0 Then
      membership = "_12V"
      defaultValue = CInt(defaultValue) * 0.5
    Else
      membership = "_24V"
    End If
    Return MyBase.CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, membership)
  End Function

  ''' <summary>
  ''' Version 1 maps to 1; every other value, including 0 and negatives, maps to 2.
  ''' </summary>
  Public Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
    Select Case activeCCVersion
      Case 1 'V1
        Return 1
      Case Else
        Return 2
    End Select
  End Function

  ''' <summary>
  ''' Acts only when the CC value crosses 2. Moving up, key 458820 takes key 458779's stored value
  ''' times ten, so 126 becomes 1260. Moving down, 458779 takes 458820's value divided by ten, and
  ''' CInt rounds a tie to the nearest even number: 1265 gives 126 and 1275 gives 128. Any other key
  ''' or transition returns False without saving.
  ''' </summary>
  Private Function UpdateFlywheelSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, defaultValue As String, isComboBox As Boolean, configurationMembership As String) As Boolean
    If key = "458820" AndAlso App.ActiveCCData.CCValue >= 2 AndAlso App.PreviousCCData.CCValue < 2 Then
      Dim value As Integer = CInt(App.GetSettingValueByKey("458779")) * 10
      App.SaveSettingByKey(key, value.ToString)
      Return MyBase.CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    ElseIf key = "458779" AndAlso App.ActiveCCData.CCValue < 2 AndAlso App.PreviousCCData.CCValue >= 2 Then
      Dim value As Integer = CInt(CDbl(App.GetSettingValueByKey("458820")) / 10)
      App.SaveSettingByKey(key, value.ToString)
      Return MyBase.CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End If
  End Function

End Class
