''' <summary>
''' Looks up localized strings by numeric ID through one shared resource manager. Both lookups build
''' the same key and differ only in their fallback when the key is missing or the lookup throws.
''' </summary>
Module MLString

    Public ResMgr As New Resources.ResourceManager(ml_Resource_Name, System.Reflection.Assembly.GetExecutingAssembly())
    Public SupportedCultures() As String = {"zh-CHS", "de", "en", "es", "fr", "ru", "en-JM"}
    Private RootNamespace As String = "Basler.IXSATRO.DGC_2020HD"

    Private Function ml_Resource_Name() As String

        Dim assembly_name As String = Reflection.Assembly.GetExecutingAssembly.GetName.Name
        ' Spaces and hyphens become underscores, so an assembly named "My-App 1" gives the
        ' resource name "My_App_1.MultiLang".
        assembly_name = assembly_name.Replace(" "c, "_"c)
        assembly_name = assembly_name.Replace("-"c, "_"c)
        Dim resource_Name As String = String.Format("{0}.MultiLang", assembly_name)
        Return resource_Name
    End Function
    Public Function ml_string(ByVal stringID As Integer, ByVal Optional text As String = "") As String
        Dim st As String = Nothing
        Try
            ' Keys are the ID prefixed with an underscore, so ID 42 is looked up as "_42".
            st = MLString.ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As System.Exception
            st = text
        End Try
        ' A missing key returns Nothing rather than throwing, so the caller's text is used in that
        ' case too.
        If st Is Nothing Then
            st = text
        End If
        Return st
    End Function
    Public Function ml_resource(ByVal StringID As Integer) As String
        'String resources should be referenced thru this function.
        Dim ml_str As String = Nothing
        Try
            ml_str = MLString.ResMgr.GetString(String.Format("_{0}", StringID))
        Catch ex As System.Exception
            ' Callers of this function get an empty string, never Nothing.
            ml_str = String.Empty
        End Try
        If ml_str Is Nothing Then
            ml_str = String.Empty
        End If
        Return ml_str
    End Function
End Module
