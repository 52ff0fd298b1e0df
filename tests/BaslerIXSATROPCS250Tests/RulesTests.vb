''' <summary>
''' The rules the PCS-250 jobs rest on: the power-factor setpoint band, the style-number merge on upgrade,
''' the inverter log's reading and grouping.
''' </summary>
Public Class RulesTests

    Private Shared Function Band(lowerMin As Single, lowerMax As Single, upperMin As Single, upperMax As Single) As PviPfController.PFRange
        Dim r As New PviPfController.PFRange
        r.LowerBand.Min = lowerMin : r.LowerBand.Max = lowerMax
        r.UpperBand.Min = upperMin : r.UpperBand.Max = upperMax
        Return r
    End Function

    <Fact>
    Public Sub PFBand_PlacesValuesInTheLowerBandTheUpperBandTheGapOrOutside()
        ' Lower band -1 to -0.8 (lagging), upper band 0.8 to 1 (leading), as the setpoint limits give them.
        Dim r = Band(-1, -0.8F, 0.8F, 1)
        Assert.Equal(0, r.GetBandType(-0.9))
        Assert.Equal(1, r.GetBandType(0.95))
        Assert.Equal(-1, r.GetBandType(0))
        Assert.Equal(-2, r.GetBandType(1.5))
        ' The band edges, widened from Single, still count as inside.
        Assert.Equal(0, r.GetBandType(-0.8))
        Assert.Equal(1, r.GetBandType(0.8))
    End Sub

    <Fact>
    Public Sub StyleMerge_OnUpgrade_TakesTheUpgradeOptionsAndKeepsTheDeviceOnes()
        Dim rules As New AppRules
        Dim newStyle As String = Nothing
        ' A CC01 device style (19 characters) against a CC02 upgrade style that sets only the communication option.
        Assert.True(rules.GenerateUpdatedStyleNumber("PCS-250-U1511AN1E00", "PCS-250-*******3*****",
                                                     New VersionUtils.BaslerVersion(New Version(1, 0, 1, 0), 5),
                                                     New VersionUtils.BaslerVersion(New Version(1, 0, 2, 0), 2), newStyle))
        Assert.Equal("PCS-250-U1511AN3EE000", newStyle)

        ' A CC01 device gets the CC01 form back (one character fewer than CC05, two fewer than CC02-CC04).
        newStyle = Nothing
        Assert.True(rules.GenerateUpdatedStyleNumber("PCS-250-U1511AN1E00", "PCS-250-*******3*****",
                                                     New VersionUtils.BaslerVersion(New Version(1, 0, 1, 0), 1),
                                                     New VersionUtils.BaslerVersion(New Version(1, 0, 2, 0), 2), newStyle))
        Assert.Equal("PCS-250-U1511AN3E00", newStyle)
    End Sub

    <Fact>
    Public Sub StyleMerge_RefusesNewerUpgradeFilesAndShortStyles()
        Dim rules As New AppRules
        Dim newStyle As String = Nothing
        Dim device As New VersionUtils.BaslerVersion(New Version(1, 0, 1, 0), 1)
        Assert.False(rules.GenerateUpdatedStyleNumber("PCS-250-U1511AN1E00", "PCS-250-*******3*****", device,
                                                      New VersionUtils.BaslerVersion(New Version(1, 0, 3, 0), 3), newStyle))
        Assert.False(rules.GenerateUpdatedStyleNumber("PCS-250-U1511", "PCS-250-*******3*****", device,
                                                      New VersionUtils.BaslerVersion(New Version(1, 0, 2, 0), 2), newStyle))
    End Sub

    <Fact>
    Public Sub InverterLog_ReadsTheRecordsAndGroupsThemPerHourOrPerDay()
        Dim records = InverterLogController.ParseLog({"2026-06-01 09:15:00,2.5,0", "not a record", "2026-06-01 09:45:00,1.5,3",
                                                      "2026-06-03 10:00:00,4,0"})
        Assert.Equal(3, records.Count)
        Assert.Equal(3, records(1).ErrorCode)

        Assert.Equal({#6/1/2026#, #6/3/2026#}, InverterLogController.GetPeriods(records, True).ToArray())
        ' Weeks start on Sunday: 2026-06-01 is a Monday.
        Assert.Equal({#5/31/2026#}, InverterLogController.GetPeriods(records, False).ToArray())

        Dim daily As DataTable = InverterLogController.BuildTable(records, True)
        Assert.Equal(#6/1/2026 9:00:00 AM#, daily.Rows(1)("Time"))
        Dim weekly As DataTable = InverterLogController.BuildTable(records, False)
        Assert.Equal(#6/3/2026#, weekly.Rows(2)("Time"))
    End Sub

End Class
