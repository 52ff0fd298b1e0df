' Reports whether a flag under HKEY_LOCAL_MACHINE marks this as a development machine, announcing
' a True result or any failure through the shared UpdateEventLog event.
Option Strict On
Option Explicit On
Imports Microsoft.Win32

Public Class Development
   ' These constants are candidates to be put into a configuration file
   Private Const I_AM_DEVELOPING_KEY As String = "Software\Basler Electric\IXSATRO.NET"
   Private Const I_AM_DEVELOPING_KEY_ITEM As String = "DevMachine"

   ' Send update to the log
   Public Shared Event UpdateEventLog(ByVal message As String)

   Public Shared Function RunningOnDevMachine() As Boolean
      Dim devMachine As Boolean = False
      Try
         Using regKey As RegistryKey = Registry.LocalMachine.OpenSubKey(I_AM_DEVELOPING_KEY, False)
         ' A missing key or missing value yields False; a value CBool cannot convert throws, is
         ' reported by the Catch, and still returns False.
         If Not (regKey Is Nothing) AndAlso CBool(regKey.GetValue(I_AM_DEVELOPING_KEY_ITEM)) = True Then
            devMachine = True
            RaiseEvent UpdateEventLog("RunningOnDevMachine = True")
         End If
         End Using
      Catch ex As Exception
         RaiseEvent UpdateEventLog("RunningOnDevMachine Error ==> " & ex.Message & vbNewLine & ex.StackTrace)
      End Try
      Return devMachine
   End Function
End Class
