' Drives three of the device's setup screens end to end. Each test opens a new domain with
' OpenNew, opens a screen by its tree name through OpenScreen, acts on its controls, and checks
' the view or the domain's settings. A DialogCloser is kept open around each test so that dialogs
' raised meanwhile are handled. The logon test also registers a handler that answers the logon
' form. Each test closes the main view in a Finally block, so a failed assertion does not leave it
' open.
Imports Basler.IXSATRO.CustomControls

''' <summary>The DGC-2020ES's device security and clock setup screens as the settings explorer opens them.</summary>
Public Class SetupScreenTests

    <Fact>
    Public Sub Security_OfflineLogonWithTheFilesOemPassword_ListsThePasswordsUpToOem()
        Dim domain As Domain = OpenNew()
        Using closer As New DialogCloser()
            ' Registered before OpenScreen, so a logon form shown while the screen opens is
            ' answered with the OEM password.
            closer.Handle("LogonView", Sub(f)
                                           f.Controls.Find("uiPassword", True).OfType(Of TextBox)().First().Text = "OEM"
                                           f.Controls.Find("uiLogOn", True).OfType(Of Button)().First().PerformClick()
                                       End Sub)
            Try
                Dim controller As BaseController = OpenScreen(domain, "Device Security Setup")
                Assert.IsType(Of Basler.IXSATRO.DGC_2020ES.SecurityController)(controller)
                ' Pump(500) gives the view time to fill its password list before the rows are
                ' read.
                Pump(500)
                ' SecurityController names the file's password settings by their keys (AppCommonKeys).
                Dim rows = Find(Of ListView)(DirectCast(controller.View, Control), "uiPasswordLevels").Items.Cast(Of ListViewItem)().
                    Select(Function(i) i.SubItems(0).Text & "=" & i.SubItems(1).Text).OrderBy(Function(r) r).ToArray()
                ' Rows are compared as sorted "name=value" strings, so the list's own order does
                ' not matter, and exactly three rows are expected.
                Assert.Equal({"OEM=OEM", "Operator=OP", "Settings=SET"}, rows)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ClockSetup_OneUtcOffsetInMinutes_FloatingDstShowsItsWeekAndEnablesItsStart()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                ' Saved before the screen opens, so the view reads -300 minutes and DST config 1
                ' as it loads.
                domain.SaveSetting("clockGroup.UtcOffsetTotalMinute", "-300")
                domain.SaveSetting("clockGroup.DstConfig", "1")
                Dim view As Control = DirectCast(OpenScreen(domain, "Clock Setup").View, Control)
                Dim offset = Find(Of NumericTextBoxAndLabel)(view, "uiUtcOffsetTotalMinute")
                Assert.Equal({"-300", "min"}, {offset.Text, offset.Unit})
                Assert.True(Find(Of Control)(view, "uiStartDayGroup").Enabled)
                Assert.True(Find(Of Control)(view, "uiFloatStartWeek").Visible)
                Assert.False(Find(Of Control)(view, "uiFixedStartDay").Visible)
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ProgrammableFunctions_AssigningAnInputToAFunctionSetsItsSetting_ALowLineInputTurnsLowLineOn()
        Dim domain As Domain = OpenNew()
        Using New DialogCloser()
            Try
                Dim view As Control = DirectCast(OpenScreen(domain, "Programmable Functions").View, Control)
                ' Index 2 is expected to be stored as the string "2", while low line stays off
                ' because only ATS was assigned.
                DirectCast(Find(Of Control)(view, "ATS"), IComboBox).SelectedIndex = 2
                Pump()
                Assert.Equal("2", domain.GetSettingValue("inputFunctionGroup.ats"))
                Assert.False(domain.IsLowLineEnabled())
                ' Pump lets the LowLine assignment reach the domain before low line is checked.
                DirectCast(Find(Of Control)(view, "LowLine"), IComboBox).SelectedIndex = 1
                Pump()
                Assert.True(domain.IsLowLineEnabled())
            Finally
                domain.MainView.Close()
            End Try
        End Using
    End Sub

End Class
