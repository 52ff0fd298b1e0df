' Stretches six connector lines so that each fills the gap between a pair of other lines, leaving
' 2 units clear at both ends.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class _79View
    Inherits BaseSettingsView


    Public Sub UpdateLines()

        ' For example, if BaslerLine1.Left is 10 and BaslerLine2.Left is 50, then BaslerLine12
        ' starts at 12 and is 36 wide, so it ends at 48.
        BaslerLine12.Left = BaslerLine1.Left + 2
        BaslerLine12.Width = BaslerLine2.Left - BaslerLine1.Left - 4

        BaslerLine11.Left = BaslerLine2.Left + 2
        BaslerLine11.Width = BaslerLine3.Left - BaslerLine2.Left - 4

        BaslerLine6.Left = BaslerLine3.Left + 2
        BaslerLine6.Width = BaslerLine4.Left - BaslerLine3.Left - 4

        BaslerLine10.Left = BaslerLine4.Left + 2
        BaslerLine10.Width = BaslerLine5.Left - BaslerLine4.Left - 4

        ' The same rule is applied here to the pairs BaslerLine13 to BaslerLine14 and BaslerLine9
        ' to BaslerLine8.
        BaslerLine15.Left = BaslerLine13.Left + 2
        BaslerLine15.Width = BaslerLine14.Left - BaslerLine13.Left - 4

        BaslerLine7.Left = BaslerLine9.Left + 2
        BaslerLine7.Width = BaslerLine8.Left - BaslerLine9.Left - 4

    End Sub

End Class
