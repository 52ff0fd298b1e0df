' Tests that the compatible logic version comes from a rules object's logic CC value, using a
' subclass that shifts that value by one. It also tests that the main window has an icon and that
' its dock panels accept docked content once their themes are set.
Imports WeifenLuo.WinFormsUI.Docking

''' <summary>Rules whose logic CC value differs from the CC version, as a plug-in's does.</summary>
Friend Class OffsetLogicRules
    Inherits TestRules

    Public Overrides Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
        ' Returns one below the CC version, so 7 gives 6, which lets the test tell this value
        ' apart from the CC version itself.
        Return activeCCVersion - 1
    End Function
End Class

Public Class CompatibleLogicTests

    <Fact>
    Public Sub TheLogicVersionFollowsThePlugInsLogicCCValue_OrIsTheCCVersionItself()
        ' Casting to ICustomAppRules calls the interface member: the offset rules are expected to
        ' give 6 for 7, and plain TestRules the CC version 7 unchanged.
        Assert.Equal(6, CType(New OffsetLogicRules, Basler.DeviceLibrary.ICustomAppRules).GetCompatibleLogicVersion(7))
        Assert.Equal(7, CType(New TestRules, Basler.DeviceLibrary.ICustomAppRules).GetCompatibleLogicVersion(7))
    End Sub

End Class

Public Class MainWindowTests

    <Fact>
    Public Sub TheMainWindowHasItsIcon_AndItsDockPanelsShowContentWithTheirSkins()
        Using view As New MainMDIView
            Assert.NotNull(view.Icon)
            ' What the main controller does on start-up, through the panels' themes.
            view.uiMeteringDockPanel.Theme.Extender.FloatWindowFactory = New FloatWindowFactory
            view.uiSettingsDockPanel.Theme.Skin.DockPaneStripSkin.TextFont = SystemFonts.DefaultFont
            view.Show()
            Using content As New DockContent
                ' Docking as a document ties the content to the metering panel, which the two
                ' assertions then check along with its visibility.
                content.Show(view.uiMeteringDockPanel, DockState.Document)
                Assert.Same(view.uiMeteringDockPanel, content.DockPanel)
                Assert.True(content.Visible)
            End Using
        End Using
    End Sub

End Class
