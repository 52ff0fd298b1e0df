''' <summary>
''' The rules the RTD Module's jobs rest on: who logs on offline at which level (by test mode), which passwords a
''' read or write carries at each access level, and when commas are removed from settings.
''' </summary>
Public Class RulesTests

    ''' <summary>
    ''' Builds a user marked valid that carries only the password, then asks the domain's security
    ''' to log on with it. The result is whether the logon succeeded.
    ''' </summary>
    Private Shared Function LogOnOffline(domain As Domain, password As String) As Boolean
        Dim user As New ISecurity.UserInformation With {.Password = password, .IsValidUser = True}
        Return domain.Security.PromptAndRequestLogOn("Log in", Nothing, Nothing, user)
    End Function

    <Theory>
    <InlineData("OEM", True, ISecurity.AccessLevels.OEM)>
    <InlineData("ENG", True, ISecurity.AccessLevels.Engineer)>
    <InlineData("ENG", False, ISecurity.AccessLevels.OEM)>
    Public Sub OfflineLogon_GrantsEngineerOnlyInTestMode(password As String, testMode As Boolean, expected As ISecurity.AccessLevels)
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Test mode decides what the ENG password grants: Engineer when it is on, OEM when
                ' it is off. The OEM password gives OEM either way.
                domain.ProgramData.InTestMode = testMode
                ' Starting at Read means the level checked afterwards can only have come from this
                ' logon.
                domain.Security.Port.ActiveAccess = ISecurity.AccessLevels.Read
                Assert.True(LogOnOffline(domain, password))
                Assert.Equal(expected, domain.Security.Port.ActiveAccess)
            Finally
                ' Placed in Finally so the main view closes even when an assertion fails.
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OfflineLogon_WithAWrongPassword_FailsAndKeepsTheLevel()
        Using closer As New DialogCloser()
            Dim domain As Domain = OpenNew()
            ' If a LogonView form opens, it is cancelled and closed at once, so the failed logon
            ' returns instead of waiting on a user.
            closer.Handle("LogonView", Sub(f)
                                           f.DialogResult = DialogResult.Cancel
                                           f.Close()
                                       End Sub)
            Try
                domain.Security.Port.ActiveAccess = ISecurity.AccessLevels.Read
                Assert.False(LogOnOffline(domain, "WRONG"))
                ' A refused logon leaves the access level as it found it.
                Assert.Equal(ISecurity.AccessLevels.Read, domain.Security.Port.ActiveAccess)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Theory>
    <InlineData(ISecurity.AccessLevels.Read, "")>
    <InlineData(ISecurity.AccessLevels.OEM, "OEMPassword")>
    <InlineData(ISecurity.AccessLevels.Engineer, "OEMPassword,EngineerPassword")>
    Public Sub PasswordsRead_AreThoseAtOrBelowTheActiveLevel(level As ISecurity.AccessLevels, expected As String)
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' Only the active level changes between cases. The read names are joined with
                ' commas, so at Read the result is an empty string.
                domain.Security.Port.ActiveAccess = level
                Assert.Equal(expected, String.Join(",", domain.Security.GetSettingNames(ISecurity.AccessType.pRead, Nothing).Cast(Of String)()))
                ' A write always carries both.
                Assert.Equal("OEMPassword,EngineerPassword", String.Join(",", domain.Security.GetSettingNames(ISecurity.AccessType.pWrite, Nothing).Cast(Of String)()))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Theory>
    <InlineData(ISecurity.AccessType.pWrite, False, "Boiler east")>
    <InlineData(ISecurity.AccessType.pWrite, True, "Boiler, east")>
    <InlineData(ISecurity.AccessType.pRead, False, "Boiler, east")>
    Public Sub Commas_AreRemovedOnlyAfterARealWrite(access As ISecurity.AccessType, isCompare As Boolean, expected As String)
        Using New DialogCloser()
            Dim domain As Domain = OpenNew()
            Try
                ' The stored name holds a comma so the rule has something to remove.
                domain.SaveSetting("UnitNameData", "Boiler, east")
                ' Only a write that is not a compare strips the comma. A compare write or a read
                ' leaves "Boiler, east" unchanged.
                domain.Rules.PostAccessSettingsRules(Nothing, access, True, isCompare)
                Assert.Equal(expected, domain.GetSettingValue("UnitNameData"))
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
