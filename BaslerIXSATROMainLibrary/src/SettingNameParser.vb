Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

Public Class SettingNameParser
  ''' <summary>
  ''' The pattern matches two asterisks not followed by a third, then the shortest text up to the
  ''' next two asterisks. For example, "Trip at **Pickup** A" matches "**Pickup**".
  ''' </summary>
  Private Const EXPRESSION As String = "\*{2}(?!\*)(.*?)\*{2}"  'magic below

  ''' <summary>
  ''' Looks up the setting name and gets its Description or Value for displaying or printing.
  ''' </summary>
  ''' <param name="app">The App.</param>
  ''' <param name="settingNameRef">The string containing the controls value to lookup (ie, **SettingName**).</param>
  ''' <param name="dataType">Type of the data.</param>
  ''' <returns>
  ''' A string containing the Description or Value of the setting.
  ''' </returns>
  Public Shared Function GetDescFromSettingNameRef(ByVal app As IApplication, ByVal settingNameRef As String, ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) As String
    Dim result As String = String.Empty
    ' Regex.IsMatch throws ArgumentNullException when settingNameRef is Nothing.
    If ContainsEmbeddedSettingName(settingNameRef) Then
      Dim sn As String = GetSettingName(settingNameRef)
      Dim valueToDisplay As String = String.Empty

      ' Only RealTime collections read live values; every other type reads the stored setting
      ' value.
      If dataType = SettingsCollection.SettingCollectionTypeEnum.RealTime Then
        valueToDisplay = app.GetRTSettingValue(sn)
      Else
        valueToDisplay = app.GetSettingValue(sn)
      End If

      result = UpdateValue(settingNameRef, valueToDisplay)
    Else
      ' Text without an embedded name is passed through, apart from the ReplaceAscii step below.
      result = settingNameRef
    End If

    'XP Printing has a problem with bullets causing a black box to result!, remove them now!
    Return result.ReplaceAscii
  End Function

  ''' <summary>
  ''' Determines whether value contains an **embedded SettingName**.
  ''' </summary>
  ''' <param name="value">The value.</param>
  ''' <returns>
  '''   <c>true</c> if [contains embedded setting name] [the specified value]; otherwise, <c>false</c>.
  ''' </returns>
  Friend Shared Function ContainsEmbeddedSettingName(ByVal value As String) As Boolean
    Return Text.RegularExpressions.Regex.IsMatch(value, EXPRESSION)
  End Function

  ''' <summary>
  ''' Gets the name of a setting from value.
  ''' </summary>
  ''' <param name="value">The value.</param>
  ''' <returns>The SettingName</returns>
  ''' <remarks>The string should contain the **SettingName**.</remarks>
  Private Shared Function GetSettingName(ByVal value As String) As String
    Dim result As String = String.Empty
    Dim re As New Text.RegularExpressions.Regex(EXPRESSION)
    If re.IsMatch(value) Then
      ' Only the first match is used, so "**Pickup**" yields "Pickup". Any later, different
      ' embedded name in the same string is left in place.
      result = re.Match(value).Value.Replace("**", String.Empty)
    Else
      result = value
    End If

    Return result
  End Function

  ''' <summary>
  ''' Updates the value.
  ''' </summary>
  ''' <param name="value">The value.</param>
  ''' <param name="settingValue">The setting value.</param>
  ''' <returns>The value with the embedded setting name replaced.</returns>
  Private Shared Function UpdateValue(ByVal value As String, ByVal settingValue As String) As String
    ' String.Replace swaps every occurrence of that one token. For example, "**A** or **A**" has
    ' both replaced, while "**B**" stays as written.
    Return value.Replace(String.Format("**{0}**", GetSettingName(value)), settingValue)
  End Function

End Class
