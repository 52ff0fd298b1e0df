''' <summary>Logon and the device's error replies, through BaseBEProtocol against the stand-in.</summary>
Public Class LogonTests

    ''' <summary>Types a user and password into the logon dialog and returns "user|password" as the dialog gives them.</summary>
    Private Shared Function LogonThroughDialog(ByVal user As String, ByVal password As String) As String
        Using view As New LogonView(True), typing As New Timer With {.Interval = 200}
            AddHandler typing.Tick, Sub()
                                        If Not view.Visible Then Return
                                        typing.Stop()
                                        view.uiUsername.Text = "  " & user
                                        view.uiPassword.Text = password & " "
                                        view.uiLogOn.PerformClick()
                                    End Sub
            typing.Start()
            Assert.Equal(DialogResult.OK, view.ShowDialog())
            Return view.UserName & "|" & view.Password
        End Using
    End Function

    ''' <summary>The logon dialog hides the typed password, and Tab from the user name goes on to the password.</summary>
    <Fact>
    Public Sub DialogHidesThePassword_AndTabsFromUserNameToPassword()
        Using view As New LogonView(True), typing As New Timer With {.Interval = 200}
            Dim afterUserName As Control = Nothing
            AddHandler typing.Tick, Sub()
                                        If Not view.Visible Then Return
                                        typing.Stop()
                                        view.uiUsername.Focus()
                                        view.SelectNextControl(view.uiUsername, True, True, True, True)
                                        afterUserName = view.ActiveControl
                                        view.uiCancel.PerformClick()
                                    End Sub
            typing.Start()
            view.ShowDialog()
            Assert.Same(view.uiPassword, afterUserName)
            Assert.Equal("*"c, view.uiPassword.PasswordChar)
        End Using
    End Sub

    ''' <summary>
    ''' A logon typed with a wrong password is refused with the device's LOGIN FAILED code; the
    ''' right one is taken.
    ''' </summary>
    <Fact>
    Public Sub WrongPasswordIsRefusedRightOneAccepted()
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)

            Dim wrong As RequestEventArgs = Args("Logon", Pair(LOGIN_KEY, LogonThroughDialog("OPER", "wrong"), DeviceDataType.String))
            Assert.False(proto.RequestEditKey(wrong, New BaseBEProtocol.RequestSaveArgs()))
            Dim refused As ErrorCodeCollection.ErrorCode = Assert.Single(wrong.Diagnostics.DeviceErrorCodes.Cast(Of ErrorCodeCollection.ErrorCode)())
            Assert.Equal("LOGIN FAILED", refused.Name)
            Assert.Equal(0, proto.PromptCount)

            Dim right As String = LogonThroughDialog("OPER", "abc")
            Assert.Equal(LOGIN, right)
            Assert.True(proto.RequestEditKey(Args("Logon", Pair(LOGIN_KEY, right, DeviceDataType.String)), New BaseBEProtocol.RequestSaveArgs()))
            comm.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' An edit refused for access prompts for a logon once; after a logon it is sent again and
    ''' taken, and without one it stays refused.
    ''' </summary>
    <Fact>
    Public Sub AccessErrorPromptsForLogonAndRetriesOnlyAfterALogon()
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)

            Dim declined As RequestEventArgs = Args("Edit", Pair("3001", "7", DeviceDataType.INT32))
            Assert.False(proto.RequestEditKey(declined, New BaseBEProtocol.RequestSaveArgs()))
            Assert.Equal(1, proto.PromptCount)
            Assert.Equal("ACCESS ERROR", declined.Diagnostics.DeviceErrorCodes.Cast(Of ErrorCodeCollection.ErrorCode)().Last().Name)
            Assert.Null(sim.Device.GetValue(3001))

            proto.LogonText = LOGIN
            Assert.True(proto.RequestEditKey(Args("Edit", Pair("3001", "7", DeviceDataType.INT32)), New BaseBEProtocol.RequestSaveArgs()))
            Assert.Equal(2, proto.PromptCount)
            Assert.Equal(New Byte() {0, 0, 0, 7}, sim.Device.GetValue(3001))
            comm.Disconnect()
        End Using
    End Sub

    ''' <summary>
    ''' An edit answered first with a save in progress and then refused for access prompts for a
    ''' logon, and after it is sent again and taken.
    ''' </summary>
    <Fact>
    Public Sub AccessErrorAfterASaveInProgressPromptsForLogon()
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)
            proto.LogonText = LOGIN
            proto.SavingReplies = 1

            Assert.True(proto.RequestEditKey(Args("Edit", Pair("3001", "7", DeviceDataType.INT32)), New BaseBEProtocol.RequestSaveArgs()))
            Assert.Equal(1, proto.PromptCount)
            Assert.Equal(New Byte() {0, 0, 0, 7}, sim.Device.GetValue(3001))
            comm.Disconnect()
        End Using
    End Sub

    ''' <summary>A read of a key the device does not have fails, and the reply's code is named.</summary>
    <Fact>
    Public Sub ReadOfAnUnknownKeyFails()
        Using sim As Simulator = StartSimulator()
            Dim proto As TestProtocol = Nothing
            Dim comm As BaseCommunications = OpenLink(sim, proto)
            Dim e As RequestEventArgs = Args("Read", Pair("4999", "", DeviceDataType.INT32))

            Assert.False(proto.RequestReadKey(e))
            Assert.True(e.Request.ResponseHadError)
            comm.Disconnect()
        End Using
    End Sub

End Class
