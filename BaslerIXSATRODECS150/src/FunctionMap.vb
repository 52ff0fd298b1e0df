''' <summary>
''' Maps names to parameterless callbacks: Add stores one per name and shows a message box on a
''' duplicate, keeping the first, while CallFunction invokes the stored callback and ignores unknown
''' names.
''' </summary>
Public Class FunctionMap
    Public Delegate Sub FuncMapDelegate()
    Public EventMap As New Dictionary(Of String, FuncMapDelegate)

    Sub Add(ByVal name As String, ByVal fn As FuncMapDelegate)
        If Not EventMap.ContainsKey(name) Then
            EventMap.Add(name, fn)
        Else
            MsgBox(String.Format("Function Map Error: key {0} already exists", name))
        End If
    End Sub

    Sub CallFunction(ByVal name As String)
        If EventMap.ContainsKey(name) Then
            Dim fn As FuncMapDelegate = EventMap(name)
            fn.Invoke()
        End If
    End Sub
End Class
