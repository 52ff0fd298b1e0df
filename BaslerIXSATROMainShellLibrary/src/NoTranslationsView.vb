' Shows a dialog telling the user that a device plugin has no translations for the current UI
' culture, listing the plugin's supported languages and flagging those not installed. The
' constructor stores the device name and language list. On Load and on the translated button, the
' text is built from the localized strings, while the English button rebuilds it from the English
' constants. Every rebuild ends with ResizeView, which stacks the buttons under the message label.
Imports Basler.IXSATRO.MainShellLibrary.PluginCollection
Imports System.Text

Public Class NoTranslationsView

    Private _deviceName As String
    Private _supportedLanguages As List(Of SupportedLanguageItem)

    Private _englishTitle As String = "No {0} Translation Error"
    Private _translatedTitle As String = MLString.ml_string(2052, "No {0} Translation Error")

    Private _transButtonMessage As String = MLString.ml_string(2053, "Show Message in {0}")

    ''' <summary>
    ''' {0} takes the device name and {1} the language name, both supplied by
    ''' GetNoTranslationMessage.
    ''' </summary>
    Private Const _noTranslationsMessageEnglish As String = "The {0} device plugin does not have {1} translations available.  " & _
         "Please select one of the installed supported languages and then launch the {0} plugin again."
    Private _noTranslationsMessage As String = MLString.ml_string(2054, _noTranslationsMessageEnglish)

    Private Const _supportedLanguagesMessageEnglish As String = "Supported Languages"
    Private _supportedLanguagesMessage As String = MLString.ml_string(2055, _supportedLanguagesMessageEnglish)

    Private Const _notInstalledMessageEnglish As String = "Not Installed"
    Private _notInstalledMessage As String = MLString.ml_string(2056, _notInstalledMessageEnglish)

    Public Sub New(ByVal deviceName As String, ByVal supportedLanguages As List(Of SupportedLanguageItem))
        InitializeComponent()

        _deviceName = deviceName
        ' The list is kept by reference and read again each time the message is rebuilt.
        _supportedLanguages = supportedLanguages
    End Sub

    ''' <summary>
    ''' Closing a dialog shown modally ends ShowDialog and gives its owner back (Mono's Hide ends it
    ''' but leaves the owner disabled); the form stays undisposed for its caller.
    ''' </summary>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click, uiCloseTrans.Click
        Me.Close()
    End Sub

    Private Sub NoTranslationsView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowTranslatedStrings()

        ' These are set after ShowTranslatedStrings and never changed, so these two buttons keep
        ' English labels in both views, while uiTransMessage keeps its culture-named label.
        uiEnglishMessage.Text = "Show Message in English"
        uiClose.Text = "Close"
    End Sub

    Private Sub uiTransMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTransMessage.Click
        ShowTranslatedStrings()
    End Sub

    Private Sub uiEnglishMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEnglishMessage.Click
        ShowEnglishStrings()
    End Sub

    Private Function GetNoTranslationMessage(ByVal noTranslationMessage As String, ByVal languageString As String, ByVal supportedLanguagesMessage As String, ByVal notInstalledMessage As String) As String
        Dim messageBuilderObject As New StringBuilder
        ' Builds the first paragraph, a blank line and the header, then one line per supported
        ' language, such as "German (Deutsch) - Not Installed"; an empty list leaves only the
        ' header.
        messageBuilderObject.AppendLine(String.Format(noTranslationMessage, _deviceName, languageString))
        messageBuilderObject.AppendLine()
        messageBuilderObject.AppendLine(supportedLanguagesMessage)
        For Each languageItem As SupportedLanguageItem In _supportedLanguages
            messageBuilderObject.AppendFormat("{0} ({1})", languageItem.Culture.EnglishName, languageItem.Culture.NativeName)
            If Not languageItem.IsInstalled Then
                messageBuilderObject.AppendFormat(" - {0}", notInstalledMessage)
            End If
            messageBuilderObject.AppendLine()
        Next
        Return messageBuilderObject.ToString()
    End Function

    Private Sub ResizeView()
        ' Both button rows follow the message label's bottom, which moves with the text: with
        ' Bottom at 100 the first row sits at 112, the second at 144, and the form becomes 204
        ' high.
        uiTransMessage.Top = uiNoTranslationsMessage.Bottom + 12
        uiCloseTrans.Top = uiNoTranslationsMessage.Bottom + 12

        uiEnglishMessage.Top = uiTransMessage.Top + 32
        uiClose.Top = uiTransMessage.Top + 32

        Me.Height = uiEnglishMessage.Top + 60
    End Sub

    Private Sub ShowTranslatedStrings()
        Me.Text = String.Format(_translatedTitle, _deviceName)
        ' The language named is the current thread's UI culture, given by its native name.
        uiNoTranslationsMessage.Text = GetNoTranslationMessage(_noTranslationsMessage, System.Threading.Thread.CurrentThread.CurrentUICulture.NativeName, _
                                                               _supportedLanguagesMessage, _notInstalledMessage)
        uiTransMessage.Text = String.Format(_transButtonMessage, System.Threading.Thread.CurrentThread.CurrentUICulture.NativeName)
        ResizeView()
    End Sub

    Private Sub ShowEnglishStrings()
        Me.Text = String.Format(_englishTitle, _deviceName)
        ' Uses the culture's English name where the translated view uses its native name; the
        ' translated button label is left unchanged so the user can switch back.
        uiNoTranslationsMessage.Text = GetNoTranslationMessage(_noTranslationsMessageEnglish, System.Threading.Thread.CurrentThread.CurrentUICulture.EnglishName, _
                                                               _supportedLanguagesMessageEnglish, _notInstalledMessageEnglish)
        ResizeView()
    End Sub

End Class
