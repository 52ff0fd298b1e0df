Imports System.Reflection

''' <summary>
''' This module, that appends to each UI string the multi-language associated text
''' </summary>
''' <remarks></remarks>
Friend Module MLString

    ' !!!! KEEP this variable
    Public ResMgr As System.Resources.ResourceManager = New System.Resources.ResourceManager(ml_Resource_Name(), System.Reflection.Assembly.GetExecutingAssembly)

    Public SupportedCultures As String() = New String() {"zh-CHS", "de", "en", "es", "fr", "pt", "ru", "en-JM"}

    Private RootNamespace As String = "Basler.IXSATRO.CustomControls"

    Private Function ml_Resource_Name() As String
        ' Spaces and hyphens become underscores. An assembly named "A-B C" gives the base name
        ' "A_B_C.MultiLang".
        Dim strName As String = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name
        strName = strName.Replace(" "c, "_"c)
        strName = strName.Replace("-"c, "_"c)
        Return String.Format("{0}.MultiLang", strName)
    End Function

    ' changed ml_str to ml_string and mlstr to ml to avoid confusion with utilities. CUST-47517--beg
    Public Function ml_string(ByVal stringID As Integer, Optional ByVal text As String = "") As String
        Dim strTemp As String = Nothing
        Try
            ' The resource key is the ID with a leading underscore, so 42 looks up "_42". A
            ' missing key and a lookup exception both return the text argument.
            strTemp = ResMgr.GetString(String.Format("_{0}", stringID))
        Catch ex As Exception
            strTemp = text
        End Try
        If strTemp Is Nothing Then
            strTemp = text
        End If
        Return strTemp
    End Function

    Public Function ml_resource(ByVal StringID As Integer) As String
        Dim strTemp As String = Nothing
        Try
            ' Same lookup, but the fallback is an empty string, so Nothing is never returned.
            strTemp = ResMgr.GetString(String.Format("_{0}", StringID))
        Catch ex As Exception
            strTemp = String.Empty
        End Try
        If strTemp Is Nothing Then
            strTemp = String.Empty
        End If
        Return strTemp
    End Function 'ml_resource
    ' changed ml_str to ml_string and mlstr to ml to avoid confusion with utilities  CUST-47517--end
End Module
