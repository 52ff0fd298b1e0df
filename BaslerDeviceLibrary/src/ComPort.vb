' Lists the DeviceIDs of WMI Win32_SerialPort entries whose Description matches descriptionRegEx
' and whose Name does not match nameRegEx, in the order WMI returns them.
Imports System.Management
Imports System.Collections.Generic
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.Communications.Connection
Imports System.Text.RegularExpressions

Public Class ComPort
#Region "Methods"
    Public Shared Function GetComPorts(ByVal descriptionRegEx As Regex, ByVal nameRegEx As Regex) As String()

        Dim comPorts As List(Of String) = New List(Of String)()
        Dim win32Serial As String = "SELECT * FROM Win32_SerialPort"
        Using searcher As ManagementObjectSearcher = New ManagementObjectSearcher(win32Serial)
        Dim p As ManagementObject
        Dim descMatch As Match
        Dim nameMatch As Match

        Using results As ManagementObjectCollection = searcher.Get()
        For Each p In results
            Try
            ' Entries without a DeviceID are skipped. A Nothing Description or Name makes
            ' Regex.Match throw, but Finally still disposes the object.
            If p.Item("DeviceID") IsNot Nothing AndAlso p.Properties IsNot Nothing Then
                Dim dIDVal As System.Management.PropertyData = p.Properties("DeviceID")
                Dim dIDStr As String = CStr(dIDVal.Value)

                Dim isMatch As Boolean = False
                Dim desc As String = p.Properties("Description").Value

                descMatch = descriptionRegEx.Match(p.Properties("Description").Value)
                nameMatch = nameRegEx.Match(p.Properties("Name").Value)

                If descMatch IsNot Nothing AndAlso descMatch.Success Then
                    ' If both match, exclude COM port
                    If nameMatch IsNot Nothing AndAlso nameMatch.Success Then
                        isMatch = False
                    Else
                        ' If matches description reg ex and not name reg ex
                        isMatch = True
                    End If
                End If

                If isMatch = True Then
                    comPorts.Add(dIDStr)
                End If
            End If
            Finally
                ' Each ManagementObject is disposed after inspection, whether or not it was kept.
                p.Dispose()
            End Try
        Next p
        End Using
        End Using

        ' Returns an empty array when nothing matches.
        Return comPorts.ToArray()
    End Function
#End Region
End Class
