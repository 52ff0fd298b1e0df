Imports System.Resources
Imports System.Reflection

Module MLString

    ' Multilanguage support: Resource Manager, Resource File...etc
    Public ResMgr As ResourceManager = New ResourceManager(ml_Resource_Name, _
                                                                Assembly.GetExecutingAssembly())

    Public SupportedCultures() As String = {"zh-CHS", "en", "es", "en-JM", "de"}

    Dim RootNamespace As String = "Basler.Communications"

    ''' <summary>
    ''' Builds the resource base name from the assembly name with spaces and hyphens turned into
    ''' underscores, e.g. an assembly "My Lib-2" gives "My_Lib_2.MultiLang"; ResMgr is built from it
    ''' when the module is first used.
    ''' </summary>
    Private Function ml_Resource_Name() As String
        ' Reads the current assembly name so it can determine the
        ' namespace prefix.
        Dim asm As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim namespacePrefix As String = asm.GetName.Name
        ' Changes spaces to underscores so the namespace matches the namespace
        ' that'll be generated when a class library's resource file is added
        ' to it.
        namespacePrefix = namespacePrefix.Replace(" "c, "_"c)
        namespacePrefix = namespacePrefix.Replace("-"c, "_"c)
        ' Generate prefix name.
        ml_Resource_Name = String.Format("{0}.MultiLang", namespacePrefix)

    End Function

    ''' <summary>
    ''' Looks up the key "_" plus the ID, e.g. 42 gives "_42"; a missing key, or an exception such
    ''' as a missing resource file, returns text instead.
    ''' </summary>
    Public Function ml_string(ByVal stringID As Integer, _
                              Optional ByVal text As String = "") As String

        ml_string = Nothing
        Try
            ml_string = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            ml_string = text
        End Try

        If ml_string Is Nothing Then ml_string = text

    End Function

    ''' <summary>
    ''' Same lookup as ml_string, but every failure gives String.Empty.
    ''' </summary>
    Public Function ml_resource(ByVal StringID As Integer) As String

        ml_resource = Nothing
        Try
            ml_resource = ResMgr.GetString(String.Format("_{0}", StringID))
        Catch ex As Exception
            ml_resource = String.Empty
        End Try

        If ml_resource Is Nothing Then ml_resource = String.Empty

    End Function

End Module
