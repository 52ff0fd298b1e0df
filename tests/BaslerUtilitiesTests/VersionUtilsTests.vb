''' <summary>
''' Version numbers of files, firmware and devices ("major.minor.build.revision.CC").
''' </summary>
Public Class VersionUtilsTests

    <Fact>
    Public Sub VersionsCompareWithoutTheirCC()
        ' The fifth part is CC. older has build 03 against newer's 10, so it sorts first despite
        ' its larger CC of 09.
        Dim older As New VersionUtils.BaslerVersion("1.02.03.04.09")
        Dim newer As New VersionUtils.BaslerVersion("1.02.10.00.01")
        Assert.True(older.CompareTo(newer) < 0)
        Assert.True(newer.CompareTo(older) > 0)
        ' Parts compare as numbers and CC is ignored, so 1.2.3.4.1 equals 1.02.03.04.09.
        Assert.Equal(0, older.CompareTo(New VersionUtils.BaslerVersion("1.2.3.4.1")))
        Assert.Equal(9, older.ProgramCC)
    End Sub

    <Fact>
    Public Sub VersionsAreWrittenWithTwoDigitParts()
        ' Without a CC only major.minor.build is written, each part after the first padded to two
        ' digits. With a CC and True, the revision and CC follow.
        Assert.Equal("1.02.03", VersionUtils.FormatVerForBasler(New Version(1, 2, 3, 4)))
        Assert.Equal("1.02.03.04.05", VersionUtils.FormatVerForBasler(New Version(1, 2, 3, 4), 5, True))
        Assert.Equal("1.02.03", VersionUtils.FormatVerForBasler("1.02.03.04.05"))
        Assert.Equal("05", VersionUtils.ParseCCFromVersion("1.02.03.04.05"))
        Assert.Equal("", VersionUtils.ParseCCFromVersion("1.02.03.04"))
    End Sub

    <Fact>
    Public Sub OnlyWellFormedVersionsAreValid()
        Assert.True(VersionUtils.IsValidVersion("1.02.03.04.05", True))
        ' True goes with the five-part form and False with the three-part form. A single-digit
        ' part fails either way.
        Assert.False(VersionUtils.IsValidVersion("1.2.3.4.5", True))
        Assert.True(VersionUtils.IsValidVersion("1.02.03", False))
        Assert.False(VersionUtils.IsValidVersion("1.2.3", False))
    End Sub

    <Fact>
    Public Sub AVersionWithoutCCCanBeReadAndCompared()
        Dim version As New VersionUtils.BaslerVersion("1.02.03.04")
        Assert.Equal(1, version.Major)
        ' A version without CC reports ProgramCC as -1 and still compares by its four numeric
        ' parts.
        Assert.Equal(-1, version.ProgramCC)
        Assert.True(version.CompareTo(New VersionUtils.BaslerVersion("1.02.10.00.01")) < 0)
    End Sub

End Class
