''' <summary>
''' Contains static strings for the default company info. These constants SHOULD be updated
''' for each new application release where necessary.
''' </summary>
''' <remarks></remarks>
Public Class CompanyInfo

    ''' <remarks>This is the string that is prepended to file names or other String Resource naming
    ''' conventions.  SHOULD match the folder you copy the product binaries to.</remarks>
    Public Const NAME As String = "Example Company"
    ''' <remarks>elipses denote particular ending format you want in reports, default String Resource
    ''' tables, etc.
    ''' </remarks>
    Public Const ADDRESS As String = "100 Sample Street" & vbCrLf & "Sampletown, State  00000  USA"
    ''' <remarks>elipses denote particular ending format you want in reports, default String Resource
    ''' tables, etc.
    ''' </remarks>
    Public Const PHONE As String = "555-0100"
    ''' <summary>
    ''' Public Const values are copied into the calling assemblies at compile time, so changing any
    ''' of these takes effect only after those callers are rebuilt.
    ''' </summary>
    Public Const FAX As String = "555-0101"
    ''' <remarks>elipses denote particular ending format you want in reports, default String Resource
    ''' tables, etc.
    ''' </remarks>
    Public Const WEBSITE_DISPLAY_DESC As String = "www.company.example"
    ''' <remarks>elipses denote particular ending format you want in reports, default String Resource
    ''' tables, etc.
    ''' </remarks>
    Public Const WEBSITE_URL As String = "http://www.company.example"

End Class
