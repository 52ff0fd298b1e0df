' Defines version-change rules for this application's settings and maps an active CC version
' number to a compatible logic CC value. AddRules fills a sorted list keyed by setting key with
' CCVersionChangeSettings entries, then lets the base class add its own rules to the same list.
' Two entries route through UpdateLSWashoutSettings, which writes "0" to the setting when the
' active CC value is 5 or higher and then hands off to the inherited CheckAndSetValue. The
' application object given to the constructor is shared with the base class and is read by that
' callback through App.
Option Strict On
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class AppVersionRules
    Inherits BaseVersionRules

#Region "Fields"
    ''' <summary>
    ''' Same object as the constructor argument, typed as IDECS_250; the cast in the constructor
    ''' fails with InvalidCastException if the application does not implement that interface.
    ''' </summary>
    Dim _app As IDECS_250
#End Region

#Region "Ctors"

    ''' <summary>
    ''' Hands the application to the base constructor first, then keeps the typed copy; a Nothing
    ''' argument casts to Nothing rather than throwing.
    ''' </summary>
    Public Sub New(ByVal app As IApplication)
        MyBase.New(app)
        _app = CType(app, IDECS_250)
    End Sub

#End Region

    ''' <summary>
    ''' The mapping is not one-to-one: for example, 3 gives 2, 4 gives 3 and 6 gives 5, so callers
    ''' cannot recover the active version from the result.
    ''' </summary>
    Public Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        Select Case activeCCVersion
            Case 1 ' logic cc 1 applies to Main library cc 1
                Return 1

            Case 2, 3 ' logic cc 2 applies to main library cc 2, and cc 3
                Return 2

            ' From 4 on, the logic value is one below the active version, because 2 and 3 share a
            ' logic value.
            Case 4
                Return 3

            Case 5
                Return 4

            ' Catches every value not listed, including 0, negatives and anything above 5, so the
            ' result is always between 1 and 5.
            Case Else
                Return 5
        End Select

    End Function

    ''' <summary>
    ''' Each entry is keyed by the same string passed as its first constructor argument.
    ''' SortedList.Add throws ArgumentException on a repeated key, so a key added here must not be
    ''' added again here or by the base call at the end.
    ''' </summary>
    Protected Overrides Sub AddRules(ByVal changeSettings As System.Collections.Generic.SortedList(Of String, CCVersionChangeSettings))

        ' Each entry in this block passes "0", a callback that always returns False, empty strings
        ' and False, so only the key differs between them.
        changeSettings.Add("300010002", New CCVersionChangeSettings("300010002", "0", Function() False, "", False, ""))
        changeSettings.Add("300010005", New CCVersionChangeSettings("300010005", "0", Function() False, "", False, ""))
        changeSettings.Add("432100112", New CCVersionChangeSettings("432100112", "0", Function() False, "", False, ""))
        changeSettings.Add("401900003", New CCVersionChangeSettings("401900003", "0", Function() False, "", False, ""))
        changeSettings.Add("432100115", New CCVersionChangeSettings("432100115", "0", Function() False, "", False, ""))
        changeSettings.Add("600060034", New CCVersionChangeSettings("600060034", "0", Function() False, "", False, ""))
        changeSettings.Add("200000008", New CCVersionChangeSettings("200000008", "0", Function() False, "", False, ""))
        changeSettings.Add("200000011", New CCVersionChangeSettings("200000011", "0", Function() False, "", False, ""))
        changeSettings.Add("200000013", New CCVersionChangeSettings("200000013", "0", Function() False, "", False, ""))
        changeSettings.Add("200000053", New CCVersionChangeSettings("200000053", "0", Function() False, "", False, ""))
        changeSettings.Add("200000000", New CCVersionChangeSettings("200000000", "0", Function() False, "", False, ""))
        changeSettings.Add("200000003", New CCVersionChangeSettings("200000003", "0", Function() False, "", False, ""))
        changeSettings.Add("200000005", New CCVersionChangeSettings("200000005", "0", Function() False, "", False, ""))
        changeSettings.Add("200000051", New CCVersionChangeSettings("200000051", "0", Function() False, "", False, ""))
        changeSettings.Add("200000032", New CCVersionChangeSettings("200000032", "0", Function() False, "", False, ""))
        changeSettings.Add("200000035", New CCVersionChangeSettings("200000035", "0", Function() False, "", False, ""))
        changeSettings.Add("200000037", New CCVersionChangeSettings("200000037", "0", Function() False, "", False, ""))
        changeSettings.Add("200000059", New CCVersionChangeSettings("200000059", "0", Function() False, "", False, ""))
        changeSettings.Add("200000016", New CCVersionChangeSettings("200000016", "0", Function() False, "", False, ""))
        changeSettings.Add("200000019", New CCVersionChangeSettings("200000019", "0", Function() False, "", False, ""))
        changeSettings.Add("200000021", New CCVersionChangeSettings("200000021", "0", Function() False, "", False, ""))
        changeSettings.Add("200000055", New CCVersionChangeSettings("200000055", "0", Function() False, "", False, ""))
        changeSettings.Add("200020043", New CCVersionChangeSettings("200020043", "0", Function() False, "", False, ""))
        changeSettings.Add("200020044", New CCVersionChangeSettings("200020044", "0", Function() False, "", False, ""))
        changeSettings.Add("200020045", New CCVersionChangeSettings("200020045", "0", Function() False, "", False, ""))
        changeSettings.Add("200020046", New CCVersionChangeSettings("200020046", "0", Function() False, "", False, ""))
        changeSettings.Add("200020047", New CCVersionChangeSettings("200020047", "0", Function() False, "", False, ""))
        changeSettings.Add("200020048", New CCVersionChangeSettings("200020048", "0", Function() False, "", False, ""))
        changeSettings.Add("200020049", New CCVersionChangeSettings("200020049", "0", Function() False, "", False, ""))
        changeSettings.Add("200020050", New CCVersionChangeSettings("200020050", "0", Function() False, "", False, ""))
        changeSettings.Add("200020051", New CCVersionChangeSettings("200020051", "0", Function() False, "", False, ""))
        changeSettings.Add("200020052", New CCVersionChangeSettings("200020052", "0", Function() False, "", False, ""))
        changeSettings.Add("200020056", New CCVersionChangeSettings("200020056", "0", Function() False, "", False, ""))
        changeSettings.Add("200020057", New CCVersionChangeSettings("200020057", "0", Function() False, "", False, ""))
        changeSettings.Add("200020058", New CCVersionChangeSettings("200020058", "0", Function() False, "", False, ""))
        changeSettings.Add("200020059", New CCVersionChangeSettings("200020059", "0", Function() False, "", False, ""))
        changeSettings.Add("200020060", New CCVersionChangeSettings("200020060", "0", Function() False, "", False, ""))
        changeSettings.Add("200020061", New CCVersionChangeSettings("200020061", "0", Function() False, "", False, ""))
        changeSettings.Add("200020062", New CCVersionChangeSettings("200020062", "0", Function() False, "", False, ""))
        changeSettings.Add("200020063", New CCVersionChangeSettings("200020063", "0", Function() False, "", False, ""))
        changeSettings.Add("200020064", New CCVersionChangeSettings("200020064", "0", Function() False, "", False, ""))
        changeSettings.Add("200020065", New CCVersionChangeSettings("200020065", "0", Function() False, "", False, ""))
        changeSettings.Add("200020008", New CCVersionChangeSettings("200020008", "0", Function() False, "", False, ""))
        changeSettings.Add("200020011", New CCVersionChangeSettings("200020011", "0", Function() False, "", False, ""))
        changeSettings.Add("200020024", New CCVersionChangeSettings("200020024", "0", Function() False, "", False, ""))
        changeSettings.Add("200020027", New CCVersionChangeSettings("200020027", "0", Function() False, "", False, ""))

        ' These two keys share UpdateLSWashoutSettings as their callback and differ only in key
        ' and description text.
        changeSettings.Add("300050004", New CCVersionChangeSettings("300050004", "0", AddressOf UpdateLSWashoutSettings, "Load Share Washout Filter Gain Setting", False, ""))
        changeSettings.Add("300050003", New CCVersionChangeSettings("300050003", "0", AddressOf UpdateLSWashoutSettings, "Load Share Washout Filter Time Const Setting", False, ""))

        ' Unlike the entries above, this one passes an empty string as its second argument and
        ' uses CheckUpdateSOELogMask as its callback.
        changeSettings.Add("600180009", New CCVersionChangeSettings("600180009", "", AddressOf CheckUpdateSOELogMask, "", False, ""))

        ' Runs after the local entries are in the list, so any clash with a base key surfaces as
        ' an exception from the base class's Add call.
        MyBase.AddRules(changeSettings)
    End Sub

    ''' <summary>
    ''' fromValue and toValue are ByRef and are passed straight through, so any change
    ''' CheckAndSetValue makes to them reaches the caller.
    ''' </summary>
    Private Function UpdateLSWashoutSettings(ByVal key As String, ByRef fromValue As String, ByRef toValue As String, ByVal defaultValue As String, ByVal isComboBox As Boolean, ByVal configurationMembership As String) As Boolean

        ' Reads the CC value from the Active settings collection; with a value of 5 or more the
        ' setting is saved as "0" before the check runs, while a value of 4 leaves the stored
        ' setting untouched.
        If App.ActiveCCData(SettingCollectionTypeEnum.Active).CCValue >= 5 Then
            App.SaveSettingByKey(key, "0")
        End If

        ' The Boolean result comes only from CheckAndSetValue; the save above does not affect what
        ' is returned.
        Return CheckAndSetValue(key, fromValue, toValue, defaultValue, isComboBox, configurationMembership)
    End Function

End Class
