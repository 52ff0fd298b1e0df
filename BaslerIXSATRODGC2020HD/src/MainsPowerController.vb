Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary

Public Class MainsPowerController
    Inherits AppController

#Region " Public Constants "
    Public Const BASELOAD_SETPOINT_OBJECTCLASS As String = "BaseloadSetpointHandler"
    Public Const IMPORTEXPORT_SETPOINT_OBJECTCLASS As String = "ImportExportSetpointHandler"
    Public Const PEAKSHAVE_SETPOINT_OBJECTCLASS As String = "PeakShaveSetpointHandler"
#End Region

#Region " Private Constants "
    Private Const BASELOAD_CONFIG_MEMBER As String = "BaseloadSetpoint"
    Private Const IMPORTEXPORT_CONFIG_MEMBER As String = "ImportExportSetpoint"
    Private Const PEAKSHAVE_CONFIG_MEMBER As String = "PeakShaveSetpoint"
#End Region

#Region " Constructor "
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Private Methods "
    ''' <summary>
    ''' The rule is added only after the generated controls exist, because SetEnabledState looks
    ''' them up by name.
    ''' </summary>
    Private Sub MainsBreakerController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        MyBase.AddRule("Mode", AddressOf SetEnabledState)
    End Sub
    Private Sub CheckBreakerConfiguration()
        ' Reads the offline settings collection, so the check follows the configured breaker mode
        ' and not live device data.
        Dim isNotTieBreaker As Boolean = Not (Plugin.SystemBreakerConfiguration(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.OFFLINE_SETTINGS_COLLECTION).Equals(IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl))
        View.ControlTable("PeakShaveLocalStartMode").Enabled = isNotTieBreaker
    End Sub

#End Region

#Region " Private Enumerations "
    ''' <summary>
    ''' These values must follow the order of the entries in the Mode list, because the selected
    ''' index is cast straight to this enum.
    ''' </summary>
    Private Enum MainsKwCtrlModes
        Baseload = 0
        PeakShave = 1
        ImportExport = 2
    End Enum
#End Region

#Region " Private Methods "
    Private Sub SetEnabledState()
        Dim enable_baseload As Boolean = False
        Dim enable_peakshave As Boolean = False
        Dim enable_importexport As Boolean = False

        ' An index outside 0 to 2 matches no case, so all three groups stay disabled.
        Select Case CType(MyBase.GetSelectedIndex("Mode"), MainsKwCtrlModes)
            Case MainsKwCtrlModes.Baseload
                enable_baseload = True
            Case MainsKwCtrlModes.ImportExport
                enable_importexport = True
            Case MainsKwCtrlModes.PeakShave
                enable_peakshave = True
        End Select

        MyBase.SetEnabled("Baseload", enable_baseload)
        MyBase.SetEnabled("PeakShave", enable_peakshave)
        MyBase.SetEnabled("ImportExport", enable_importexport)

        ' The tie breaker check runs only in peak shave mode; in the other modes the whole
        ' PeakShave group is already disabled.
        If (enable_peakshave) Then Me.CheckBreakerConfiguration()
    End Sub
#End Region

    ' Tell the ConfigSettingsCollection the Configuration Memberships of the objects
    Public Shared Function GetConfigurationMembership(ByVal app As IApplication, ByVal settingName As String, ByVal attributeGroup As String) As String
        Dim PowerMemberName As String

        ' Prefix checks run in this order and the first match wins, so a name beginning with
        ' PeakShaveSetpointHandler yields PeakShaveSetpoint, and a name matching none yields an
        ' empty string.
        If (settingName.StartsWith(BASELOAD_SETPOINT_OBJECTCLASS)) Then
            PowerMemberName = BASELOAD_CONFIG_MEMBER
        ElseIf (settingName.StartsWith(IMPORTEXPORT_SETPOINT_OBJECTCLASS)) Then
            PowerMemberName = IMPORTEXPORT_CONFIG_MEMBER
        ElseIf (settingName.StartsWith(PEAKSHAVE_SETPOINT_OBJECTCLASS)) Then
            PowerMemberName = PEAKSHAVE_CONFIG_MEMBER
        Else
            PowerMemberName = String.Empty
        End If

        'Returns the membership set
        Return PowerMemberName
    End Function

End Class
