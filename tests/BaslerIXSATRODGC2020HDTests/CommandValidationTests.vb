''' <summary>
''' The check before a shell command (BaslerIXSATROMainLibrary BaseDomain.ProcessShellCommand) on a new file with Generator Protection >
''' Phase Sequence (47) open in the main window, as its tree opens it: only the box being edited is checked. Save As
''' goes on when it shows the file's properties, its first step (then its file dialog, left unanswered, is cancelled).
''' </summary>
Public Class CommandValidationTests

    Private Shared Function Open47(ByRef domain As Domain, closer As DialogCloser, shown As List(Of String)) As BaseController
        closer.Handle("FilePropertiesView", Sub(f)
                                                shown.Add(f.GetType().Name)
                                                f.BeginInvoke(Sub() Find(Of Button)(f, "uiOK").PerformClick())
                                            End Sub)
        Dim startup As Startup = Nothing
        domain = OpenNew(startup)
        Dim main = DirectCast(GetType(BaseDomain).GetProperty("MainMDIViewController", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(domain), BaseMainMDIViewController)
        main.OpenNewView("2.7", TreeViewCollection.TreeViewLoadType.Settings)
        Pump()
        Dim screen As BaseController = domain.SettingControllers.Controllers.Single(Function(c) TypeOf c Is Basler.IXSATRO.DGC_2020HD._47Controller)
        Assert.Same(screen.View, domain.ActiveView)
        Return screen
    End Function

    <Fact>
    Public Sub SaveAs_GoesOnWithTheDefaults_AndStopsWhileTheBoxBeingEditedHoldsAValueOutOfRange()
        Using closer As New DialogCloser()
            Dim domain As Domain = Nothing
            Dim shown As New List(Of String)
            Dim screen As BaseController = Open47(domain, closer, shown)
            Try
                ' The user clicks into Pickup's volts box and, leaving its default, chooses File > Save As.
                Dim pickup As Control = Find(Of Control)(Find(Of Control)(screen, "Pickup"), "uiTextBox")
                pickup.Focus()
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.Equal(1, shown.Count)

                ' 5 V lies below the range (70-576 V): the command stops before its first step.
                pickup.Text = "5"
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.Equal(1, shown.Count)
                pickup.Text = "70"
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.Equal(2, shown.Count)
                Assert.Equal("70", domain.GetSettingValue("_47.Pickup"))
            Finally
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub SaveAs_GoesOnWhileABoxTheUserDidNotTouchHoldsAValueOutOfRange()
        Using closer As New DialogCloser()
            Dim domain As Domain = Nothing
            Dim shown As New List(Of String)
            Dim screen As BaseController = Open47(domain, closer, shown)
            Try
                ' A file made with an earlier default holds Pickup 12, below its range; the user edits Time Delay only.
                domain.SaveSetting("_47.Pickup", "12")
                screen.UpdateViewControls()
                Dim delay As Control = Find(Of Control)(Find(Of Control)(screen, "TimeDelay"), "uiTextBox")
                delay.Focus()
                delay.Text = "3"
                domain.ProcessShellCommand(ShellCommands.Command.SaveAs)
                Assert.Equal(1, shown.Count)
            Finally
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.MainView.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' A close the form's own validation refuses (Mono validates every box of the form on close and raises Closing
    ''' already cancelled) leaves the document closable: once the box holds a value in range, File > Close closes it
    ''' (asked to save the change, the user saves it).
    ''' </summary>
    <Fact>
    Public Sub Close_RefusedForAValueOutOfRange_GoesOnOnceTheValueIsMended()
        Using closer As New DialogCloser()
            Dim domain As Domain = Nothing
            Dim screen As BaseController = Open47(domain, closer, New List(Of String))
            Dim main As Form = domain.MainView
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "close47.bstx")
            Try
                ' A file made with an earlier default holds Pickup 12, below its range.
                domain.SaveSetting("_47.Pickup", "12")
                screen.UpdateViewControls()
                domain.Dac.SettingsFileData.Settings.DataDirty = False
                domain.ProcessShellCommand(ShellCommands.Command.Close)
                Pump(500)
                Assert.False(main.IsDisposed)

                Dim pickup As Control = Find(Of Control)(Find(Of Control)(screen, "Pickup"), "uiTextBox")
                pickup.Focus()
                pickup.Text = "70"
                closer.FileName = file
                domain.ProcessShellCommand(ShellCommands.Command.Close)
                Assert.True(WaitFor(Function() main.IsDisposed))
            Finally
                If Not main.IsDisposed Then
                    domain.Dac.SettingsFileData.Settings.DataDirty = False
                    main.Close()
                End If
                IO.File.Delete(file)
            End Try
        End Using
    End Sub

End Class
