Imports System.Text.RegularExpressions

''' <summary>
''' Text shown to the user for an IStatusView.StatusMessages value.
''' </summary>
Public Class StatusUtils

    ''' <summary>
    ''' The member name split into words: "PackageUserCanceled" gives "Package User Canceled" and
    ''' "MSG_ERROR_READ_DATA" gives "MSG ERROR READ DATA".
    ''' </summary>
    Public Shared Function GetStatusMessageString(ByVal status As IStatusView.StatusMessages) As String
        Dim name As String = status.ToString().Replace("_"c, " "c)
        Return Regex.Replace(name, "(?<=[a-z])(?=[A-Z])", " ")
    End Function

End Class
