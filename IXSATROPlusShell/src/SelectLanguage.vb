' Chooses the user-interface culture at startup and can let the user pick it from a dialog.
' LoadSettingsAndShow reads the saved startup mode and culture from CultureSettings.xml in
' per-user isolated storage. It shows the form when the mode is ShowDialog or the caller forces
' it, and writes the choice back. It then either applies the chosen culture to the current thread
' or restores the thread's earlier UI culture. While the form is open, the list holds one entry
' per subfolder of the assembly directory named after a known culture, and each selection switches
' the thread's UI culture and reloads the control texts.
Imports System.Globalization
Imports System.Resources
Imports System.IO
Imports System.IO.IsolatedStorage
Imports System.Xml
Imports System.Text
Imports System.Threading
Imports System.Reflection
Imports Basler
Imports Basler.IXSATRO
Imports Basler.Utilities
Imports Basler.IXSATRO.CustomControls

Public Class SelectLanguage

    ''' <summary>
    ''' Ranks how closely a listed culture fits SelectedCulture. The load loop compares members with
    ''' &gt;, so the declaration order None &lt; Language &lt; Neutral &lt; Region is the ranking.
    ''' For a saved de-DE, the folders de-AT, de and de-DE score Language, Neutral and Region.
    ''' </summary>
    Private Enum enumCultureMatch
        None
        Language
        Neutral
        Region
    End Enum

    Private Class CultureListInfo
        Inherits CultureInfo

        <DebuggerStepThrough()>
        Sub New(ByVal name As String)
            MyBase.New(name)
        End Sub

        ''' <summary>
        ''' The list box shows each entry through ToString, so entries appear under the culture's
        ''' own native name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return NativeName
        End Function

    End Class

    ''' <summary>
    ''' Saved to CultureSettings.xml as its integer value (UseDefaultCulture 0, UseSavedCulture 1,
    ''' ShowDialog 2), so reordering the members changes how existing settings files read back.
    ''' </summary>
    Public Enum enumStartupMode
        UseDefaultCulture
        UseSavedCulture
        ShowDialog
    End Enum

    Private ReadOnly log As TracerX.Logger =
        TracerX.Logger.GetLogger("IXSATROMainShell.SelectLanguage")

    Private StartupMode As enumStartupMode
    Private SelectedCulture As CultureInfo

    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Get the app icon from the executing assembly
        Icon = ResourceUtilities.GetEmbeddedIcon("BaslerIcon_2013.ico")

    End Sub

    ''' <summary>
    ''' Loads settings and displays the dialog if necessary.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadSettingsAndShow(Optional ByVal ForceShow As Boolean = False)
        ' Captured before LoadSettings and before the dialog, whose list selections overwrite the
        ' thread's UI culture, so the else branch below can put it back.
        Dim defaultCulture As CultureInfo = Thread.CurrentThread.CurrentUICulture
        LoadSettings()

        ' After ShowDialog returns, the list's current item overrides SelectedCulture. Settings
        ' are written only on this path, so a startup that skips the dialog never rewrites the
        ' file.
        If ForceShow OrElse StartupMode = enumStartupMode.ShowDialog Then

            'Save
            ShowDialog()

            'If NothingSelected, set the default value
            If uiCulturesList.SelectedItem IsNot Nothing Then SelectedCulture = DirectCast(uiCulturesList.SelectedItem, CultureInfo)

            'Save the settings
            SaveSettings()

        End If

        ' UseSavedCulture and ShowDialog both apply the chosen culture; only UseDefaultCulture, or
        ' no culture at all, takes the restore branch.
        If StartupMode <> enumStartupMode.UseDefaultCulture AndAlso SelectedCulture IsNot Nothing Then

            Thread.CurrentThread.CurrentUICulture = SelectedCulture
            log.Info("Current UI Culture changed.")
            log.Info("Thread.CurrentThread.CurrentUICulture = ", Thread.CurrentThread.CurrentUICulture)

            ' The notice appears only for a forced show; the startup call in MainStartup passes
            ' False.
            If ForceShow Then
                ' The tooltip "Use default system language" and the message displayed by 
                ' MessageBox_CultureChange must be updated by hand in MultiLang for each language 
                ' used by IXSATROPlus. These UI elements don't exist in other versions of ctools.exe. 

                MessageBox.Show(
                    ml_string(32, "The language selection has been saved.") & vbNewLine &
                    ml_string(33, "The language change will take full affect the next time you start the program."),
                    String.Format(ml_string(74, "{0} Select Language"), "IXSATROPlus®"), MessageBoxButtons.OK)
            End If

        Else
            ' The list previews the culture it selects; the default language keeps the culture the
            ' thread had, and the saved culture is not made the program's.
            Thread.CurrentThread.CurrentUICulture = defaultCulture
            SelectedCulture = defaultCulture
        End If

        ' This line enables the culture globally once the UI culture has been changed. 
        SelectedLanguage.SelectedCulture = SelectedCulture

    End Sub

#Region "Events"

    ''' <summary>
    ''' The tests run in the order Show, Selected, Default, so the first checked button in that
    ''' order sets the mode.
    ''' </summary>
    Private Sub OnStartup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSelected.CheckedChanged, uiDefault.CheckedChanged, uiShow.CheckedChanged
        If uiShow.Checked Then
            StartupMode = enumStartupMode.ShowDialog
        ElseIf uiSelected.Checked Then
            StartupMode = enumStartupMode.UseSavedCulture
        ElseIf uiDefault.Checked Then
            StartupMode = enumStartupMode.UseDefaultCulture
        End If
    End Sub

    Private Sub SelectLanguage_Load(sender As Object, e As EventArgs) Handles Me.Load

        'Set the control text
        Text = String.Format(ml_string(74, "{0} Select Language"), "IXSATROPlus®")
        uiStartup.Text = String.Format(ml_string(75, "On {0} Startup..."), "IXSATROPlus®")

        ' BestMatch only rises, so the list ends on the first folder holding the highest rank
        ' found; a later folder of equal rank does not replace it.
        Dim BestMatch As enumCultureMatch = enumCultureMatch.None
        Dim cultureName As String

        'Get the directories and find the matches
        Dim directories() As String = Directory.GetDirectories(Path.GetDirectoryName(
            System.Reflection.Assembly.GetExecutingAssembly.Location))
        Dim match As enumCultureMatch

        Dim allCultures() As CultureInfo = CultureInfo.GetCultures(CultureTypes.AllCultures)

        ' Folders whose names are not known culture names are skipped, and any exception while
        ' adding one is swallowed, so a single bad folder can't stop the list from loading.
        For Each culture_name In directories
            Try
                cultureName = Path.GetFileName(culture_name)
                Dim culture = allCultures.FirstOrDefault(Function(n As CultureInfo) n.Name = cultureName)
                If culture Is Nothing Then Continue For

                'Determine if this is the best match
                Dim listInfo As New CultureListInfo(cultureName)
                uiCulturesList.Items.Add(listInfo)

                If SelectedCulture.Equals(listInfo) Then
                    'Exact match
                    match = enumCultureMatch.Region
                ElseIf listInfo.TwoLetterISOLanguageName = SelectedCulture.TwoLetterISOLanguageName Then
                    'Language or neutral match
                    match = If(listInfo.IsNeutralCulture, enumCultureMatch.Neutral, enumCultureMatch.Language)
                End If

                If match > BestMatch Then
                    BestMatch = match
                    ' Setting SelectedItem raises SelectedIndexChanged, which replaces
                    ' SelectedCulture and the thread's UI culture, so folders later in the loop
                    ' are ranked against the item just selected.
                    uiCulturesList.SelectedItem = listInfo
                End If

            Catch
                'Do nothing
            End Try
        Next

        ' Checking a radio button raises OnStartup_CheckedChanged, which writes the same mode back
        ' into StartupMode.
        Select Case StartupMode
            Case enumStartupMode.UseDefaultCulture : uiDefault.Checked = True
            Case enumStartupMode.UseSavedCulture : uiSelected.Checked = True
            Case enumStartupMode.ShowDialog : uiShow.Checked = True
        End Select

    End Sub

    ''' <summary>
    ''' The thread's UI culture changes at once so that UpdateControls, through ml_string and the
    ''' ResourceManager, reloads the labels in the picked language as a preview.
    ''' </summary>
    Private Sub uiCulturesList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCulturesList.SelectedIndexChanged
        SelectedCulture = DirectCast(uiCulturesList.SelectedItem, CultureInfo)
        Thread.CurrentThread.CurrentUICulture = SelectedCulture
        UpdateControls()
    End Sub

    ''' <summary>
    ''' A double-click on the list also accepts the item and closes the dialog.
    ''' </summary>
    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click, uiCulturesList.DoubleClick
        If uiCulturesList.SelectedItem IsNot Nothing Then SelectedCulture = DirectCast(uiCulturesList.SelectedItem, CultureInfo)
        Close()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' The defaults are ShowDialog and the thread's current UI culture, and they stay when no
    ''' settings file exists. If reading fails part way, the exception is logged and any values
    ''' already read are kept.
    ''' </summary>
    Private Sub LoadSettings()
        StartupMode = enumStartupMode.ShowDialog
        SelectedCulture = System.Threading.Thread.CurrentThread.CurrentUICulture
        Try
            Using userStore As IsolatedStorageFile = IsolatedStorageFile.GetUserStoreForDomain()
                If userStore.GetFileNames("CultureSettings.xml").Length > 0 Then
                    Dim stream As New StreamReader(New IsolatedStorageFileStream("CultureSettings.xml", FileMode.Open, userStore))

                    Using reader As XmlTextReader = New XmlTextReader(stream)
                        reader.DtdProcessing = DtdProcessing.Ignore
                        While reader.Read
                            Select Case reader.Name
                                ' A non-numeric value throws, and the outer Catch ends the read
                                ' there.
                                Case "StartupMode" : StartupMode = CType(Integer.Parse(reader.ReadString), enumStartupMode)
                                Case "Culture"
                                    Dim str As String = reader.ReadString
                                    ' An unknown culture name throws here, leaving SelectedCulture
                                    ' at its earlier value.
                                    Dim culture As New CultureInfo(str)
                                    SelectedCulture = culture
                            End Select
                        End While
                        reader.Close()
                    End Using
                    stream.Close()
                    stream.Dispose()
                End If
                userStore.Close()
            End Using
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For UseSavedCulture with German (Germany) this writes
    ''' &lt;CultureSettings&gt;&lt;StartupMode&gt;1&lt;/StartupMode&gt;&lt;Culture&gt;de-DE&lt;/Culture&gt;&lt;/CultureSettings&gt;.
    ''' FileMode.Create replaces any earlier file, and failures are only logged.
    ''' </summary>
    Private Sub SaveSettings()
        Try
            Using userStore As IsolatedStorageFile = IsolatedStorageFile.GetUserStoreForDomain()
                Using stream As IsolatedStorageFileStream = New IsolatedStorageFileStream("CultureSettings.xml", FileMode.Create, userStore)
                    Using writer As New XmlTextWriter(stream, Encoding.UTF8) With {.Formatting = Formatting.Indented}
                        With writer
                            .WriteStartDocument()
                            .WriteStartElement("CultureSettings")
                            .WriteStartElement("StartupMode")
                            .WriteString(CInt(StartupMode).ToString)
                            .WriteEndElement()

                            .WriteStartElement("Culture")
                            .WriteString(SelectedCulture.Name)
                            .WriteEndElement()
                            .WriteEndElement()
                            .Flush()
                            .Close()
                        End With
                    End Using
                    stream.Close()
                    stream.Dispose()
                End Using
                userStore.Close()
            End Using
        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Called after the thread's UI culture changes. Each ml_string call looks its ID up in that
    ''' culture and returns the English default given when no string is found.
    ''' </summary>
    Private Sub UpdateControls()

        Text = String.Format(ml_string(74, "{0} Select Language"), "IXSATROPlus®")

        uiStartup.Text = String.Format(ml_string(75, "On {0} Startup..."), "IXSATROPlus®")
        uiShow.Text = ml_string(28, "Show Dialog")
        uiSelected.Text = ml_string(27, "Use Selected Language")
        uiDefault.Text = ml_string(26, "Use Default Language")

        uiOK.Text = ml_string(34, "OK")

    End Sub

#End Region

End Class
