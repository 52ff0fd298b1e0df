Imports System.ComponentModel

''' <summary>
''' Passed to a controller's ControlValidating: Cancel refuses the value (the error is shown when
''' ShowErrorMessage is set); SendAndSaveData False keeps an accepted value from being sent and saved.
''' </summary>
Public Class ValidatingEventArgs
    Inherits CancelEventArgs

    Public Property SendAndSaveData As Boolean = True
    Public Property ShowErrorMessage As Boolean = True
    Public Property ErrorMessage As String = String.Empty
End Class
