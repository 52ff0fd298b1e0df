''' <summary>
''' The status dialog that runs a job on a worker thread once it is activated.
''' </summary>
Public Class WaitViewTests

    ''' <summary>
    ''' OnActivated is protected on Form, so reflection calls it to run the activation path without
    ''' showing the dialog.
    ''' </summary>
    Private Shared Sub Activate(view As WaitView)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).
            Invoke(view, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub ASecondJobGivenToTheDialog_StartsWhenItIsActivated()
        ' The job runs on a worker thread, so the BlockingCollection lets the test wait up to 5
        ' seconds for its result.
        Using view As New WaitView, ran As New Concurrent.BlockingCollection(Of String)
            Dim job As WaitView.WaitViewDelegate = Sub(close, status, state) ran.Add(CStr(state))
            Dim done As String = Nothing
            view.Initialize("Reading", "", "", theDelegate:=job, delegateState:="first")
            Activate(view)
            Assert.True(ran.TryTake(done, 5000) AndAlso done = "first", done)

            ' The same view is initialized again with a new state, and activation is expected to
            ' start this second job too.
            view.Initialize("Reading", "", "", theDelegate:=job, delegateState:="second")
            Activate(view)
            Assert.True(ran.TryTake(done, 5000) AndAlso done = "second", done)
        End Using
    End Sub

End Class
