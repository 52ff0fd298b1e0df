' Carries a finished worker's identity, typed result, any exception and an interrupted flag.
' AsyncManagerPool keys its results by Identity and reads Interrupted to decide whether dependent
' workers are stopped or started.
Namespace Events
    Public Class WorkerDoneEventArgs(Of TResultType)
        Inherits BaseEventArgs

        Private aResult As TResultType
        Public ReadOnly Property Result() As TResultType
            Get
                Return aResult
            End Get
        End Property

        Private aException As System.Exception
        Public ReadOnly Property Exception() As System.Exception
            Get
                Return aException
            End Get
        End Property

        Private aInterrupted As Boolean
        Public ReadOnly Property Interrupted() As Boolean
            Get
                Return aInterrupted
            End Get
        End Property

        Public Sub New(ByVal identity As String, ByVal result As TResultType, ByVal exception As System.Exception, ByVal interrupted As Boolean)
            MyBase.New(identity)

            ' A Nothing result is skipped, which leaves the field at its default of Nothing for
            ' reference types. The stored value therefore matches the argument either way.
            If Not result Is Nothing Then
                aResult = result
            End If

            If Not exception Is Nothing Then
                aException = exception
            End If

            aInterrupted = interrupted

        End Sub
    End Class
End Namespace
