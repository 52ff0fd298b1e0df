Imports System.Reflection
Imports System.Globalization
Imports System.Resources

Module MLString
  ' Properties ...
  '-------------------------------------------------------
  Public ResMgr As ResourceManager = New ResourceManager(ml_Resource_Name(), Assembly.GetExecutingAssembly)
  Public SupportedCultures() As String = {"zh-CHS", "de", "en", "es", "fr", "pt", "ru", "en-JM"}

  ' Private ...
  '-------------------------------------------------------
  Private RootNamespace As String = "Basler.IXSATRO.MainLibrary"

  ' Methods ...
  '-------------------------------------------------------

  ''' <summary>
  ''' Use the base .dll name as the Embedded Resource Name.
  ''' The Embedded Resource Name is embedded in the .exe or .dll
  ''' (Which file depends on project Type)
  ''' </summary>
  ''' <returns>The Embedded Resource Name.</returns>
  ''' <remarks>
  ''' Replace any spaces and "-" chars in the base .dll name with the char "_",
  ''' then append ".MultiLang".
  ''' </remarks>
  Private Function ml_Resource_Name() As String
    ' Use the base dll name as the Embedded Resource name.
    Dim rn As String = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
    ' Replace any spaces in the dll name with the "_" char.
    rn = rn.Replace(" "c, "_"c)
    ' For example, an assembly named "My-Lib Core" gives the resource name
    ' "My_Lib_Core.MultiLang".
    rn = rn.Replace("-"c, "_"c)

    Return String.Format("{0}.MultiLang", rn)
  End Function

  ''' <summary>
  ''' Return the string in the language of the current CultureInfo
  ''' </summary>
  ''' <param name="stringID">A Unique ID for the MultiLang String</param>
  ''' <param name="text">An optional string that can be included inline.</param>
  ''' <returns>Multi-language version of the string</returns>
  ''' <remarks>
  ''' If the Resource File contains a string for the current CultureInfo,
  '''   then the multi-language string will be returned.
  ''' If the Resource File Manager does not contain a string for the 
  '''   current CultureInfo, then "text" is returned.
  ''' </remarks>
  Public Function ml_string(ByVal stringID As Integer, _
                            Optional ByVal text As String = "") As String
    '
    Dim result As String = Nothing

    'Can't have a resource key that is simply a number..., add a prefix of "_"
    Try
      ' For example, ID 4845 looks up the key "_4845". The Catch covers a resource set that cannot
      ' be found for the culture. A missing key returns Nothing, which the If below handles.
      result = ResMgr.GetString(String.Format("_{0}", stringID))
    Catch ex As Exception
      ' text defaults to "", so a caller that passes no fallback gets an empty string, never
      ' Nothing.
      result = text
    End Try

    If result Is Nothing Then result = text

    Return result
  End Function

  ''' <summary>
  ''' Resource item for to be NON language specific resources.
  ''' </summary>
  ''' <param name="StringID">This specifies the ID set in the resource file.</param>
  ''' <returns>String</returns>
  Public Function ml_resource(ByVal StringID As Integer) As String
    Dim result As String = Nothing

    'Can't have a resource key that is simply a number..., add a prefix of "_"
    Try
      ' This uses the same "_" key scheme and ResMgr as ml_string. It returns String.Empty on an
      ' exception or a missing key, so callers never receive Nothing.
      result = ResMgr.GetString(String.Format("_{0}", StringID))
    Catch ex As Exception
      result = String.Empty
    End Try

    If result Is Nothing Then result = String.Empty

    Return result
  End Function

End Module
