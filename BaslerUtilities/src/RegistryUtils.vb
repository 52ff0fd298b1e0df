Imports Microsoft.Win32

''' <summary>
''' Contains common function used to save & retrieve settings from the registry.  All setting 
''' are stored under HKEY_CURRENT_USER\software\Basler Electric\IXSATRO Shell
''' </summary>
''' <remarks></remarks>
Public Class RegistryUtils

	Public Const BASEREGISTRYKEY As String = "Software\Basler Electric\IXSATRO Shell"
	''' <summary>
	''' Save a string in the Registry
	''' </summary>
	''' <param name="sectionName">The registry section to use.  This will be appended to "HKEY_CURRENT_USER\software\Basler Electric\IXSATRO Shell</param>
	''' <param name="keyName">The key within the section to save the value to</param>
	''' <param name="settingValue">The string value to save</param>
	''' <remarks></remarks>
	Public Shared Sub SaveSetting(ByVal sectionName As String, ByVal keyName As String, ByVal settingValue As String)
		Dim basereg As String = BASEREGISTRYKEY
		' An empty sectionName writes directly under the base key; Nothing throws here.
		If sectionName.Length > 0 Then
			basereg = (basereg & ("\" & sectionName))
		End If

		' CreateSubKey also creates any missing parent keys along the path.
		Dim appReg As RegistryKey = Registry.CurrentUser.OpenSubKey(basereg, True)
		If appReg Is Nothing Then
			appReg = Registry.CurrentUser.CreateSubKey(basereg)
		End If

		Try
			appReg.SetValue(keyName, settingValue)
		Finally
			appReg.Close()
		End Try
	End Sub

	''' <summary>
	''' Retrieve a string from the Registry
	''' </summary>
	''' <param name="sectionName">the registry subsection to use.  This is added to "HKEY_CURRENT_USER\software\Basler Electric\IXSATRO Shell</param>
	''' <param name="keyName">The key within the section to retrieve</param>
	''' <returns>A string containing the value for the Registry key or an empty string if the key doesn't exist</returns>
	''' <remarks></remarks>
	Public Shared Function GetSetting(ByVal sectionName As String, ByVal keyName As String) As String
		' If we don't have a settting then we need to create it with an empty value
		Dim settingValue As String = String.Empty

		Dim basereg As String = BASEREGISTRYKEY
		If sectionName.Length > 0 Then
			basereg = (basereg & ("\" & sectionName))
		End If

		' A missing section is created with keyName set to "" and then reopened, so appReg is
		' not Nothing below.
		Dim appReg As RegistryKey = Registry.CurrentUser.OpenSubKey(basereg, False)
		If appReg Is Nothing Then
			SaveSetting(sectionName, keyName, "")
			appReg = Registry.CurrentUser.OpenSubKey(basereg, False)
		End If

		Try
			' A missing value gives Nothing, whose ToString throws; the catch writes "" so the
			' next read finds the value, and "" is returned.
			settingValue = appReg.GetValue(keyName).ToString
		Catch
			SaveSetting(sectionName, keyName, "")
		Finally
			appReg.Close()
		End Try
		Return settingValue
	End Function


End Class
