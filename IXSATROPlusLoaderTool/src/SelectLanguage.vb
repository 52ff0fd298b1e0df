Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports Basler.TracerX

''' <summary>
''' Dialog that picks the UI culture of the loader tool (one of MLString.SupportedCultures) and
''' whether it is asked again at startup. Both are kept in CultureSettings.xml in the domain's
''' local application data folder.
''' </summary>
Friend Class SelectLanguage

    Private Const SETTINGS_FILE_NAME As String = "CultureSettings.xml"

    ''' <summary>Saved as its integer value.</summary>
    Friend Enum enumStartupMode
        UseDefaultCulture
        UseSavedCulture
        ShowDialog
    End Enum

    ''' <summary>Shows each culture by its NativeName in the list.</summary>
    Private Class CultureListInfo
        Inherits CultureInfo

        Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub

        Public Overrides Function ToString() As String
            Return NativeName
        End Function
    End Class

    Private ReadOnly _app As Domain
    Private ReadOnly log As Logger = Logger.GetLogger("IXSATROPlusLoaderTool.SelectLanguage")

    Friend Property StartupMode As enumStartupMode = enumStartupMode.ShowDialog
    Friend Property SelectedCulture As CultureInfo

    Friend Sub New(ByVal app As Domain)
        ' This call is required by the designer.
        InitializeComponent()

        _app = app
        Icon = My.Resources.BaslerIcon_2013
        Text = String.Format("{0}: {1}", _app.DisplayName, Text)
    End Sub

    Private ReadOnly Property SettingsFileNameAndPath As String
        Get
            Return Path.Combine(_app.LocalAppDataFolder, SETTINGS_FILE_NAME)
        End Get
    End Property

    ''' <summary>
    ''' Reads the saved choice and shows the dialog when forceShow is set or the saved mode asks for
    ''' it (always on the first start), then applies the culture to the calling thread unless the
    ''' default language is chosen.
    ''' </summary>
    Friend Sub LoadSettingsAndShow(ByVal forceShow As Boolean)
        LoadSettings()

        If forceShow OrElse StartupMode = enumStartupMode.ShowDialog Then
            ShowDialog()
            SaveSettings()
        End If

        If StartupMode <> enumStartupMode.UseDefaultCulture AndAlso SelectedCulture IsNot Nothing Then
            MLString.ml_UseCulture(SelectedCulture)
            log.Info("Thread.CurrentThread.CurrentUICulture = ", Threading.Thread.CurrentThread.CurrentUICulture)
        End If
    End Sub

    Private Sub SelectLanguage_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim current As CultureInfo = If(SelectedCulture, Threading.Thread.CurrentThread.CurrentUICulture)

        For Each name As String In MLString.SupportedCultures
            Try
                Dim item As New CultureListInfo(name)
                uiCulturesList.Items.Add(item)
                ' An exact match wins over a match on the language alone.
                If item.Name = current.Name OrElse
                   (uiCulturesList.SelectedItem Is Nothing AndAlso item.TwoLetterISOLanguageName = current.TwoLetterISOLanguageName) Then
                    uiCulturesList.SelectedItem = item
                End If
            Catch ex As CultureNotFoundException
                log.Warn("Culture not available: ", name)
            End Try
        Next

        Select Case StartupMode
            Case enumStartupMode.UseDefaultCulture : uiDefault.Checked = True
            Case enumStartupMode.UseSavedCulture : uiSelected.Checked = True
            Case Else : uiShow.Checked = True
        End Select
    End Sub

    Private Sub Startup_CheckedChanged(sender As Object, e As EventArgs) Handles uiShow.CheckedChanged, uiSelected.CheckedChanged, uiDefault.CheckedChanged
        If uiShow.Checked Then
            StartupMode = enumStartupMode.ShowDialog
        ElseIf uiSelected.Checked Then
            StartupMode = enumStartupMode.UseSavedCulture
        ElseIf uiDefault.Checked Then
            StartupMode = enumStartupMode.UseDefaultCulture
        End If
    End Sub

    Private Sub uiOK_Click(sender As Object, e As EventArgs) Handles uiOK.Click, uiCulturesList.DoubleClick
        If uiCulturesList.SelectedItem IsNot Nothing Then
            SelectedCulture = CultureInfo.GetCultureInfo(DirectCast(uiCulturesList.SelectedItem, CultureInfo).Name)
        End If
        Close()
    End Sub

    Friend Sub LoadSettings()
        StartupMode = enumStartupMode.ShowDialog
        SelectedCulture = Nothing
        If Not File.Exists(SettingsFileNameAndPath) Then Return

        Try
            Dim doc As New XmlDocument()
            doc.Load(SettingsFileNameAndPath)
            Dim mode As XmlNode = doc.SelectSingleNode("/CultureSettings/StartupMode")
            If mode IsNot Nothing Then StartupMode = CType(Integer.Parse(mode.InnerText), enumStartupMode)
            Dim culture As XmlNode = doc.SelectSingleNode("/CultureSettings/Culture")
            If culture IsNot Nothing AndAlso culture.InnerText.Length > 0 Then SelectedCulture = CultureInfo.GetCultureInfo(culture.InnerText)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Friend Sub SaveSettings()
        Try
            Dim doc As New XmlDocument()
            Dim root As XmlElement = doc.CreateElement("CultureSettings")
            doc.AppendChild(root)
            root.AppendChild(doc.CreateElement("StartupMode")).InnerText = CInt(StartupMode).ToString()
            root.AppendChild(doc.CreateElement("Culture")).InnerText = If(SelectedCulture Is Nothing, String.Empty, SelectedCulture.Name)
            doc.Save(SettingsFileNameAndPath)
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

End Class
