' Smooths point Y values with a first-order low-pass filter: SetFilter turns a cutoff frequency
' into the weight alpha, and FilterPoints applies ApplyFilter in place along the list.
Imports Basler.Utilities

'Filter the input Y values
Friend Class TCFilter

    Private alpha As Single = 0

    Public Property SampleRate() As Single

    Public Sub New(ByVal samprate As Single)
        SampleRate = samprate
    End Sub


    'Set the filter with the given filter frequency
    Public Sub SetFilter(ByVal newFilterValue As Single)
        Dim FilterFreq As Single = newFilterValue
        ' A zero frequency makes alpha 0, so ApplyFilter returns CurrentValue unchanged, and the
        ' division below is skipped.
        If FilterFreq = 0 Then
            alpha = 0
        Else
            Dim samprate As Single = SampleRate
            Dim RC As Single = CSng(1.0 / FilterFreq / (2 * Math.PI))
            alpha = CSng(Math.Exp(-samprate / RC))
        End If
    End Sub

    Public Function ApplyFilter(ByVal PreviousValue As Double, _
            ByVal CurrentValue As Double) As Double
        Return (1 - alpha) * CurrentValue + alpha * PreviousValue
    End Function

    Public Sub FilterPoints(ByVal pts As List(Of ZGphPoint))
        ' Starts at 1 because the first point has no predecessor; pts(i - 1).Y is already
        ' filtered, so smoothing carries forward.
        For i As Integer = 1 To pts.Count - 1
            pts(i).Y = CSng(Me.ApplyFilter(pts(i - 1).Y, pts(i).Y))
        Next
    End Sub

End Class
