Imports System.Runtime.InteropServices
Imports Basler.TracerX

''' <summary>
''' Support for determining if we've exceeded limits on Windows GUI resources.
''' </summary>
''' <remarks></remarks>
Public NotInheritable Class WindowsGuiResourceUtils
#Region "Windows API Declarations"

    ''' <summary>
    ''' The Win32 GetGuiResources call, which returns 0 on failure. The UIFlags values match the
    ''' flags that API accepts.
    ''' </summary>
    <DllImport("User32.dll", _
     CharSet:=CharSet.Ansi, _
     SetLastError:=True, _
     ExactSpelling:=True)> _
    Private Shared Function GetGuiResources(ByVal hProcess As System.IntPtr, _
    ByVal uiFlags As Integer) As Integer
    End Function

    Private Enum UIFlags As Integer
        GdiObjects = 0
        UserObjects = 1
        GdiObjectsPeak = 2
        UserObjectsPeak = 4
    End Enum

#End Region ' Windows API Declarations
    Private Const BASEREGISTRYKEY = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\Windows"
    Private Const USER_HANDLES_KEY = "USERProcessHandleQuota"
    Private Const GDI_HANDLES_KEY = "GDIProcessHandleQuota"

    ''' <summary>Form and/or control resources used by the calling process.</summary>
    Public Structure GuiResources
        Public GdiObjectsCount As Integer
        Public GdiObjectsPeak As Integer
        Public UserObjectsCount As Integer
        Public UserObjectsPeak As Integer
    End Structure

    Private Shared initialized As Boolean = False
    Private Shared userObjectsQuota As Integer = 10000
    Private Shared gdiObjectsQuota As Integer = 10000
    Private Shared userObjectsLimit As Integer = 9000
    Private Shared gdiObjectsLimit As Integer = 9000
    Private Shared ReadOnly log As Logger = Logger.GetLogger("Utilities.WindowsGuiResourceUtils")

    Private Shared _LimitPercent As Integer = 90
    ''' <summary>Gets/sets ExceedsLimit() tolerance. Must be between 1 and 100.</summary>
    Public Shared Property LimitPercent() As Integer
        Get
            Return _LimitPercent
        End Get
        Set(ByVal value As Integer)
            _LimitPercent = value
        End Set
    End Property


    ''' <summary>
    ''' Gets the number of GDI objects in use by the calling process.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGuiResourcesGdiCount() As Integer
        ' Flag 0 is UIFlags.GdiObjects.
        Dim count As Integer = GetGuiResource(0)

        Return count

    End Function

    ''' <summary>
    ''' Gets the number of USER objects in use by the calling process.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetGuiResourcesUserCount() As Integer
        ' Flag 1 is UIFlags.UserObjects.
        Return GetGuiResource(1)
    End Function

    ''' <summary>
    ''' Check if the calling process is using too many USER or GDI resources.
    ''' </summary>
    ''' <returns>True if the process is exceeding its Windows GUI resources.</returns>
    ''' <remarks></remarks>
    Public Shared Function ExceedsLimit() As Boolean
        ' The registry is read only on the first call. LimitPercent changes made after that do not
        ' alter the limits. Until then the limits default to 9000.
        LoadDefaultsFromRegistry()
        ' OrElse skips the GDI query when the USER count is already at the limit.
        Return GetGuiResourcesUserCount() >= userObjectsLimit OrElse GetGuiResourcesGdiCount() >= gdiObjectsLimit
    End Function

    Public Shared Overloads Function ToString() As String
        Dim sb As New System.Text.StringBuilder
        ' Does not load the registry values. Before ExceedsLimit first runs, the quotas shown are
        ' the 10000 defaults. LimitPercent is the current value, which may differ from the one the
        ' limits were computed with.
        sb.AppendFormat("USER Objects:  Used {0},  Peak {1},  Quota {2},  Limit {3}%", GetGuiResourcesUserCount(), GetGuiResource(4), userObjectsQuota, LimitPercent)
        sb.AppendLine()
        sb.AppendFormat("GDI Objects:  Used {0},  Peak {1},  Quota {2},  Limit {3}%", GetGuiResourcesGdiCount(), GetGuiResource(2), gdiObjectsQuota, LimitPercent)

        Return sb.ToString()

    End Function

    ''' <summary>
    ''' All members are shared, so no instances are created.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>Load defaults from the registry.</summary>
    ''' <remarks></remarks>
    Private Shared Sub LoadDefaultsFromRegistry()
        ' Only do this once.
        If Not initialized Then
            userObjectsQuota = GetQuota(USER_HANDLES_KEY)
            gdiObjectsQuota = GetQuota(GDI_HANDLES_KEY)
            ' Quotas above 10000 are capped to 10000. Lower registry values are used as read.
            If userObjectsQuota > 10000 Then
                userObjectsQuota = 10000
            End If
            If gdiObjectsQuota > 10000 Then
                gdiObjectsQuota = 10000
            End If
            ' Integer division truncates. A quota of 10000 at 90 gives 9000, and a quota of 9999
            ' at 90 gives 899910 \ 100 = 8999.
            userObjectsLimit = CInt(userObjectsQuota * LimitPercent) \ 100  ' 90% of quota
            gdiObjectsLimit = CInt(gdiObjectsQuota * LimitPercent) \ 100  ' 90% of quota
            log.VerboseFormat("USER Objects Quota {0}, Limit {1}{2}GDI Objects Quota {3}, Limit {4}", _
                userObjectsQuota, userObjectsLimit, Environment.NewLine, gdiObjectsQuota, gdiObjectsLimit)
            initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Get the specified quota from the user objects section of the windows registry. 
    ''' </summary>
    ''' <param name="keyName">The registry key's name.</param>
    ''' <returns>The value of the specified quota as an 32-bit unsigned integer.</returns>
    ''' <remarks>
    ''' This function does not throw exceptions. All errors are logged.
    ''' </remarks>
    Private Shared Function GetQuota(ByVal keyName As String) As UInt32
        ' Stays 10000 when the key is missing. When the value is absent, GetValue returns Nothing
        ' and ToString throws. When the value is non-numeric, Convert throws. Both exceptions are
        ' logged and the default is kept.
        Dim result As UInt32 = 10000
        Dim regKey As Microsoft.Win32.RegistryKey = _
          Microsoft.Win32.Registry.LocalMachine. _
          OpenSubKey(BASEREGISTRYKEY, False)

        If Not regKey Is Nothing Then
            Try
                result = Convert.ToUInt32(regKey.GetValue(keyName).ToString())
            Catch ex As Exception
                log.Error(ex)
            Finally
                regKey.Close()
            End Try
        End If
        Return result
    End Function

    ''' <summary>
    ''' Get the appropriate resource specified according to the requested flag. 
    ''' </summary>
    ''' <param name="uiFlags">An integer indicating the resource to get. 0=gdiObjects, 1=userObjects, 2=gdiObjectsPeak, 4=userObjectsPeak</param>
    ''' <returns>The value of the specified resource as an 32-bit integer.</returns>
    ''' <remarks></remarks>
    Private Shared Function GetGuiResource(ByVal uiFlags As Integer) As Integer
        Dim returnValue As Integer = 0
        Try
            ' Errors are logged and 0 is returned. A failure therefore reads as zero usage, and
            ' ExceedsLimit then reports False.
            Using proc As Process = Process.GetCurrentProcess()
                returnValue = GetGuiResources(proc.Handle, _
                                        uiFlags)
            End Using
        Catch ex As Exception
            log.Error(ex)
        End Try
        Return returnValue
    End Function

End Class
