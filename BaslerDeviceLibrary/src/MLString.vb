Module MLString
    ''' <summary>
    ''' Built once when the module is first used, so the resource name is computed only once.
    ''' </summary>
    Public ResMgr As New Resources.ResourceManager(ml_Resource_Name, System.Reflection.Assembly.GetExecutingAssembly())
    Public SupportedCultures As String() = {"zh-CHS", "de", "en", "es", "fr", "pt", "ru", "en-JM"}
    Private RootNamespace As String = "Basler.DeviceLibrary"

    ''' <summary>
    ''' Resource base name is the assembly name with spaces and hyphens changed to underscores, plus
    ''' ".MultiLang". Example: "My Lib-X" gives "My_Lib_X.MultiLang".
    ''' </summary>
    Private Function ml_Resource_Name() As String
        Dim asm As String
        asm = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        asm = asm.Replace(" "c, "_"c)
        asm = asm.Replace("-"c, "_"c)
        Return String.Format("{0}.MultiLang", asm)
    End Function

    ''' <summary>
    ''' This function attempts to find a language-sensitive string corresponding to the given ID number.
    ''' If the string exists, that string is returned.  Else, a default text string is returned
    ''' </summary>
    ''' <param name="stringID">Which string to look for in the language string table</param>
    ''' <param name="text">What to return if the stringID does not exist</param>
    ''' <remarks>THIS FUNCTION CANNOT BE USED TO IMPLEMENT COMMENTS IN FORM RESOURCE FILES, ONLY ON CODE FILES</remarks>
    Public Function ml_string(ByVal stringID As Integer, Optional ByVal text As String = "") As String
        Dim s As String = Nothing

        Try
            ' Keys are the ID with a leading underscore, e.g. 512 looks up "_512". A missing key
            ' returns Nothing and a failed lookup throws; either way the caller's text is
            ' returned.
            s = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            s = text
        End Try

        If s Is Nothing Then
            s = text
        End If

        Return s
    End Function

    ''' <summary>
    ''' This function attempts to find a language-sensitive string corresponding to the given ID number.
    ''' If the string exists, that string is returned.  Else, an empty string is returned.
    ''' </summary>
    ''' <param name="StringID">Which string to look for in the resource file</param>  
    ''' <returns>The translated string if found, else an empty string</returns>
    ''' <remarks>THIS FUNCTION SHOULD BE USED WITH THE LIMITED BEST-MLFiles PROGRAM ONLY!  USE ml_string INSTEAD.</remarks>
    Public Function ml_resource(ByVal StringID As Integer) As String
        Dim s As String = Nothing

        Try
            ' Same key scheme as ml_string, but any miss returns String.Empty instead of a caller
            ' default.
            s = ResMgr.GetString(String.Format("_{0}", StringID))
        Catch ex As Exception
            s = String.Empty
        End Try

        If s Is Nothing Then
            s = String.Empty
        End If

        Return s
    End Function

End Module
