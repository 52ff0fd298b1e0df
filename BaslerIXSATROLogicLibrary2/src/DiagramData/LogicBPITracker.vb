' Issues consecutive integers from a settable starting number, storing the last one handed out so
' the next call can step past it. Reset rewinds the sequence to the stored start or to a one-off
' start value.
Namespace DiagramData

    <Serializable()>
    Public Class LogicBPITracker

        Private _bpiStartingNumber As Integer
        Private _LastBPIUsed As Integer

        Public ReadOnly Property BPIStartingNumber() As Integer
            Get
                Return _bpiStartingNumber
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets the last BPI used.
        ''' </summary>
        Public Property LastBPIUsed() As Integer
            Get
                Return _LastBPIUsed
            End Get
            Set(ByVal value As Integer)
                _LastBPIUsed = value
            End Set
        End Property

        Public Sub New(ByVal bpiStartingNumber As Integer)
            _bpiStartingNumber = bpiStartingNumber

            ' The counter starts one below the start so that the first GetBPINumber returns the
            ' start itself; a start of 100 yields 100.
            LastBPIUsed = _bpiStartingNumber - 1
        End Sub

        Public Function GetBPINumber() As Integer
            LastBPIUsed += 1

            Return LastBPIUsed
        End Function

        Public Sub ResetBPINumber(Optional ByVal tempStartingNumber As Integer = -1)
            ' -1 means "no temporary start", so passing -1 resets to BPIStartingNumber.
            If (tempStartingNumber = -1) Then
                LastBPIUsed = BPIStartingNumber - 1
            Else
                LastBPIUsed = tempStartingNumber - 1
            End If
        End Sub

        Public Sub ResetStartingBPINumber(ByVal newStartingValue As Integer)
            ' LastBPIUsed is left as is, so the new start takes effect only after ResetBPINumber.
            _bpiStartingNumber = newStartingValue
        End Sub

    End Class

End Namespace
