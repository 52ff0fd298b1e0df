Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX

''' <summary>
''' Rules applied to stored settings when the device's configuration version changes.
''' </summary>
Public Class AppVersionRules
    Inherits BaseVersionRules

    ''' <summary>
    ''' Converts the current cc version to a logic file cc version for the rest time logic.
    ''' </summary>
    ''' <param name="activeCCVersion">The current application cc version</param>
    ''' <returns>The cc value that can be used to convert the logic file</returns>
    ''' <remarks></remarks>
    Public Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Dim retval As Integer

        Select Case activeCCVersion
            Case Is = 1
                retval = 1
            Case Is = 2
                retval = 2
            Case Is = 3
                retval = 3
            Case Else
                retval = 4
        End Select

        Return retval
    End Function

    Private _dgc2020 As IDGC2020ES

    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
        _dgc2020 = app
    End Sub

    ''' <summary>
    ''' SortedList.Add throws on a duplicate key, so the base rules must not register these same
    ''' keys.
    ''' </summary>
    Protected Overrides Sub AddRules(ByVal changeSettings As System.Collections.Generic.SortedList(Of String, BaseVersionRules.CCVersionChangeSettings))
        changeSettings.Add("13369345", New CCVersionChangeSettings("13369345", "DGC-2020ES-5A1", AddressOf CheckStyleNumSetting, "", False, ""))
        changeSettings.Add("458845", New CCVersionChangeSettings("458845", "5", AddressOf UpdateRestTimeSetting, "", False, ""))

        MyBase.AddRules(changeSettings)
    End Sub

    ''' <summary>
    ''' Change the Style Number based on cc version.
    ''' </summary>
    ''' <param name="key">Key for the setting.</param>
    ''' <param name="fromValue">Previous value.</param>
    ''' <param name="toValue">Default value.</param>
    ''' <param name="defaultValue">Returns the default value.</param>
    ''' <param name="isComboBox">Boolean to indicate if the setting is for a combo box control or not.</param>
    ''' <returns>True if changes are made.</returns>
    ''' <remarks></remarks>
    Private Function CheckStyleNumSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        ' Static keeps the last configuration version seen by this instance between calls. The
        ' body runs only once per version change and returns True only on that call.
        Static lastCCValue As Integer = -1
        Dim retVal As Boolean
        If App.ActiveCCData.CCValue <> lastCCValue Then
            lastCCValue = App.ActiveCCData.CCValue
            ' The special customer setting holds only for configuration versions above 1 with
            ' a customer code in the special list. In every other case the customer code is
            ' reset to "001" and Engine Sensing "B" is forced to "A".
            If lastCCValue > 1 AndAlso _dgc2020.SpecialCustomerList.Contains(App.GetSettingValue("StyleNumber.CustomerCode").Trim) Then
                'StyleNumber with CC value for special customers to have the ability to change the EngineSensing setting
                _dgc2020.SpecialCustomer = True
            Else
                _dgc2020.SpecialCustomer = False
                'User can't change EngineSensing setting, so the value should be changed accordingly in the StyleNumber
                App.SaveSetting("StyleNumber.CustomerCode", "001")
                If App.GetSettingValue("StyleNumber.EngineSensing") = "B" Then
                    App.SaveSetting("StyleNumber.EngineSensing", "A")
                End If
            End If
            lastCCValue = App.ActiveCCData.CCValue
            ' The tree views are refreshed because the style number may have changed.
            App.UpdateTreeViews()
            retVal = True
        Else
            retVal = False
        End If

        Return retVal

    End Function

    Private Function UpdateRestTimeSetting(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean
        ' This runs only when crossing from below 3 to 3 or above. For example, going from 2
        ' to 4 copies the value, while going from 3 to 4 does not. The setting takes
        ' cycleCrankTime2's value, which is also passed on as the default.
        If App.ActiveCCData.CCValue >= 3 AndAlso App.PreviousCCData.CCValue < 3 Then
            defaultValue = App.GetSettingValue("systemConfigGroup.cycleCrankTime2")
            App.SaveSettingByKey(key, defaultValue)
        End If
        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function

End Class
