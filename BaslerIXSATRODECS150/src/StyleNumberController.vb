' Handles the style number screen. Each style option combo box either asks for confirmation or
' saves related settings, and the chosen option character is written into the third dash-separated
' part of the style number. Only the Controls and Option9 paths reach ApplicationRules, which
' replaces the settings file or adjusts rated-current settings and then redraws the settings
' screen. Options 6 to 9 are visible only when the active CCData value is at least 3.
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class StyleNumberController
  Inherits BaseStyleNumberController

#Region "Constructor"

  Public Sub New()
    MyBase.new()
  End Sub

#End Region

#Region "Overridden Properties"

  Protected Overrides ReadOnly Property StyleNumberFirstIndex As Integer
    Get
      Return 9
    End Get
  End Property

  Protected Overrides ReadOnly Property StyleOptionCount As Integer
    Get
      Return StyleOrder.Count - 1
    End Get
  End Property

#End Region

#Region "Overridden Functions"

  ''' <summary>
  ''' Initializes the private data objects.
  ''' </summary>
  ''' <param name="app">The singleton application class that contains shared resources</param>
  Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

  ''' <summary>
  ''' For Controls, Yes on the first question saves the choice without loading defaults. No leads to
  ''' a second prompt, where No cancels the change and Yes applies the rules. CT only saves the
  ''' secondary ratio, and Option9 shows an OK-only notice and then always applies the rules. Other
  ''' options do nothing here, and any exception is logged and swallowed.
  ''' </summary>
  Protected Overrides Sub StyleComboIndexChanged(workControl As StyleOptionComboBox, e As CancelEventArgs)
    Try
      Dim msg As String = String.Empty
      Dim caption As String = String.Empty
      Dim btn As MessageBoxButtons = MessageBoxButtons.YesNo
      Select Case workControl.OptionName
        Case "Controls"
          Dim result As DialogResult = MessageBox.Show(StyleView, MLString.ml_string(8110, "Would you like to keep current settings and not load defaults? Not loading defaults will require verification that logic is still valid."), MLString.ml_string(7028, "PSS Option Change"), MessageBoxButtons.YesNo, MessageBoxIcon.Question)
          If (result = DialogResult.Yes) Then
            SaveSetting("StyleNumber.Controls", workControl.Text)
          Else
            msg = MLString.ml_string(8111, "Default settings will be loaded.  Do you want to continue with this change?")
            caption = MLString.ml_string(7028, "PSS Option Change")
          End If
        Case "CT"
          SaveSetting("GenCurrConfig.Ratio Secondary", workControl.SelectedItem.ToString)

        Case "Option9"
          msg = MLString.ml_string(8108, "Changing this style option will affect rated current settings.  Verify these settings are still acceptable.")
          caption = MLString.ml_string(8106, "Option 9 Change")
          btn = MessageBoxButtons.OK
      End Select
      If msg <> String.Empty Then
        Dim result As DialogResult = MessageBox.Show(StyleView, msg,
          caption, btn, MessageBoxIcon.Exclamation)
        If btn = MessageBoxButtons.YesNo AndAlso result = DialogResult.No Then
          e.Cancel = True
        Else
          'Making changes
          ApplicationRules(workControl)
        End If
      End If
    Catch ex As Exception
      Log.Error(ex)
    End Try

  End Sub

  Protected Overrides Sub ControlSelectedIndexChanged(sender As Object, e As EventArgs)
    Try
      Dim workControl = TryCast(sender, StyleOptionComboBox)

      If workControl IsNot Nothing Then
        ' The style number needs at least three dash-separated parts, and StyleIndex is 1-based:
        ' for X-Y-ABC, StyleIndex 2 and item Z give X-Y-AZC. Fewer parts, or an index past the
        ' end, throw and are only logged.
        Dim styleNumber = App.GetSettingValue("StyleNumber.StyleNumber").Split("-"c)
        Dim workStyleChar = styleNumber(2).ToCharArray()
        workStyleChar(StyleChart.Item(workControl.OptionName).StyleIndex - 1) = CChar(workControl.SelectedItem)
        styleNumber(2) = New String(workStyleChar)


        App.StyleNumber() = String.Format("{0}-{1}-{2}",
                                        styleNumber(0), styleNumber(1), styleNumber(2))
        ' ViewActive is set back to True afterwards, not to its earlier value.
        ViewActive = False
        UpdateAllControls()
        ViewActive = True
      End If
    Catch ex As Exception
      Log.Error(ex)
    End Try
  End Sub

#End Region

#Region "Style option configurator"

  Protected Overloads Overrides Function IsStyleOptionVisible(styleOption As String) As Boolean
    Select Case styleOption
      Case "Option6"
        Return App.ActiveCCData().CCValue >= 3
      Case "Option7"
        Return App.ActiveCCData().CCValue >= 3
      Case "Option8"
        Return App.ActiveCCData().CCValue >= 3
      Case "Option9"
        Return App.ActiveCCData().CCValue >= 3
      Case Else
        Return MyBase.IsStyleOptionVisible(styleOption)
    End Select
  End Function

#End Region

#Region "Application rules for control changes"

  ''' <summary>Application rules to handle changing control values</summary>
  Private Sub ApplicationRules(workControl As StyleOptionComboBox)
    If (Not String.IsNullOrWhiteSpace(workControl.Text)) Then
      Select Case workControl.OptionName
        Case "Controls"
          ' P starts a new settings file of the PSS kind, and any other choice starts one of the
          ' **EMPTY** kind; the choice is saved after the file is created.
          If (workControl.Text = "P") Then
            'The settings files change when the control choice is made. See the StyleNumber class.
            App.CreateNewFile("PSS")
          Else
            App.CreateNewFile("**EMPTY**")

          End If
          SaveSetting("StyleNumber.Controls", workControl.Text)
        Case "Option9"
          SaveSetting("StyleNumber.Option9", workControl.Text)
          ' R also saves GenCurrConfig.Connection as 1 and then clamps the field-current settings
          ' through RatedDataController.
          If workControl.Text = "R" Then
            SaveSetting("GenCurrConfig.Connection", "1")
            RatedDataController.CheckFieldCurrentSettings(App, View)
          End If
      End Select
      'Go ahead and re-draw the settings screen now
      ViewActive = False

      App.RefreshActiveSettingsScreen(True, False)
      ViewActive = True
    End If

  End Sub

#End Region

End Class
