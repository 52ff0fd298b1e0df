Imports System.Resources

''' <summary>
''' Looks up localized strings by numeric ID in the assembly's MultiLang resources.
''' </summary>
Module MLString

    ''' <summary>
    ''' The resource base name comes from ml_Resource_Name. Lookups follow the calling thread's
    ''' CurrentUICulture, which SelectLanguage sets.
    ''' </summary>
    Public ResMgr As New ResourceManager(ml_Resource_Name, System.Reflection.Assembly.GetExecutingAssembly)

    ''' <summary>
    ''' List of currently supported cultures. Add cultures to this list as you go.
    ''' ml_sync_files will delete standalone resource files having these cultures
    ''' in their names. You will need to Break Link as necessary to find these
    ''' resource files in the VS Solution Explorer and restore them to link state.
    ''' </summary>
    ''' <remarks></remarks>
    Public SupportedCultures() As String = {"zh-CHS", "de", "en", "es", "fr", "pt", "ru", "en-JM"}

    ''' <summary>
    ''' The current project's root namespace.
    ''' </summary>
    ''' <remarks>
    ''' ml_sync_files will replace this string with the default namespace name found in the 
    ''' assembly resource file.
    ''' If you ever change a project's root namespace, use VS or some other tool to change the
    ''' text inside this quote block to match the new project root namespace. You do not need to 
    ''' Break Link on any aspx, ascx, or .resx files in that project. Also then run ml_sync_files 
    ''' to complete the reconfiguration.
    ''' </remarks>
    Private RootNamespace As String = "IXSATROPlusShell"

    ''' <summary>
    ''' String name for multilanguage (MultiLang) resource 
    ''' </summary>
    ''' <remarks>E.g. projectname.MultiLang any space or dash in project name must be converted to _</remarks>
    Private Function ml_Resource_Name() As String
        'get the assembly name
        Dim name As String = _
            System.Reflection.Assembly.GetExecutingAssembly.GetName.Name

        'convert any spaces or dashes to underscores
        name = name.Replace(" "c, "_"c)
        ' Only spaces and dashes are replaced. Any other character stays in the name as is.
        name = name.Replace("-"c, "_"c)

        ' For example, an assembly named "GUI-Prog Shell" gives "GUI_Prog_Shell.MultiLang".
        Return String.Format("{0}.MultiLang", name)

    End Function

    ''' <summary>
    ''' Returns the resource string for a given key ID.
    ''' </summary>
    ''' <param name="stringID">Key ID number from the Multilanguage tool database</param>
    ''' <param name="text">If the string is not found in a resource assembly, return this instead</param>
    ''' <returns></returns>
    ''' <remarks>This is the Function that is most often used. RESX files contain strings as names values 
    ''' whereas RESOURCES files contain strings as name resource pairs using IDs as names in this case.</remarks>
    Function ml_string(ByVal stringID As Integer, _
                       Optional ByVal text As String = "") As String
        Dim s As String = Nothing
        Try
            ' Keys are the ID with a leading underscore, so 96 looks up "_96".
            s = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            s = text
        End Try
        ' A missing key or a failed lookup both return text. With no text given, the result is ""
        ' rather than Nothing.
        If s Is Nothing Then 'String not found so return blank or default
            s = text
        End If
        Return s
    End Function

    ''' <summary>
    ''' Returns the resource string for a given key ID.
    ''' </summary>
    ''' <param name="StringID">Key ID number from the Multilanguage tool database</param>
    ''' <returns></returns>
    ''' <remarks>This is the Function that is most often used. RESX files contain strings as names values 
    ''' whereas RESOURCES files contain strings as name resource pairs using IDs as names in this case.</remarks>
    Function ml_resource(ByVal StringID As Integer) As String
        Dim s As String = Nothing
        Try
            ' Same "_ID" key as ml_string, but with no fallback text. The result is String.Empty,
            ' never Nothing.
            s = ResMgr.GetString(String.Format("_{0}", StringID))
        Catch ex As Exception
            s = String.Empty
        End Try
        If s Is Nothing Then 'String not found so return string.empty
            s = String.Empty
        End If
        Return s
    End Function

End Module
