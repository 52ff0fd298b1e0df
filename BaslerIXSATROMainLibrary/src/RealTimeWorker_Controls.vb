''
'' Simulates the capture of data threaded.
Public Class RealTimeWorker_Controls
    Inherits Basler.Utilities.RealTimeWorker

#Region " Private Members "
    Public Simulate As Boolean = False
    Public Interval As Integer = 750

    Protected _dataEx As RTDataExchange
#End Region

#Region " Construction "
    Public Sub New(ByVal dEx As RTDataExchange, _
                   Optional ByVal intervalBetweenSamples As Integer = 750, _
                   Optional ByVal simulateData As Boolean = False)
        MyBase.New()
        _dataEx = dEx
        Me.Interval = intervalBetweenSamples
        Me.Simulate = simulateData
    End Sub
#End Region

#Region " Work "
    ''' <summary>
    ''' Each pass stores a fresh value in every mapping and calls UpdateControls after each one, so
    ''' with three mappings a pass refreshes all targets three times; interruption is checked per
    ''' mapping and per pass, with Interval milliseconds of sleep between passes.
    ''' </summary>
    Protected Overrides Function DoWork(ByVal objUser As Object) As Integer
        Do While Not Me.InterruptionRequested
            For Each dt As RTData In _dataEx.RTMData
                If Me.InterruptionRequested Then Exit For

                dt.Value = GetData(dt.Key, dt)
                _dataEx.UpdateControls()
            Next

            System.Threading.Thread.Sleep(Me.Interval)
        Loop
    End Function
#End Region


    ''' <summary>
    ''' When simulating, waits 50 ms and returns a whole number from 0 to 99 as text from a Random
    ''' seeded with the current millisecond; otherwise it returns an empty string.
    ''' </summary>
    Protected Overridable Function GetData(ByVal key As Integer, ByVal data As RTData) As String
        If Me.Simulate Then
            Dim rnd As Random = New Random(Now.Millisecond)

            System.Threading.Thread.Sleep(50)

            Dim i As Integer = rnd.Next(0, 100)
            Return i.ToString
        Else
            Return ""
        End If
    End Function

End Class
