Imports System.Resources
Imports System.Reflection

Module MLString
    ' purpose: This module contains the instance and functions used for looking up
    ' multi-language strings
    Public ResMgr As New ResourceManager(ml_Resource_Name, _
                                         Assembly.GetExecutingAssembly)

    Public SupportedCultures() As String = {"zh-CHS", "en", "es", "en-JM", "de"}
    Private RootNamespace As String = "Basler.IXSATRO.LogicLibrary"

    Private Function ml_Resource_Name() As String
        ' Purpose: return a resource name given a resource file name

        Dim asm As [Assembly] = [Assembly].GetExecutingAssembly()
        ' The base name is the assembly name with spaces and hyphens turned into underscores. For
        ' example, "Logic-Lib X" gives "Logic_Lib_X.MultiLang".
        Dim resourceName As String = asm.GetName().Name
        '' Put any characters in the resource name that should be converted to "_" here.
        resourceName = resourceName.Replace(" "c, "_"c)
        resourceName = resourceName.Replace("-"c, "_"c)
        ml_resource_name = String.Format("{0}.MultiLang", resourceName)

    End Function
    '
    'Functional alternative to the static MyResourceManager.GetString.
    Public Function ml_string(ByVal stringID As Integer, Optional ByVal text As String = "") As String
        Dim msg As String = Nothing
        Try
            ' Keys are the ID with an underscore prefix, so 346 looks up "_346". A missing key or
            ' a failed lookup falls back to the caller's text.
            msg = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            msg = text
        End Try
        If msg Is Nothing Then msg = text
        ml_string = msg

    End Function
    '
    'Functional alternative to the static MyResourceManager.GetString.
    Public Function ml_resource(ByVal StringID As Integer) As String
        Dim msg As String = Nothing
        Try
            ' Unlike ml_string, this falls back to an empty string rather than default text.
            msg = ResMgr.GetString(String.Format("_{0}", StringID))
        Catch ex As Exception
            msg = String.Empty
        End Try
        If msg Is Nothing Then msg = String.Empty
        ml_resource = msg

    End Function
End Module
