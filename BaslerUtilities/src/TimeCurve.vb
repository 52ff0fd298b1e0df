' Generates time-versus-multiple curve points for plotting as a ZedGraph PointPairList, using a
' set of curve constants, a time dial and CurveType flags. GetCurvePoints checks the flags, then
' sends pickup requests to GetPickupCurvePoints and reset requests to GetResetCurvePoints. Each of
' these steps the multiple m in log-spaced increments away from 1 until ContinuePickup or
' ContinueReset says to stop, and clamps every time through CheckTLimit. Errors are logged, and
' the points gathered so far are returned.
Imports ZedGraph

Public Class TimeCurve

    ''' <summary>
    ''' Fields a, b, c, n, k and q feed the pickup formula, k alone feeds the _46 curve, and r feeds
    ''' only the reset formula.
    ''' </summary>
    Public Class DefaultCurve
        ' Properties for default time curves
        Public a, b, c, n, r, k, q As Double

        Public Sub New(ByVal newA As Double, ByVal newB As Double, ByVal newC As Double, ByVal newN As Double,
                       ByVal newK As Double, ByVal newR As Double, Optional ByVal newQ As Double = 1.0R)
            a = newA
            b = newB
            c = newC
            r = newR
            n = newN
            k = newK
            q = newQ
        End Sub
    End Class

    ''' <summary>
    ''' Pickup and Reset choose the curve, and Over, Under and _46 choose its side. Many names are
    ''' aliases with equal values; for example, UndervoltageU1, Element27_Pickup and PickupUnder are
    ''' all 9. Selectable_Voltage_Curve_Shape carries none of these bits, so GetCurvePoints rejects
    ''' it unless it is combined with them.
    ''' </summary>
    <Flags>
    Public Enum CurveType
        None = 0
        Pickup = 1
        Reset = 2
        Over = 4
        Under = 8
        [_46] = 16
        PickupOver = Pickup Or Over
        ResetOver = Reset Or Over
        PickupUnder = Pickup Or Under
        ResetUnder = Reset Or Under
        PickupOver46 = Pickup Or Over Or [_46]
        ' Under-voltage curves whose shape the user selects are plotted to 3.0 multiples of pickup.
        Selectable_Voltage_Curve_Shape = 32
        UndervoltageU1 = PickupUnder
        ProgrammableNotInvertedTime = PickupOver
        ' Names the BaslerIXSATRODGC2020HD 51 screen uses for the 46, 51 pickup and 51 reset curves.
        [_46Pickup] = Pickup Or [_46]
        [_51Pickup] = PickupOver
        [_51Reset] = ResetOver
        ' Names BaslerIXSATROBE111's 27X, 59 and 59X screens use.
        Element27_Pickup = PickupUnder
        Element27_Reset = ResetUnder
        PUCurve = PickupOver
        DOCurve = ResetOver
        Curve_PickupTime59x = PickupOver
        Curve_ResetTime59x = ResetOver
    End Enum

    Private Shared log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.Utilities.TimeCurve")

    Public Shared Function GetCurvePoints(curveConsts As DefaultCurve, timeDial As Double, curveKind As CurveType,
                                          Optional isInstantResetTime As Boolean = False, Optional iNom As Double = 0.0R,
                                          Optional mLimit As Double = -1, Optional maxT As Double = -1,
                                          Optional minT As Double = -1) As PointPairList

        ' At least one of Pickup or Reset is needed, plus one of Over, Under or _46. When both
        ' Pickup and Reset are set, the pickup curve is produced.
        If (Not curveKind.HasFlag(CurveType.Pickup) AndAlso Not curveKind.HasFlag(CurveType.Reset)) _
            OrElse (Not curveKind.HasFlag(CurveType.Over) AndAlso Not curveKind.HasFlag(CurveType.Under) AndAlso Not curveKind.HasFlag(CurveType._46)) Then

            Throw New InvalidOperationException("Either Pickup or Reset and Over, Under or _46 flag must be set.")
        Else
            If curveKind.HasFlag(CurveType.Pickup) Then
                Return GetPickupCurvePoints(curveConsts, timeDial, curveKind, iNom, mLimit, maxT, minT)
            Else
                Return GetResetCurvePoints(curveConsts, timeDial, curveKind, isInstantResetTime, mLimit, maxT, minT)
            End If
        End If

    End Function

    Private Shared Function GetPickupCurvePoints(curveConsts As DefaultCurve, timeDial As Double, curveKind As CurveType, iNom As Double, mLimit As Double, maxT As Double, minT As Double) As PointPairList

        Dim pp As New PointPairList

        ' _46 takes precedence over Over and Under, and this branch ignores mLimit, maxT and minT.
        If curveKind.HasFlag(CurveType._46) Then
            ' _46 specific curve
            Try
                ' i starts at 0.02 times iNom and grows by 2.85% per step until m passes 5.1, with
                ' t = timeDial / m^2 + k. With the default iNom of 0, m is 0/0 = NaN, the loop
                ' test fails and the list stays empty.
                Dim i As Double = 0.02R * iNom
                With curveConsts
                    Dim m As Double = i / iNom
                    Dim t As Double

                    Do While m <= 5.1
                        t = timeDial * ((iNom / i) * (iNom / i)) + .k

                        ' With timeDial 10 and k 0.2, points up to about m = 0.1 come out at 1000
                        ' s or more and are dropped.
                        If (t < 1000) Then 'limit t to 1000 seconds for graph purposes
                            pp.Add(m, t)
                        End If

                        i *= 1.0285R
                        m = i / iNom
                    Loop
                End With
            Catch ex As Exception
                log.Error(ex)
            End Try
        Else
            Try
                With curveConsts

                    Dim mLog As Double ' m is right on the TCC axis
                    Dim vDenom As Double
                    Dim logDelta As Double
                    ' The first point sits just off 1 on the side the curve runs (1.001 for over,
                    ' 0.999 for under). At m = 1 with c = 1, the term m^n - c would be 0.
                    If curveKind.HasFlag(CurveType.Over) Then
                        mLog = 1.001
                        vDenom = (mLog ^ .n - .c) ^ .q
                        logDelta = 1 / 1000
                    Else
                        mLog = 0.999
                        vDenom = (.c - mLog ^ .n) ^ .q
                        logDelta = -1 / 1000
                    End If

                    ' Later points use m = 10^(j/1000), with j stepping by one, giving 1000 points
                    ' per decade. With the default limits, over curves run to 40 (about 1600
                    ' points) and under curves down to 0.1 (about 1000 points).
                    Dim mLogExp As Double = logDelta
                    Dim a As Double = .a * timeDial
                    ' The time dial scales a and b, while k is added unscaled: t = a*TD / (m^n -
                    ' c)^q + b*TD + k.
                    Dim b As Double = .b * timeDial + .k

                    Dim t = a / vDenom + b
                    CheckTLimit(t, maxT, minT)
                    pp.Add(mLog, t)

                    mLog = 10 ^ mLogExp
                    Do While ContinuePickup(curveKind, mLog, mLimit)
                        If curveKind.HasFlag(CurveType.Over) Then
                            vDenom = (mLog ^ .n - .c) ^ .q
                        Else
                            vDenom = (.c - mLog ^ .n) ^ .q
                        End If
                        t = a / vDenom + b
                        CheckTLimit(t, maxT, minT)
                        pp.Add(mLog, t)

                        mLogExp += logDelta
                        mLog = 10 ^ mLogExp
                    Loop
                End With
            Catch ex As Exception
                ' A Nothing curveConsts throws on first use and ends up here, returning an empty
                ' list; after any other error, the points already added are kept.
                log.Error(ex)
            End Try
        End If

        Return pp

    End Function

    Private Shared Function ContinuePickup(curveKind As CurveType, m As Double, mLimit As Double) As Boolean
        Dim doContinue As Boolean

        If curveKind.HasFlag(CurveType.Over) Then
            ' An mLimit of -1 selects the default bound, 40 for over curves and 0.1 for under
            ' curves; any other value replaces it.
            doContinue = (m <= CDbl(IIf(mLimit = -1, 40, mLimit)))
        Else
            doContinue = (m >= CDbl(IIf(mLimit = -1, 0.1, mLimit)))
        End If

        Return doContinue

    End Function

    Private Shared Function GetResetCurvePoints(curveConsts As DefaultCurve, timeDial As Double, curveKind As CurveType, isInstantResetTime As Boolean, mLimit As Double, maxT As Double, minT As Double) As PointPairList

        Dim pp As New PointPairList

        Try

            ' Instant reset sets r to 0, which makes every t 0 before clamping, or minT for every
            ' point if minT is given.
            Dim r As Double = IIf(isInstantResetTime, 0, curveConsts.r)
            Dim vDenom, logDelta As Double
            Dim mLog As Double
            Dim mLogExp As Double
            ' Reset curves run the opposite way to pickup curves: over curves go from 0.999 down
            ' to 0.1, and under curves from 1.001 up to 40, with t = r*TD / |m^2 - 1|. For
            ' example, r 1, TD 1 and m 0.5 give 1.333 s.
            If curveKind.HasFlag(CurveType.Over) Then
                mLog = 0.999R
                vDenom = Math.Abs(mLog ^ 2 - 1)
                logDelta = -0.001
            Else
                mLog = 1.001R
                vDenom = Math.Abs(1 - mLog ^ 2)
                logDelta = 0.001
            End If

            mLogExp = logDelta
            Dim a As Double = r * timeDial
            Dim t = a / vDenom
            CheckTLimit(t, maxT, minT)
            pp.Add(mLog, t)

            mLog = 10 ^ mLogExp
            Do While ContinueReset(curveKind, mLog, mLimit)
                If curveKind.HasFlag(CurveType.Over) Then
                    vDenom = Math.Abs(mLog ^ 2 - 1)
                Else
                    vDenom = Math.Abs(1 - mLog ^ 2)
                End If
                t = a / vDenom
                CheckTLimit(t, maxT, minT)
                pp.Add(mLog, t)

                mLogExp += logDelta
                mLog = 10 ^ mLogExp
            Loop

        Catch ex As Exception
            log.Error(ex)
        End Try

        Return pp

    End Function

    ''' <summary>
    ''' Mirrors ContinuePickup with the bounds swapped, because reset over curves descend and under
    ''' curves ascend.
    ''' </summary>
    Private Shared Function ContinueReset(curveKind As CurveType, m As Double, mLimit As Double) As Boolean
        Dim doContinue As Boolean

        If curveKind.HasFlag(CurveType.Over) Then
            doContinue = (m >= CDbl(IIf(mLimit = -1, 0.1, mLimit)))
        Else
            doContinue = (m <= CDbl(IIf(mLimit = -1, 40, mLimit)))
        End If

        Return doContinue

    End Function

    ''' <summary>
    ''' A value of -1 disables either bound. maxT is applied before minT, so a larger minT wins:
    ''' maxT 10, minT 20 and t 15 give 20.
    ''' </summary>
    Private Shared Sub CheckTLimit(ByRef t As Double, maxT As Double, minT As Double)

        If maxT <> -1 AndAlso t > maxT Then
            t = maxT
        End If
        If minT <> -1 AndAlso t < minT Then
            t = minT
        End If

    End Sub

End Class
