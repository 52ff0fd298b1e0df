Imports System.Windows.Forms
Imports System.Threading

Public Class RealTimeWorker_Timer : Inherits Worker.WorkerBase(Of Object, Integer, Integer)

    Private _delay As Integer

    Public Sub New(ByVal callback As MethodInvoker, Optional ByVal delay As Integer = 0)
        MyBase.New(callback)
        _delay = delay
    End Sub

    ''' <summary>
    ''' Sleeps on the worker thread when _delay is above zero, then calls the callback given to
    ''' the constructor. The implicit return of 0 equals DoWorkStatus.Success.
    ''' </summary>
    Protected Overrides Function DoWork(objUser As Object) As Integer
        If _delay > 0 Then Thread.Sleep(_delay)
        If objUser IsNot Nothing Then DirectCast(objUser, MethodInvoker).Invoke()
    End Function

End Class
