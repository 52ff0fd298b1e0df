' Compares two SecureStrings by copying each into an unmanaged BSTR, checking their length
' prefixes, then comparing them byte by byte; Finally zeroes and frees both copies on every path,
' including a throw.
Imports System.Runtime.InteropServices

Module SecureStringExtension
    <System.Runtime.CompilerServices.Extension()> _
    Public Function IsEqualTo(ByVal ss1 As Security.SecureString, ByVal ss2 As Security.SecureString) As Boolean
        Dim bstr1 As IntPtr = IntPtr.Zero
        Dim bstr2 As IntPtr = IntPtr.Zero
        Try
            bstr1 = Marshal.SecureStringToBSTR(ss1)
            bstr2 = Marshal.SecureStringToBSTR(ss2)
            ' A BSTR keeps its byte count in the four bytes before the pointer; for example, "ab"
            ' gives 4.
            Dim length1 As Integer = Marshal.ReadInt32(bstr1, -4)
            Dim length2 As Integer = Marshal.ReadInt32(bstr2, -4)
            If length1 = length2 Then
                For x As Integer = 0 To length1
                    Dim b1 As Byte = Marshal.ReadByte(bstr1, x)
                    Dim b2 As Byte = Marshal.ReadByte(bstr2, x)
                    If b1 <> b2 Then Return False
                Next
            Else
                Return False 'lengths do not match
            End If
            Return True 'lengths the same and all bytes match
        Finally
            If bstr2 <> IntPtr.Zero Then Marshal.ZeroFreeBSTR(bstr2)
            If bstr1 <> IntPtr.Zero Then Marshal.ZeroFreeBSTR(bstr1)
        End Try
    End Function
End Module
