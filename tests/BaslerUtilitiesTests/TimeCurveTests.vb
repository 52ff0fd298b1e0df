''' <summary>
''' Inverse-time curves drawn on the time-current characteristic screens.
''' </summary>
Public Class TimeCurveTests

    ' t = a·TD / (m^n - c)^q + b·TD + k with a 1, b 0, c 1, n 2, k 0, r 1.
    Private ReadOnly _curve As New TimeCurve.DefaultCurve(1, 0, 1, 2, 0, 1)

    <Fact>
    Public Sub PickupOverFollowsTheFormula()
        Dim pts = TimeCurve.GetCurvePoints(_curve, 2, TimeCurve.CurveType.PickupOver)

        Assert.Equal(1.001, pts(0).X, 6)
        Assert.Equal(2 / (1.001 ^ 2 - 1), pts(0).Y, 6)
        ' Points step 0.001 decade: the 301st is at m = 10^0.301, about 2.
        Assert.Equal(2.0, pts(301).X, 2)
        Assert.Equal(2 / (pts(301).X ^ 2 - 1), pts(301).Y, 9)
        Assert.True(pts(pts.Count - 1).X <= 40)
    End Sub

    <Fact>
    Public Sub TimesAreClampedAndResetUsesR()
        Dim clamped = TimeCurve.GetCurvePoints(_curve, 2, TimeCurve.CurveType.PickupOver, maxT:=100, minT:=1)
        Assert.Equal(100, clamped(0).Y)
        Assert.Equal(1, clamped(clamped.Count - 1).Y)

        Dim reset = TimeCurve.GetCurvePoints(_curve, 1, TimeCurve.CurveType.ResetOver)
        Assert.Equal(1 / Math.Abs(0.999 ^ 2 - 1), reset(0).Y, 6)
        Assert.True(reset(1).X < reset(0).X)
        Dim instant = TimeCurve.GetCurvePoints(_curve, 1, TimeCurve.CurveType.ResetOver, isInstantResetTime:=True, minT:=0.5)
        Assert.All(instant, Sub(p) Assert.Equal(0.5, p.Y))
    End Sub

    <Fact>
    Public Sub KindWithoutDirectionIsRefused()
        Assert.Throws(Of InvalidOperationException)(Function() TimeCurve.GetCurvePoints(_curve, 1, TimeCurve.CurveType.Over))
        Assert.Throws(Of InvalidOperationException)(Function() TimeCurve.GetCurvePoints(_curve, 1, TimeCurve.CurveType.Pickup))
    End Sub

End Class
