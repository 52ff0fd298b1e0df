Imports System.Reflection
Imports System.Resources

''' <summary>
''' Multi-language strings of this plug-in, looked up as "_&lt;id&gt;" in the embedded
''' "&lt;assembly&gt;.MultiLang" resources; the inline text is returned when no translation is found.
''' </summary>
Module MLString

    Public ResMgr As ResourceManager = New ResourceManager(ml_Resource_Name(), Assembly.GetExecutingAssembly)

    Private Function ml_Resource_Name() As String
        Dim rn As String = Assembly.GetExecutingAssembly.GetName.Name
        rn = rn.Replace(" "c, "_"c)
        rn = rn.Replace("-"c, "_"c)
        Return String.Format("{0}.MultiLang", rn)
    End Function

    Public Function ml_string(ByVal stringID As Integer, Optional ByVal text As String = "") As String
        Dim result As String = Nothing
        Try
            result = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            result = text
        End Try
        If result Is Nothing Then result = text
        Return result
    End Function

End Module
