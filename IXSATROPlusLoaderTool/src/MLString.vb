Imports System.Globalization
Imports System.Threading 'for the Thread class
Imports System.Resources

Module MLString
    Private RootNamespace As String = "IXSATROPlusLoaderTool"
    ' This expects the resource file to be named MultiLang.resx and
    ' to be located in the project root directory.
    Private ResMgr As New ResourceManager(If(RootNamespace.Length > 0, RootNamespace + ".MultiLang", "MultiLang"), System.Reflection.Assembly.GetExecutingAssembly)

    Public SupportedCultures() As String = {"zh-CHS", "de", "en", "es", "fr", "pt", "ru", "en-JM"}

    '****************************
    '*** function: ml_UseCulture
    '*** This sets the culture for ml_resource lookups.
    '***
    Sub ml_UseCulture(ByVal ci As CultureInfo)
        ' Affects lookups on the calling thread only.
        Thread.CurrentThread.CurrentUICulture = ci
    End Sub

    ''' <summary>
    ''' The Text argument is ignored; the result comes only from the resource file and is
    ''' Nothing if the key is absent.
    ''' </summary>
    Function ml_string(StringID As Integer, Optional Text As String = "") As String
        Return ml_resource(StringID)
    End Function

    '****************************
    '*** function: ml_Resource/1 ***
    '*** This returns the value for the resource key.
    '*** The key is the string ID prefixed
    '*** with an underscore.
    '***
    Function ml_resource(StringID As Integer) As String
        ' Keys are the id with a leading underscore, for example 198 becomes "_198".
        Return ResMgr.GetString("_" & StringID.ToString)
    End Function
End Module
