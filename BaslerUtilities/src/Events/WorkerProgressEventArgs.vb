' Carries a worker identity plus a progress payload of any type. AsyncManagerPool receives these
' through its overridable WorkerProgress, which does nothing unless overridden.
Namespace Events
    Public Class WorkerProgressEventArgs(Of TProgressType)
        Inherits BaseEventArgs

        Private aProgressData As TProgressType
        Public ReadOnly Property ProgressData() As TProgressType
            Get
                Return aProgressData
            End Get
        End Property

        Public Sub New(ByVal identity As String, ByVal progressData As TProgressType)
            MyBase.New(identity)

            If Not progressData Is Nothing Then
                aProgressData = progressData
            End If

        End Sub
    End Class
End Namespace
