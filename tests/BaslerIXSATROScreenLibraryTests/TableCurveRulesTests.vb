Imports System.IO
Imports ZedGraph

''' <summary>
''' User-defined inverse-time table curves (_51CurveRules): overcurrent, overvoltage and
''' undervoltage pickup and reset tables kept as X and Y lists per table number.
''' </summary>
Public Class TableCurveRulesTests
    Implements IDisposable

    ''' <summary>A device whose curve screens limit each table's axes (ICustomCurveApp).</summary>
    Private Class RangedDomain
        Inherits TestDomain
        Implements ICustomCurveApp

        Public Sub New(ByVal databaseFile As String)
            MyBase.New(databaseFile)
        End Sub

        ' Overvoltage reset table 2: X 1..10, Y 0.1..100; every other table: X and Y 0.1..1.
        Public Function GetAxisRange(tableType As ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, axisType As ICustomCurveApp.AxisEnum) As ICustomCurveApp.Range Implements ICustomCurveApp.GetAxisRange
            If tableType = ICustomCurveApp.TableCurveTypeEnum.OverVoltResetCurve AndAlso tableNum = 2 Then
                If axisType = ICustomCurveApp.AxisEnum.XAxis Then Return New ICustomCurveApp.Range With {.Minimum = 1, .Maximum = 10}
                Return New ICustomCurveApp.Range With {.Minimum = 0.1, .Maximum = 100}
            End If
            Return New ICustomCurveApp.Range With {.Minimum = 0.1, .Maximum = 1}
        End Function

        Public Function LoadCurveFromMemory(tableType As ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, tagInfo As String) As PointPairList Implements ICustomCurveApp.LoadCurveFromMemory
            Throw New NotSupportedException()
        End Function

        Public Function SendAndSaveCurve(tableType As ICustomCurveApp.TableCurveTypeEnum, tableNum As Integer, points As PointPairList, sendAndSaveDel As BaseDomain.SendAndSaveDelegate, totalPoints As Integer, invalidValue As String) As Boolean Implements ICustomCurveApp.SendAndSaveCurve
            Throw New NotSupportedException()
        End Function
    End Class

    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _database As String

    Public Sub New()
        Directory.CreateDirectory(_folder)
        _database = Path.Combine(_folder, "Test.dat")
        TestDomain.CreateDatabase(_database, {
            {"TableCurve_____1PX", "2", "TableCurve1.Pickup.X", "K1", "", "2,5,0"},
            {"TableCurve_____1PY", "2", "TableCurve1.Pickup.Y", "K2", "", "8,3,0"},
            {"TableCurve_____2RX", "2", "OverVoltTableCurve2.Reset.X", "K3", "", "0,0,0"},
            {"TableCurve_____2RY", "2", "OverVoltTableCurve2.Reset.Y", "K4", "", "0,0,0"},
            {"TableCurve_____2PX", "2", "OverVoltTableCurve2.Pickup.X", "K5", "", "4,0,0"},
            {"TableCurve_____2PY", "2", "OverVoltTableCurve2.Pickup.Y", "K6", "", "4,0,0"},
            {"General________Name", "2", "General.Name", "K7", "", "Unit"},
            {"General________Ver", "2", "AppVersionList", "K8", "", "3"},
            {"General________Style", "2", "StyleNumber.StyleNumber", "K9", "", "AB"}})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Directory.Delete(_folder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>Start keys 200 (write) and 201 (read); reset X/Y keys 202/204, pickup X/Y keys 203/205.</summary>
    Private Shared Function NewRules(ByVal app As IApplication) As _51CurveRules
        Return New _51CurveRules(app, "200", "201", "202", "203", "204", "205", 4)
    End Function

    <Fact>
    Public Sub AnOvervoltageResetTableIsSentOnTheResetKeysAndStoredUnderItsOwnNames()
        Dim domain As New TestDomain(_database)
        Dim rules = NewRules(domain)
        Dim sentKeys As ArrayList = Nothing, sentValues As ArrayList = Nothing
        Dim send As New BaseDomain.SendAndSaveDelegate(Function(values, keys, saveToMemory, whileNotLive)
                                                           sentValues = values
                                                           sentKeys = keys
                                                           Return True
                                                       End Function)
        Dim curve As New PointPairList()
        curve.Add(1.5, 50)
        curve.Add(4, 2.5)

        Assert.True(rules.SendAndSave51Curve(2, True, curve, send, 3, "0", ICustomCurveApp.TimeCurveTypeEnum.OverVoltage))

        ' The table number on the write key, then reset multiples of pickup (X) and reset times (Y).
        Assert.Equal(New Object() {"200", "202", "204", "202", "204", "202", "204"}, sentKeys.ToArray())
        Assert.Equal("2", sentValues(0))
        Assert.Equal("1.5,4,0", domain.GetSettingValue("OverVoltTableCurve2.Reset.X"))
        Assert.Equal("50,2.5,0", domain.GetSettingValue("OverVoltTableCurve2.Reset.Y"))
        ' The pickup half of the same table is another setting.
        Assert.Equal("4,0,0", domain.GetSettingValue("OverVoltTableCurve2.Pickup.X"))

        ' Read back: the unused (0, 0) slot is left off, each point tagged for the graph.
        Dim back = rules.Load51CurveFromMemory(2, True, "R", ICustomCurveApp.TimeCurveTypeEnum.OverVoltage)
        Assert.Equal(New Double() {1.5, 4}, back.Select(Function(p) p.X).ToArray())
        Assert.Equal("R", back(1).Tag)
        ' Overcurrent tables keep the plain TableCurve names.
        Assert.Equal(New Double() {8, 3}, rules.Load51CurveFromMemory(1, False, "P").Select(Function(p) p.Y).ToArray())
    End Sub

    <Fact>
    Public Sub PointsOutsideTheTablesAxisRangesAreNotLoaded()
        Dim domain As New RangedDomain(_database)
        domain.SaveSetting("OverVoltTableCurve2.Reset.X", "0.5,2,9,12")
        domain.SaveSetting("OverVoltTableCurve2.Reset.Y", "5,100,0.05,5")
        Dim rules = NewRules(domain)
        ' Only (2, 100) lies within X 1..10 and Y 0.1..100 (both bounds inclusive).
        Dim ppl = rules.Load51CurveFromMemory(2, True, "R", ICustomCurveApp.TimeCurveTypeEnum.OverVoltage)
        Assert.Equal(1, ppl.Count)
        Assert.Equal(2.0, ppl(0).X)
        ' The pickup half is checked against its own table's range (0.1..1 here): (4, 4) and the unused (0, 0) slots are out.
        Assert.Empty(rules.Load51CurveFromMemory(2, False, "P", ICustomCurveApp.TimeCurveTypeEnum.OverVoltage))
    End Sub

End Class
