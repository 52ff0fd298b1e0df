' Produces graph points on a worker thread and hands them to the mappings of an RTDataExchange in
' batches. DoWork steps an index from 0 to MaxPoints - 1 and asks GetData for the points at that
' index for every mapping, collecting them per mapping. Every SampleSize steps it writes a copy
' into each mapping's Values, calls UpdateControl, sleeps and starts a new batch. GetData yields
' simulated waveforms or nothing.
Imports Basler.Utilities

''
'' Simulates the capture of data threaded.
Public Class RealTimeWorker_Graph
    Inherits Basler.Utilities.RealTimeWorker

#Region " Private Members "
    Public SimulateDataId As Integer = 0
    Public Simulate As Boolean = False
    Public Interval As Integer = 250
    Public MaxPoints As Integer = 9999
    Public SampleSize As Integer = 10

    Protected _dataEx As RTDataExchange
#End Region

#Region " Construction "
    Public Sub New(ByVal dEx As RTDataExchange, Optional ByVal simulatedata As Boolean = False)
        MyBase.New()
        _dataEx = dEx
        Me.Simulate = simulatedata
    End Sub
    Public Sub New(ByVal dEx As RTDataExchange, _
                   ByVal maxPointsToReturn As Integer, _
                   ByVal sampleSizePerInterval As Integer, _
                   ByVal intervalBetweenSamples As Integer, _
                   Optional ByVal simulatedata As Boolean = False)
        MyBase.New()
        Me.MaxPoints = maxPointsToReturn
        Me.SampleSize = sampleSizePerInterval
        Me.Interval = intervalBetweenSamples
        Me.Simulate = simulatedata
        _dataEx = dEx
    End Sub

    ''' <summary>
    ''' DoWork reads _dataEx on every step, so this belongs after the work has stopped.
    ''' </summary>
    Public Overridable Sub Destroy()
        _dataEx = Nothing
    End Sub
#End Region

#Region " Work "
    Protected Overrides Function DoWork(ByVal objUser As Object) As Integer
        Dim data As New Dictionary(Of RTData, List(Of Basler.Utilities.ZGphPoint))
        Dim i As Integer = 0

        For i = 0 To Me.MaxPoints - 1
            If InterruptionRequested Then
                Exit For
            End If

            For Each dt As RTData In _dataEx.RTMData
                If Not data.ContainsKey(dt) Then data(dt) = New List(Of Basler.Utilities.ZGphPoint)
                data(dt).AddRange(GetData(i, dt.Key))
            Next

            ' With SampleSize 10, indexes 0 through 10 form the first batch of 11 points, pushed
            ' at 10, and later batches hold 10 points each; points gathered after the last
            ' multiple are not pushed before the loop ends, and a SampleSize of zero or less never
            ' pushes.
            If (Me.SampleSize <= 0) OrElse ((i Mod Me.SampleSize) <> 0) OrElse i = 0 Then
                Continue For
            End If

            ' Each push gets a fresh copy, so clearing data below cannot empty a list a control
            ' still holds. Each mapping gets its own list, which holds only the points of its key.
            For Each dt As RTData In _dataEx.RTMData
                If InterruptionRequested Then
                    Exit For
                End If

                Dim bkUp As New List(Of Basler.Utilities.ZGphPoint)
                Dim pts As List(Of Basler.Utilities.ZGphPoint) = Nothing
                If data.TryGetValue(dt, pts) Then bkUp.AddRange(pts)

                dt.Values = bkUp
                ' UpdateControl draws the first mapping with this key, so with duplicate keys a
                ' later mapping's Values is set but not shown.
                _dataEx.UpdateControl(dt.Key)
            Next

            ' Only push steps sleep, so the steps between pushes run without pause.
            System.Threading.Thread.Sleep(Me.Interval)

            data.Clear()
        Next
    End Function
#End Region


    ''' <summary>
    ''' The points depend only on SimulateDataId and i, each term repeating every 20 steps: the
    ''' default case at i = 5 gives sin(π/2) = 1, y = 120, point (5, 1.2); case 1 at i = 0 gives (0,
    ''' 0.7). When not simulating the list stays empty, and DataExchange then leaves the graph as
    ''' is.
    ''' </summary>
    Protected Overridable Function GetData(ByVal i As Integer, ByVal key As Integer) As List(Of Basler.Utilities.ZGphPoint)
        Dim data As New List(Of Basler.Utilities.ZGphPoint)

        If Me.Simulate Then
            Select Case Me.SimulateDataId
                Case 1
                    Dim x1 As Double = System.Convert.ToDouble(i)
                    Dim y1 As Double = (Math.Cos((CDbl(i) * Math.PI) / 10) * 50) + 20
                    data.Add(New ZGphPoint(x1, y1 / 100))
                Case 2
                    Dim x2 As Double = System.Convert.ToDouble(i)
                    Dim y2 As Double = (Math.Cos((CDbl(i) * Math.PI) / 10) * 50) + 20 + _
                                      (Math.Sin((CDbl(i) * Math.PI) / 10) * 50)
                    data.Add(New ZGphPoint(x2, y2 / 100))
                Case 3
                    Dim x3 As Double = System.Convert.ToDouble(i)
                    Dim y3 As Double = (Math.Sin((CDbl(i) * Math.PI) / 10) * 50) + 20 + _
                                      (Math.Sin((CDbl(i) * Math.PI) / 10) * 10)
                    data.Add(New ZGphPoint(x3, y3 / 100))
                Case Else
                    Dim x As Double = System.Convert.ToDouble(i)
                    Dim y As Double = (Math.Sin((CDbl(i) * Math.PI) / 10) * 50) + 70
                    data.Add(New ZGphPoint(x, y / 100))
            End Select

        End If

        Return data
    End Function

End Class
