' Reads, formats, checks and compares dotted version numbers in which the first part is unpadded
' and each later part is padded to two digits, with an optional fifth part carried as a program CC
' number. BaslerVersion pairs a System.Version with that CC value. It formats itself through
' FormatVerForBasler and compares through CreateSystemVerFromBaslerVer. The shared helpers read
' product versions from files with FileVersionInfo and format them the same way.
Imports System.Diagnostics
Imports System.Text.RegularExpressions
Imports System.Text

Public Class VersionUtils
    Private Const GREATER_THAN_SYMBOL As Char = "+"c
    Private Const RANGE_SYMBOL As Char = "-"c

    Public Class BaslerVersion
        Private _version As Version
        ''' <summary>
        ''' -1 marks that no CC value is present. FormatVerForBasler then omits it.
        ''' </summary>
        Private _progCC As Integer = -1

        Public Sub New(ByVal version As Version, Optional ByVal programCC As Integer = -1)
            _version = version
            _progCC = programCC
        End Sub

        ''' <summary>
        ''' A five-part string such as "5.3.7.12.2" sets both the version and a CC of 2. A four-part
        ''' string sets only the version. Any other count leaves _version unset.
        ''' </summary>
        Public Sub New(ByVal version As String)
            Dim splitNum As String()

            splitNum = version.Split(CChar("."))
            If splitNum.Length = 5 Then
                _version = New Version(CInt(splitNum(0)), CInt(splitNum(1)), CInt(splitNum(2)), CInt(splitNum(3)))
                _progCC = CInt(splitNum(4))
            ElseIf splitNum.Length = 4 Then
                _version = New Version(CInt(splitNum(0)), CInt(splitNum(1)), CInt(splitNum(2)), CInt(splitNum(3)))
            End If
        End Sub

        Public ReadOnly Property Major() As Integer
            Get
                Return _version.Major
            End Get
        End Property
        Public ReadOnly Property Minor() As Integer
            Get
                Return _version.Minor
            End Get
        End Property

        Public ReadOnly Property Build() As Integer
            Get
                Return _version.Build
            End Get
        End Property

        Public ReadOnly Property Revision() As Integer
            Get
                Return _version.Revision
            End Get
        End Property

        Public ReadOnly Property ProgramCC() As Integer
            Get
                Return _progCC
            End Get
        End Property

        Public Function ToString() As String
            Return VersionUtils.FormatVerForBasler(_version)
        End Function

        Public Function ToStringWithCC() As String
            Return VersionUtils.FormatVerForBasler(_version, _progCC, True)
        End Function

        ''' <summary>
        ''' Compares only major, minor, build and revision. ProgramCC plays no part, so two versions
        ''' that differ only in CC compare as equal.
        ''' </summary>
        Public Function CompareTo(ByVal version As BaslerVersion) As Integer
            Dim thisVer As Version = VersionUtils.CreateSystemVerFromBaslerVer(Me)
            Dim otherVer As Version = VersionUtils.CreateSystemVerFromBaslerVer(version)

            Return thisVer.CompareTo(otherVer)

        End Function
    End Class

    ''' <summary>
    ''' Appends one line of the form "name version lastWriteTime" followed by CRLF. A missing file
    ''' appends nothing and still returns True. Only an exception returns False.
    ''' </summary>
    Public Shared Function AppendProdVersionToInfo(ByVal fileNameAndPath As String, ByVal showFullVersion As Boolean, ByVal info As StringBuilder) As Boolean
        Dim valid As Boolean = True

        Try
            If System.IO.File.Exists(fileNameAndPath) Then

                Dim fileVersion As String
                Dim fileName As String

                fileName = System.IO.Path.GetFileName(fileNameAndPath)

                fileVersion = FormatProdVerForBasler(FileVersionInfo.GetVersionInfo(fileNameAndPath), showFullVersion)

                Dim info1 As New System.IO.FileInfo(fileNameAndPath)

                info.Append(String.Format("{0} {1} {2}{3}", fileName, fileVersion, info1.LastWriteTime, vbCrLf))

            End If
        Catch ex As Exception
            valid = False
        End Try

        Return valid

    End Function

    Public Shared Function CreateSystemVerFromBaslerVer(ByVal baslerVer As BaslerVersion) As Version
        With baslerVer
            Return New Version(.Major, .Minor, .Build, .Revision)
        End With
    End Function

    Public Shared Function FormatProdVerForBasler(ByVal versionInfo As FileVersionInfo, ByVal showFullVersion As Boolean) As String
        Dim fileVersion As String

        fileVersion = versionInfo.ProductVersion

        ' Short form example: product parts 5, 3 and 7 give "5.03.07".
        If Not showFullVersion Then
            With versionInfo
                fileVersion = String.Format("{0}.{1}.{2}", _
                                            Format(.ProductMajorPart, "#0"), _
                                            Format(.ProductMinorPart, "00"), _
                                            Format(.ProductBuildPart, "00"))
            End With
        Else
            Dim splitNum As String()
            Dim ver As String

            splitNum = fileVersion.Split(".".ToCharArray())
            ver = ""

            For ndx As Integer = 0 To splitNum.Length - 1
                If ndx = 0 Then
                    ver = Format(CInt(splitNum(0)), "#0")
                Else
                    ver += String.Format(".{0}", Format(CInt(splitNum(ndx)), "00"))
                End If
            Next

            fileVersion = ver

        End If
        Return fileVersion
    End Function

    Public Shared Function FormatVerForBasler(ByVal versionInfo As Version, Optional ByVal programCC As Integer = -1, Optional ByVal showFullVersion As Boolean = False) As String
        Dim version As String = ""

        If Not showFullVersion Then
            With versionInfo
                version = String.Format("{0}.{1}.{2}", Format(.Major, "#0"), Format(.Minor, "00"), Format(.Build, "00"))
            End With
        Else
            With versionInfo
                version = String.Format("{0}.{1}.{2}.{3}", Format(.Major, "#0"), Format(.Minor, "00"), Format(.Build, "00"), Format(.Revision, "00"))
                If programCC > -1 Then
                    version += String.Format(".{0}", Format(programCC, "00"))
                End If
            End With
        End If
        Return version
    End Function

    Public Shared Function FormatVerForBasler(ByVal fullVersion As String, Optional ByVal showFullVersion As Boolean = False) As String
        Dim version As String = ""

        Try
            If showFullVersion Then
                version = fullVersion
            Else
                ' Keeps the first three parts. With fewer than three parts, String.Join throws,
                ' and the empty Catch makes the method return "".
                Dim strs() As String = fullVersion.Split("."c)
                version = String.Join(".", strs, 0, 3)
            End If
        Catch ex As Exception
        End Try

        Return version
    End Function

    Public Shared Function GetVersion(ByVal execPath As String, Optional ByVal showFullVersion As Boolean = False) As String
        Return FormatProdVerForBasler(FileVersionInfo.GetVersionInfo(execPath), showFullVersion)
    End Function
    Public Shared Function IsValidVersion(ByVal version As String, ByVal isFullVersion As Boolean) As Boolean

        If isFullVersion Then
            ' The pattern is not anchored, so it matches anywhere in the string. For example,
            ' "10.03.07" passes the short check through its "0.03.07" substring.
            Return Regex.IsMatch(version, "\d\.\d{2}\.\d{2}\.\d{2}\.\d{2}")
        Else
            Return Regex.IsMatch(version, "\d\.\d{2}\.\d{2}")
        End If
    End Function

    Public Shared Function ParseCCFromVersion(ByVal fullVersion As String) As String
        Dim cc As String = ""
        Dim ver() As String = fullVersion.Split(CChar("."))

        ' Only a five-part version has a CC part. Anything else returns "".
        If ver.Length = 5 Then
            cc = ver(4)
        End If

        Return cc
    End Function


End Class
