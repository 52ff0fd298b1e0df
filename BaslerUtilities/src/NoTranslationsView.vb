Public Class NoTranslationsView

    Dim _deviceName As String
    ' Localized and not-localized form Title
    Dim _englishTitle As String = "No {0} Translation Error"
    ''' <summary>
    ''' Field initializers run when the form is created, so the translated strings reflect the UI
    ''' culture at that moment.
    ''' </summary>
    Dim _translatedTitle As String = MLString.ml_string(56, "No {0} Translation Error")

    ' Localized Messages that may or (probably) may not be translated
    Dim _transButtonMessage As String = MLString.ml_string(57, "Show Message in {0}")
    ''' <summary>
    ''' Unlocalized copy so the English view is always readable. {0} is the device name and {1} is
    ''' the culture name.
    ''' </summary>
    Dim _noTranslationsMessageEnglish As String = "The {0} device plugin {1} translation is currently not available or has not been installed so all {0} strings will be shown in English.  Check your installation CD to see if they were not installed or contact Basler Electric to see if the translation is available."
    Dim _noTranslationsMessage As String = MLString.ml_string(58, "The {0} device plugin {1} translation is currently not available or has not been installed so all {0} strings will be shown in English.  Check your installation CD to see if they were not installed or contact Basler Electric to see if the translation is available.")

    Public Sub New(ByVal deviceName As String)
        InitializeComponent()
        _deviceName = deviceName
    End Sub

    '-----------------------------------------------------------------------------------------------
    '    Name:  CloseButton_Click(sender As System.Object, e As System.EventArgs) Handles uiCloseTrans.Click, uiClose.Click
    '    Notes: The NoTranslationsView form window is automatically disposed when it is closed.
    '           It may be disposed when it is hidden.  Showing, hiding, closing, and disposing
    '           of the form can be a very heavy operation and is not the wisest approach.
    '-----------------------------------------------------------------------------------------------
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCloseTrans.Click, uiClose.Click
        ' Hides rather than closes, so the same instance can be shown again. Disposing is left to
        ' the owner.
        Me.Hide()
    End Sub

    Private Sub NoTranslationsView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'set up the text buttons
        'The NoTranslation view defaults to translated strings and language
        ShowTranslatedStrings()
        ' Literal text so that the English option is readable whatever translation is loaded.
        uiEnglishMessage.Text = "Show Message in English"

        ' Strings that should not be localized
        uiClose.Text = "Close"
    End Sub

    Private Sub uiTransMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiTransMessage.Click
        ShowTranslatedStrings()
    End Sub

    Private Sub uiEnglishMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEnglishMessage.Click
        ShowEnglishStrings()
    End Sub

    Private Sub ShowTranslatedStrings()
        Me.Text = String.Format(_translatedTitle, _deviceName)
        ' The translated view names the language by NativeName, the English view by EnglishName.
        uiNoTranslationsMessage.Text = String.Format(_noTranslationsMessage, _deviceName, System.Threading.Thread.CurrentThread.CurrentUICulture.NativeName)
        uiTransMessage.Text = String.Format(_transButtonMessage, System.Threading.Thread.CurrentThread.CurrentUICulture.NativeName)
    End Sub

    ''' <summary>
    ''' uiTransMessage keeps the text ShowTranslatedStrings set on load.
    ''' </summary>
    Private Sub ShowEnglishStrings()
        Me.Text = String.Format(_englishTitle, _deviceName)
        uiNoTranslationsMessage.Text = String.Format(_noTranslationsMessageEnglish, _deviceName, System.Threading.Thread.CurrentThread.CurrentUICulture.EnglishName)
    End Sub
End Class
