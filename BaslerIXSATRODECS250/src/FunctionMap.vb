''' <summary>
''' Maps names to parameterless handlers so that code can invoke a handler by its name.
''' </summary>
Public Class FunctionMap

    Public EventMap As New Dictionary(Of String, FuncMapDelegate)
    Public Delegate Sub FuncMapDelegate()

    Public Sub Add(name As String, fn As FuncMapDelegate)
        ' A duplicate name keeps the first handler and shows a message box; CallFunction silently
        ' ignores unknown names.
        If Not EventMap.ContainsKey(name) Then
            EventMap.Add(name, fn)
        Else
            MsgBox(String.Format("Function Map Error: key {0} already exists", name))
        End If
    End Sub

    Public Sub CallFunction(name As String)
        If EventMap.ContainsKey(name) Then
            EventMap(name).Invoke()
        End If
    End Sub
End Class
