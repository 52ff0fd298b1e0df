''' <summary>
''' Element instance names passed to IsFunctionDisabledbyStyle with a FunctionListEnum, written as
''' the element carries them (the same text the logic and protection summary use).
''' </summary>
Public NotInheritable Class FunctionString

    Public Const _27P5 As String = "27P-5"
    Public Const _27X1 As String = "27X-1"
    Public Const _27X2 As String = "27X-2"
    Public Const _27X3 As String = "27X-3"
    Public Const _27X4 As String = "27X-4"
    Public Const _59P3 As String = "59P-3"
    Public Const _59P4 As String = "59P-4"
    Public Const _59X3 As String = "59X-3"
    Public Const _59X4 As String = "59X-4"

    Private Sub New()
    End Sub

End Class
