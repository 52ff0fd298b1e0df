Imports Basler.Utilities

Friend Class PtsAnalysisUtils

#Region "Public Shared functions"

    ''' <summary>
    ''' Returns the index of the last point within the range specified by threhold of the first sampe in the points set, that is after the given xStart value
    ''' </summary>
    '''<param name="pts">the points set</param> 
    ''' <param name="xStart">start the search for the step beginning after this index in the points set</param>
    ''' <param name="threshold">the offset from the next in the pts set above which the step is considered as started </param>
    ''' <returns>the location on the curve of the beginning of the step or -1 if the begining is not detected</returns>
    ''' <remarks></remarks>
    Public Shared Function FindStepBeginning(ByVal pts As List(Of ZGphPoint), ByVal xStart As Integer, ByVal threshold As Single) As Integer
        Dim y0 As Single = pts.Item(xStart).Y
        ' The threshold is measured from the Y at xStart, not from each previous sample. The Y
        ' must be strictly above that level. An xStart outside the list throws, because this
        ' function has no Try.
        Dim y As Single = pts.Item(xStart).Y + threshold
        For index As Integer = xStart To pts.Count - 1
            If pts.Item(index).Y > y Then
                Return index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' n counts the whole requested range even when xEnd is past the last point, so the missing
    ''' points add zero. Example: 5 points of value 2 with xStart 0 and xEnd 9 give avg 1. If the
    ''' loop throws, this returns False and avg keeps the partial sum.
    ''' </summary>
    Public Shared Function GetAverage(ByVal pts As List(Of ZGphPoint), ByVal xStart As Integer, ByVal xEnd As Integer, ByRef avg As Single) As Boolean
        Try
            avg = 0
            Dim n As Integer = xEnd - xStart + 1
            For index As Integer = xStart To Math.Min(xEnd, pts.Count - 1)
                avg += pts.Item(index).Y / n
            Next
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Search for measurements for a step in the pts set, starting by searching for a drop below 90% level (Vmag).
    ''' Unless an error occured, the function always calculates the Drop
    ''' The  steady state is found only if a drop is found.
    ''' </summary>
    ''' <param name="pts"></param>
    ''' <param name="xStart">start searching from this index</param>
    ''' <param name="xSteadyState">returns the precise steady state location</param>
    '''<param name="steadyStatesampleSize">size of the filter </param>
    ''' <param name="steadyStateTolerance">tolerance for the steady state</param>
    ''' <param name="dropThreshold">the threshold below which the drop is considered as started (0.9 of Vmag for example</param>
    ''' <returns>0 for success
    ''' 1 if the drop is not found
    ''' 2 if the steady state is not found
    ''' -1 if there is an error
    ''' </returns>
    ''' <remarks></remarks>
    Public Shared Function FindStepInfoR(ByVal pts As List(Of ZGphPoint),
                                         ByVal xStart As Integer,
                                         ByRef xSteadyState As Integer, steadyStatesampleSize As Integer, ByVal steadyStateTolerance As Single, ByVal dropThreshold As Single) As Integer
        Try

            ' FindDropR moves xStart to the drop index, so the steady-state search starts there
            ' and goes backwards.
            If FindDropR(pts, xStart, dropThreshold) Then
                If FindSteadyStateR(pts, xStart, xSteadyState, steadyStatesampleSize, steadyStateTolerance) Then
                    Return 0
                Else
                    Return 2
                End If
            Else
                Return 1
            End If

        Catch ex As Exception

        End Try
        Return -1
    End Function

    Public Shared Function FindPeak(ByVal pts As List(Of ZGphPoint), ByRef xStart As Integer) As Boolean
        ' Starting at -1 means only values above -1 count. The result is False for an empty list
        ' or when every Y is -1 or less, and xStart is then left unchanged. When several points
        ' share the maximum, the first one wins.
        Dim y As Single = -1
        Dim idx As Integer
        For Each p As ZGphPoint In pts
            If p.Y > y Then
                y = p.Y
                xStart = idx
            End If
            idx += 1
        Next
        Return y > -1
    End Function

    Public Shared Function FindDropR(ByVal pts As List(Of ZGphPoint), ByRef xStart As Integer, dropThreshold As Single) As Boolean
        Dim y0 As Single = pts.Item(xStart).Y
        ' This searches backwards toward index 0 against an absolute level. xStart changes only
        ' when a drop is found.
        For index As Integer = xStart To 0 Step -1
            If pts.Item(index).Y < dropThreshold Then
                xStart = index
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Private Shared functons"

    Private Shared Function FindSteadyStateR(ByVal pts As List(Of ZGphPoint), ByRef xStart As Integer, ByRef xSteadyState As Integer, ByVal sampleSize As Integer, ByVal steadyStateTolerance As Single) As Boolean
        Try

            'find the next location at which the curve is stable (constant  within some limits for several samples)
            For index As Integer = xStart To 0 Step -1
                Dim up As Single = pts.Item(index).Y + steadyStateTolerance
                Dim down As Single = pts.Item(index).Y - steadyStateTolerance
                Dim count As Integer = 0
                ' The window is sampleSize points ending at index and going backwards, inside an
                ' open band. Near index 0 the window is cut short, so it can never succeed there.
                ' Example: sampleSize 5 at index 3 checks only 4 points.
                For j As Integer = index To Math.Max(index - sampleSize + 1, 0) Step -1
                    If pts.Item(j).Y < up AndAlso pts.Item(j).Y > down Then
                        count += 1
                    End If
                Next
                If count = sampleSize Then
                    xSteadyState = index
                    Return True
                End If
            Next
        Catch ex As Exception

        End Try

        Return False
    End Function

#End Region

End Class
