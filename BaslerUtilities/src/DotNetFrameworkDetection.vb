Option Explicit On

Imports System
Imports System.Text
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

''' <summary>
''' Returns information about versions of the .NET Framework that are
''' installed on a computer.
''' </summary>
''' <remarks>
''' A few constants concerning the various versions of the .NET
''' Framework were taken from the article at:
'''     http://kbalertz.com/Feedback_1546/878230.aspx
'''
''' </remarks>
Public Class DotNetFrameworkDetection
    ' Constants needed for the GetSystemMetrics() Win32 API method.
    Private Const _SM_TABLETPC As Integer = 86
    ''' <summary>
    ''' Index values passed to GetSystemMetrics. A nonzero result is read as the OS being that
    ''' edition.
    ''' </summary>
    Private Const _SM_MEDIACENTER As Integer = 87

    ' Registry key and value names for the .NET Framework 1.0.
    Private Const _NET_FX_10_REG_KEY_NAME As String = "Software\Microsoft\.NETFramework\Policy\v1.0"
    ''' <summary>
    ''' This is a value name under the v1.0 policy key, not data. Any non-empty string stored in it
    ''' counts as installed.
    ''' </summary>
    Private Const _NET_FX_10_REG_KEY_VALUE As String = "3705"

    ' Service Pack registry key and value names only apply when
    ' installing from an MSI package.
    Private Const _NET_FX_10_SPx_MSI_REG_KEY_NAME As String = "Software\Microsoft\Active Setup\Installed Components\{78705f0d-e8db-4b2d-8193-982bdda15ecd}"
    ' Service Pack registry key and value names only apply when
    ' installing from an OCM package.
    Private Const _NET_FX_10_SPx_OCM_REG_KEY_NAME As String = "Software\Microsoft\Active Setup\Installed Components\{FDC11A6F-17D1-48f9-9EA3-9051954BAA24}"
    ' Service Pack registry key values.
    Private Const _NET_FX_10_SPx_REG_KEY_VALUE As String = "Version"

    ' Registry key and value names for the .NET Framework 1.1.
    Private Const _NET_FX_11_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v1.1.4322"
    ' Service Pack returns as a REG_SZ on Windows XP SP1
    Private Const _NET_FX_11_SPx_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v1.1.4322"
    ' Registry key values.
    Private Const _NET_FX_11_REG_KEY_VALUE As String = "Install"
    ' Service Pack registry key values.
    Private Const _NET_FX_11_SPx_REG_KEY_VALUE As String = "SP"

    ' Registry key and value names for the .NET Framework 2.0.
    Private Const _NET_FX_20_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v2.0.50727"
    ' Service Pack returns as a REG_SZ, includes service pack and build number.
    ' Magnitude of build number increments differ depending on OS.
    Private Const _NET_FX_20_SPx_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v2.0.50727"
    ' Registry key values.
    Private Const _NET_FX_20_REG_KEY_VALUE As String = "Install"
    ' Service Pack registry key values.
    Private Const _NET_FX_20_SPx_REG_KEY_VALUE As String = "SP"

    ' Registry key and value names for the .NET Framework 3.0.
    Private Const _NET_FX_30_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v3.0\Setup"
    ' Service Pack returns as a REG_SZ.
    Private Const _NET_FX_30_SPx_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v3.0"
    ' Registry key values.
    Private Const _NET_FX_30_REG_KEY_VALUE As String = "InstallSuccess"
    ' Service Pack returns as a REG_SZ.
    Private Const _NET_FX_30_SPx_REG_KEY_VALUE As String = "SP"

    ' Registry key and value names for the .NET Framework 3.5.
    Private Const _NET_FX_35_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v3.5"
    ''' <summary>
    ''' Same path as the install key. GetNetfx35SPLevel opens the install-key constant, so both
    ''' names must stay equal.
    ''' </summary>
    Private Const _NET_FX_35_SPx_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v3.5"
    ' Registry key values.
    Private Const _NET_FX_35_REG_KEY_VALUE As String = "Install"
    Private Const _NET_FX_35_SPx_REG_KEY_VALUE As String = "SP"

    ' Registry key and value names for the .NET Framework 4.0 Client.
    Private Const _NET_FX_40Client_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v4\Client"
    ''' <summary>
    ''' Same path as the install key. The SP lookup opens the install-key constant instead.
    ''' </summary>
    Private Const _NET_FX_40Client_SPx_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v4\Client"
    ' Registry key values.
    Private Const _NET_FX_40Client_REG_KEY_VALUE As String = "Install"
    ''' <summary>
    ''' Version 4.0 keeps its level in Servicing rather than SP, and GetVersions still prints it as
    ''' SP{0}.
    ''' </summary>
    Private Const _NET_FX_40Client_SPx_REG_KEY_VALUE As String = "Servicing"

    ' Registry key and value names for the .NET Framework 4.0 Full.
    Private Const _NET_FX_40Full_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v4\Full"
    Private Const _NET_FX_40Full_SPx_REG_KEY_NAME As String = "Software\Microsoft\NET Framework Setup\NDP\v4\Full"
    ' Registry key values.
    Private Const _NET_FX_40Full_REG_KEY_VALUE As String = "Install"
    Private Const _NET_FX_40Full_SPx_REG_KEY_VALUE As String = "Servicing"

    ' Send update to the log.
    Public Event UpdateLog(ByVal message As String)

    ' Win32 API method for determing various system metrics.
    Private Declare Auto Function GetSystemMetrics Lib "user32" Alias "GetSystemMetrics" (ByVal value As Integer) As Integer


    ''' <summary>
    ''' Builds a report with a header followed by one line per version, from 1.0 to 4.0 Full in
    ''' fixed order. Each later line is prefixed with vbNewLine, so there is no trailing newline.
    ''' Registry errors, and values that cannot convert to the expected type, are not caught here
    ''' and reach the caller.
    ''' </summary>
    Public Function GetVersions() As String
        Dim versions As New StringBuilder
        ' -1 marks a level that was never read. The level is only queried for versions whose
        ' install check passed.
        Dim netfx10SPLevel As Integer = -1
        Dim netfx11SPLevel As Integer = -1
        Dim netfx20SPLevel As Integer = -1
        Dim netfx30SPLevel As Integer = -1
        Dim netfx35SPLevel As Integer = -1
        Dim netFramework40ClientSpLevel As Integer = -1
        Dim netFramework40FullSpLevel As Integer = -1

        ' All install checks finish before any text is appended.
        Dim netfx10Installed As Boolean = IsNetfx10Installed()
        Dim netfx11Installed As Boolean = IsNetfx11Installed()
        Dim netfx20Installed As Boolean = IsNetfx20Installed()
        Dim netfx30Installed As Boolean = IsNetfx30Installed()
        Dim netfx35Installed As Boolean = IsNetfx35Installed()
        Dim netfx40ClientInstalled As Boolean = IsNetfx40ClientInstalled()
        Dim netfx40FullInstalled As Boolean = IsNetfx40FullInstalled()


        versions.Append(ml_string(40, "======= .NET Framework Installation ======== "))

        If netfx10Installed Then
            netfx10SPLevel = GetNetfx10SPLevel()
            ' Only a level above zero is printed as a service pack. Both 0 and the -1 "unknown"
            ' result give the no-service-pack line.
            If netfx10SPLevel > 0 Then
                ' For example, level 2 yields ".NET Framework 1.0 SP2 is installed."
                versions.Append(vbNewLine & String.Format(ml_string(41, ".NET Framework 1.0 SP{0} is installed."), netfx10SPLevel))
            Else
                versions.Append(vbNewLine & ml_string(42, ".NET Framework 1.0 is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(43, ".NET Framework 1.0 is not installed."))
        End If

        If netfx11Installed Then
            netfx11SPLevel = GetNetfx11SPLevel()
            If netfx11SPLevel > 0 Then
                versions.Append(vbNewLine & String.Format(ml_string(44, ".NET Framework 1.1 SP{0} is installed."), netfx11SPLevel))
            Else
                versions.Append(vbNewLine & ml_string(45, ".NET Framework 1.1 is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(46, ".NET Framework 1.1 is not installed."))
        End If

        If netfx20Installed Then
            netfx20SPLevel = GetNetfx20SPLevel()
            If netfx20SPLevel > 0 Then
                versions.Append(vbNewLine & String.Format(ml_string(112, ".NET Framework 2.0 SP{0} is installed."), netfx20SPLevel))
            Else
                versions.Append(vbNewLine & ml_string(105, ".NET Framework 2.0 is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(109, ".NET Framework 2.0 is not installed."))
        End If

        If netfx30Installed Then
            netfx30SPLevel = GetNetfx30SPLevel()
            If netfx30SPLevel > 0 Then
                versions.Append(vbNewLine & String.Format(ml_string(114, ".NET Framework 3.0 SP{0} is installed."), netfx30SPLevel))
            Else
                versions.Append(vbNewLine & ml_string(115, ".NET Framework 3.0 is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(116, ".NET Framework 3.0 is not installed."))
        End If

        If netfx35Installed Then
            netfx35SPLevel = GetNetfx35SPLevel()
            If netfx35SPLevel > 0 Then
                versions.Append(vbNewLine & String.Format(ml_string(117, ".NET Framework 3.5 SP{0} is installed."), netfx35SPLevel))
            Else
                versions.Append(vbNewLine & ml_string(113, ".NET Framework 3.5 is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(103, ".NET Framework 3.5 is not installed."))
        End If

        If netfx40ClientInstalled Then
            netFramework40ClientSpLevel = GetNetfx40ClientSPLevel()
            If netFramework40ClientSpLevel > 0 Then
                versions.Append(vbNewLine & String.Format(ml_string(104, ".NET Framework 4.0 Client SP{0} is installed."), netFramework40ClientSpLevel))
            Else
                versions.Append(vbNewLine & ml_string(106, ".NET Framework 4.0 CLient is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(107, ".NET Framework 4.0 Client is not installed."))
        End If

        If netfx40FullInstalled Then
            netFramework40FullSpLevel = GetNetfx40FullSPLevel()
            If netFramework40FullSpLevel > 0 Then
                versions.Append(vbNewLine & String.Format(ml_string(108, ".NET Framework 4.0 Full SP{0} is installed."), netFramework40FullSpLevel))
            Else
                versions.Append(vbNewLine & ml_string(110, ".NET Framework 4.0 Full is installed with no service packs."))
            End If
        Else
            versions.Append(vbNewLine & ml_string(111, ".NET Framework 4.0 Full is not installed."))
        End If

        Return versions.ToString
    End Function


    ''' <summary>
    ''' Checks whether .NET Framework 1.0 is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 1.0 is installed, False otherwise.</returns>
    ''' <remarks>
    ''' Check to see if the specifc value exists in the specified key.
    ''' </remarks>
    Private Shared Function IsNetfx10Installed() As Boolean
        Dim rkey10 As RegistryKey = Nothing
        ' Opened read-only. A missing key means the version is not installed.
        rkey10 = Registry.LocalMachine.OpenSubKey(_NET_FX_10_REG_KEY_NAME, False)

        If rkey10 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            ' The String.Empty default makes a missing value read as length 0, which returns
            ' False.
            Dim value As String = CType(rkey10.GetValue(_NET_FX_10_REG_KEY_VALUE, String.Empty), String)
            rkey10.Close()
            Return (value.Length > 0)
        End If
    End Function

    ''' <summary>
    ''' Checks whether .NET Framework 1.1 is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 1.1 is installed, False otherwise.</returns>
    Private Shared Function IsNetfx11Installed() As Boolean
        Dim rkey11 As RegistryKey = Nothing
        rkey11 = Registry.LocalMachine.OpenSubKey(_NET_FX_11_REG_KEY_NAME, False)

        If rkey11 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            ' A missing value defaults to 0. Only a value of exactly 1 counts as installed.
            Dim value As Integer = CType(rkey11.GetValue(_NET_FX_11_REG_KEY_VALUE, 0), Integer)
            rkey11.Close()
            Return (value = 1)
        End If
    End Function

    ''' <summary>
    ''' Checks whether .NET Framework 2.0 is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 2.0 is installed, False otherwise.</returns>
    Private Shared Function IsNetfx20Installed() As Boolean
        Dim rkey20 As RegistryKey = Nothing
        rkey20 = Registry.LocalMachine.OpenSubKey(_NET_FX_20_REG_KEY_NAME, False)

        If rkey20 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            ' Same rule as 1.1: the Install value must equal 1.
            Dim value As Integer = CType(rkey20.GetValue(_NET_FX_20_REG_KEY_VALUE, 0), Integer)
            rkey20.Close()
            Return (value = 1)
        End If
    End Function


    ''' <summary>
    ''' Checks whether .NET Framework 3.0 is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 3.0 is installed, False otherwise.</returns>
    Private Shared Function IsNetfx30Installed() As Boolean
        Dim rkey30 As RegistryKey = Nothing
        ' Unlike the other versions, 3.0 is detected from the Setup subkey and its InstallSuccess
        ' value.
        rkey30 = Registry.LocalMachine.OpenSubKey(_NET_FX_30_REG_KEY_NAME, False)

        If rkey30 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            ' InstallSuccess must equal 1. A missing value defaults to 0.
            Dim value As Integer = CType(rkey30.GetValue(_NET_FX_30_REG_KEY_VALUE, 0), Integer)
            rkey30.Close()
            Return (value = 1)
        End If
    End Function


    ''' <summary>
    ''' Checks whether .NET Framework 3.5 is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 3.5 is installed, False otherwise.</returns>
    Private Shared Function IsNetfx35Installed() As Boolean
        Dim rkey35 As RegistryKey = Nothing
        rkey35 = Registry.LocalMachine.OpenSubKey(_NET_FX_35_REG_KEY_NAME, False)

        If rkey35 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            Dim value As Integer = CType(rkey35.GetValue(_NET_FX_35_REG_KEY_VALUE, 0), Integer)
            rkey35.Close()
            Return (value = 1)
        End If
    End Function


    ''' <summary>
    ''' Checks whether .NET Framework 4.0 Client is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 4.0 is installed, False otherwise.</returns>
    Private Shared Function IsNetfx40ClientInstalled() As Boolean
        Dim rkey40 As RegistryKey = Nothing
        ' Client and Full are separate keys under v4 and are checked and reported independently.
        rkey40 = Registry.LocalMachine.OpenSubKey(_NET_FX_40Client_REG_KEY_NAME, False)

        If rkey40 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            Dim value As Integer = CType(rkey40.GetValue(_NET_FX_40Client_REG_KEY_VALUE, 0), Integer)
            rkey40.Close()
            Return (value = 1)
        End If
    End Function


    ''' <summary>
    ''' Checks whether .NET Framework 4.0 Full is installed.
    ''' </summary>
    ''' <returns>True if .NET Framework 4.0 is installed, False otherwise.</returns>
    Private Shared Function IsNetfx40FullInstalled() As Boolean
        Dim rkey40 As RegistryKey = Nothing
        rkey40 = Registry.LocalMachine.OpenSubKey(_NET_FX_40Full_REG_KEY_NAME, False)

        If rkey40 Is Nothing Then
            Return False
        Else ' The registry symbol is found.
            Dim value As Integer = CType(rkey40.GetValue(_NET_FX_40Full_REG_KEY_VALUE, 0), Integer)
            rkey40.Close()
            Return (value = 1)
        End If
    End Function

    ''' <summary>
    ''' Gets the service pack information of .NET Framework 1.0.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for .NET
    ''' Framework 1.0. Value will be -1 if detection failed. </returns>
    ''' <remarks>
    ''' Searches the registry value Version under the Install key.
    ''' </remarks>
    Private Shared Function GetNetfx10SPLevel() As Integer
        Dim sp As Integer = -1
        Dim rkey As RegistryKey = Nothing

        ' On Tablet PC or Media Center editions the OCM component key is read. On any other OS the
        ' MSI key is read.
        If IsCurrentOSTabletOrMediaCenter() Then
            rkey = Registry.LocalMachine.OpenSubKey(_NET_FX_10_SPx_OCM_REG_KEY_NAME, False)
        Else
            rkey = Registry.LocalMachine.OpenSubKey(_NET_FX_10_SPx_MSI_REG_KEY_NAME, False)
        End If

        ' If the chosen key is missing, the level stays at -1.
        If rkey Is Nothing Then
            Return sp
        Else
            Dim version As String
            version = CType(rkey.GetValue(_NET_FX_10_SPx_REG_KEY_VALUE, String.Empty), String)
            rkey.Close()
            ' The Version value is a comma-separated list, and only a four-part list gives a
            ' level, taken from the last part. For example "1,0,1234,2" returns 2. Any other part
            ' count, or an empty value, returns -1, and a non-numeric last part throws.
            If version.Length > 0 Then
                Dim versionParts As String()
                versionParts = Split(version, ",")
                If versionParts.Length = 4 Then
                    'installed from MSI package
                    Return CType(versionParts(3), Integer)
                End If
            End If
        End If

        Return sp
    End Function


    ''' <summary>
    ''' Determines if the current operating system is a tablet PC
    ''' or a Windows XP Media Center operating system.
    ''' </summary>
    ''' <returns>True if the current operating system is of the Tablet OS or Media Center 
    ''' type, False otherwise.</returns>
    ''' <remarks>For Windows XP only!</remarks>
    Private Shared Function IsCurrentOSTabletOrMediaCenter() As Boolean
        ' OrElse skips the Media Center query when the Tablet PC metric is already nonzero.
        Return (GetSystemMetrics(_SM_TABLETPC) <> 0 OrElse GetSystemMetrics(_SM_MEDIACENTER) <> 0)
    End Function


    ''' <summary>
    ''' Gets the service pack information of .NET Framework 1.1.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for 
    ''' .NET Framework 1.1, if present. Value will be -1 if the service pack 
    ''' cannot be determined.</returns>
    ''' <remarks>
    ''' Search for the DWORD value SP (SP level) under the 
    ''' Install key.
    ''' </remarks>
    Private Shared Function GetNetfx11SPLevel() As Integer
        Dim rkey11SP As RegistryKey = Nothing
        ' Reads the SP value from the same key as the install check. It returns -1 when the key or
        ' value is missing.
        rkey11SP = Registry.LocalMachine.OpenSubKey(_NET_FX_11_REG_KEY_NAME, False)

        If rkey11SP Is Nothing Then
            Return -1
        Else
            Dim sp As Integer = CType(rkey11SP.GetValue(_NET_FX_11_SPx_REG_KEY_VALUE, -1), Integer)
            rkey11SP.Close()
            Return sp
        End If
    End Function


    ''' <summary>
    ''' Gets the service pack information of .NET Framework 2.0.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for 
    ''' .NET Framework 2.0, if present. Value will be -1 if the service pack 
    ''' cannot be determined.</returns>
    ''' <remarks>
    ''' Search for the DWORD value SP (SP level) under the 
    ''' Install key.
    ''' </remarks>
    Private Shared Function GetNetfx20SPLevel() As Integer
        Dim rkey20SP As RegistryKey = Nothing
        rkey20SP = Registry.LocalMachine.OpenSubKey(_NET_FX_20_REG_KEY_NAME, False)

        If rkey20SP Is Nothing Then
            Return -1
        Else
            Dim sp As Integer = CType(rkey20SP.GetValue(_NET_FX_20_SPx_REG_KEY_VALUE, -1), Integer)
            rkey20SP.Close()
            Return sp
        End If
    End Function


    ''' <summary>
    ''' Gets the service pack information of .NET Framework 3.0.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for 
    ''' .NET Framework 3.0, if present. Value will be -1 if the service pack 
    ''' cannot be determined.</returns>
    ''' <remarks>
    ''' Search for the REG_SZ value SP (SP level) under the 
    ''' NDP\v3.0 key.
    ''' </remarks>
    Private Shared Function GetNetfx30SPLevel() As Integer
        Dim rkey30SP As RegistryKey = Nothing
        ' The 3.0 level is read from the NDP\v3.0 key, one level above the Setup subkey used by
        ' IsNetfx30Installed.
        rkey30SP = Registry.LocalMachine.OpenSubKey(_NET_FX_30_SPx_REG_KEY_NAME, False)

        If rkey30SP Is Nothing Then
            Return -1
        Else
            ' The SP value may be stored as a string. CType converts numeric text such as "2" to
            ' 2, while non-numeric text throws.
            Dim sp As Integer = CType(rkey30SP.GetValue(_NET_FX_30_SPx_REG_KEY_VALUE, -1), Integer)
            rkey30SP.Close()
            Return sp
        End If
    End Function


    ''' <summary>
    ''' Gets the service pack information of .NET Framework 3.5.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for 
    ''' .NET Framework 3.5, if present. Value will be -1 if the service pack 
    ''' cannot be determined.</returns>
    ''' <remarks>
    ''' Search for the DWORD value SP (SP level) under the 
    ''' Install key.
    ''' </remarks>
    Private Shared Function GetNetfx35SPLevel() As Integer
        Dim rkey35SP As RegistryKey = Nothing
        rkey35SP = Registry.LocalMachine.OpenSubKey(_NET_FX_35_REG_KEY_NAME, False)

        If rkey35SP Is Nothing Then
            Return -1
        Else
            Dim sp As Integer = CType(rkey35SP.GetValue(_NET_FX_35_SPx_REG_KEY_VALUE, -1), Integer)
            rkey35SP.Close()
            Return sp
        End If
    End Function


    ''' <summary>
    ''' Gets the service pack information of .NET Framework 4.0 Client.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for 
    ''' .NET Framework 4.0, if present. Value will be -1 if the service pack 
    ''' cannot be determined.</returns>
    ''' <remarks>
    ''' Search for the DWORD value SP (SP level) under the 
    ''' Install key.
    ''' </remarks>
    Private Shared Function GetNetfx40ClientSPLevel() As Integer
        Dim rkey40SP As RegistryKey = Nothing
        rkey40SP = Registry.LocalMachine.OpenSubKey(_NET_FX_40Client_REG_KEY_NAME, False)

        If rkey40SP Is Nothing Then
            Return -1
        Else
            ' Reads Servicing, not SP, from the Client key, with -1 when the value is absent.
            Dim sp As Integer = CType(rkey40SP.GetValue(_NET_FX_40Client_SPx_REG_KEY_VALUE, -1), Integer)
            rkey40SP.Close()
            Return sp
        End If
    End Function


    ''' <summary>
    ''' Gets the service pack information of .NET Framework 4.0 Full.
    ''' </summary>
    ''' <returns>An integer indicating the service pack number for 
    ''' .NET Framework 4.0, if present. Value will be -1 if the service pack 
    ''' cannot be determined.</returns>
    ''' <remarks>
    ''' Search for the DWORD value SP (SP level) under the 
    ''' Install key.
    ''' </remarks>
    Private Shared Function GetNetfx40FullSPLevel() As Integer
        Dim rkey40SP As RegistryKey = Nothing
        rkey40SP = Registry.LocalMachine.OpenSubKey(_NET_FX_40Full_REG_KEY_NAME, False)

        If rkey40SP Is Nothing Then
            Return -1
        Else
            ' Reads Servicing from the Full key, with -1 when the value is absent.
            Dim sp As Integer = CType(rkey40SP.GetValue(_NET_FX_40Full_SPx_REG_KEY_VALUE, -1), Integer)
            rkey40SP.Close()
            Return sp
        End If


    End Function

End Class
