Imports System.Resources
Imports System.Reflection

Module MLString
    ' purpose: This module contains the instance and functions used for looking up
    ' multi-language strings
    Public ResMgr As New ResourceManager(ml_Resource_Name, _
                                         Assembly.GetExecutingAssembly)

    Private Function ml_Resource_Name() As String
        ' The base name is the assembly name with spaces and hyphens turned into underscores.
        Dim resourceName As String = [Assembly].GetExecutingAssembly().GetName().Name
        resourceName = resourceName.Replace(" "c, "_"c)
        resourceName = resourceName.Replace("-"c, "_"c)
        Return String.Format("{0}.MultiLang", resourceName)
    End Function

    'Functional alternative to the static MyResourceManager.GetString.
    Public Function ml_string(ByVal stringID As Integer, Optional ByVal text As String = "") As String
        Dim msg As String = Nothing
        Try
            ' Keys are the ID with an underscore prefix. A missing key or table falls back to the
            ' caller's text.
            msg = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            msg = text
        End Try
        If msg Is Nothing Then msg = text
        Return msg
    End Function
End Module
