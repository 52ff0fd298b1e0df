Imports System.IO
Imports ZedGraph

''' <summary>
''' Thermal curves kept in the settings (ThermalCurveRules): read from their X and Y lists, and
''' sent to the device and stored back as the curve screen saves them.
''' </summary>
Public Class CurveRulesTests
    Implements IDisposable

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _domain As TestDomain
    Private ReadOnly _rules As ThermalCurveRules

    Public Sub New()
        Directory.CreateDirectory(_folder)
        Dim database As String = Path.Combine(_folder, "Test.dat")
        ' The X and Y lists of thermal curve A and a device name.
        TestDomain.CreateDatabase(database, {
            {"Thermal________AX", "2", "ThermalCurve.CurveA.X", "K1", "", "1,2,0"},
            {"Thermal________AY", "2", "ThermalCurve.CurveA.Y", "K2", "", "10,5,0"},
            {"General________Name", "2", "General.Name", "K3", "", "Unit"},
            {"General________Ver", "2", "AppVersionList", "K4", "", "3"},
            {"General________Style", "2", "StyleNumber.StyleNumber", "K5", "", "AB"}})
        _domain = New TestDomain(database)
        ' Selection keys 100 (write) and 101 (read), point keys 102 (X) and 103 (Y), one curve.
        _rules = New ThermalCurveRules(_domain, "100", "101", "102", "103", 1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    <Fact>
    Public Sub ACurveIsReadFromItsListsWithoutTheUnusedPoints()
        ' Stored as X "1,2,0" and Y "10,5,0": the (0, 0) slot is unused.
        Dim ppl As PointPairList = _rules.LoadThermalCurveFromMemory(1, "A")
        Assert.Equal(2, ppl.Count)
        Assert.Equal(New Double() {1, 2}, ppl.Select(Function(p) p.X).ToArray())
        Assert.Equal(New Double() {10, 5}, ppl.Select(Function(p) p.Y).ToArray())
        Assert.Equal("A", ppl(0).Tag)
    End Sub

    <Fact>
    Public Sub ASavedCurveIsSentAfterItsSelectionAndStoredPaddedToItsLength()
        Dim sentKeys As ArrayList = Nothing, sentValues As ArrayList = Nothing
        Dim send As New BaseDomain.SendAndSaveDelegate(Function(values, keys, saveToMemory, whileNotLive)
                                                           sentValues = values
                                                           sentKeys = keys
                                                           Return True
                                                       End Function)
        Dim curve As New PointPairList()
        curve.Add(1.5, 20)
        curve.Add(3, 8)
        curve.Add(6, 2.5)

        Assert.True(_rules.SendAndSaveThermalCurve(1, curve, send, 4, "0"))

        ' The selection first, then the X/Y pairs; the fourth slot is sent as unused.
        Assert.Equal(New Object() {"100", "102", "103", "102", "103", "102", "103", "102", "103"}, sentKeys.ToArray())
        Assert.Equal("1", sentValues(0))
        Assert.Equal(CDbl(6), CDbl(sentValues(5)))
        Assert.Equal("0", sentValues(7))
        Assert.Equal("1.5,3,6,0", _domain.GetSettingValue("ThermalCurve.CurveA.X"))
        Assert.Equal("20,8,2.5,0", _domain.GetSettingValue("ThermalCurve.CurveA.Y"))

        ' Read back as the screen loads it.
        Assert.Equal(3, _rules.LoadThermalCurveFromMemory(1, "A").Count)
    End Sub

    <Fact>
    Public Sub ACurveTheDeviceRefusesIsNotStored()
        Dim send As New BaseDomain.SendAndSaveDelegate(Function(values, keys, saveToMemory, whileNotLive) False)
        Dim curve As New PointPairList()
        curve.Add(4, 4)
        Assert.False(_rules.SendAndSaveThermalCurve(1, curve, send, 2, "0"))
        Assert.Equal("1,2,0", _domain.GetSettingValue("ThermalCurve.CurveA.X"))
    End Sub

End Class
