Imports System.Collections.ObjectModel

''' <summary>
''' Data of SingleInstanceHandler.StartUpEvent: whether this copy is the one that runs the program,
''' and the command line of the launch (this one, or a later launch handed over to this copy).
''' </summary>
Public Class StartUpEventArgs
    Inherits EventArgs

    Public Sub New(ByVal newInstance As Boolean, ByVal args As ReadOnlyCollection(Of String))
        Me.NewInstance = newInstance
        Me.Args = If(args, New ReadOnlyCollection(Of String)(New String() {}))
    End Sub

    ''' <summary>True in the copy that starts the program; False for a later launch's arguments.</summary>
    Public ReadOnly Property NewInstance As Boolean

    Public ReadOnly Property Args As ReadOnlyCollection(Of String)

End Class
