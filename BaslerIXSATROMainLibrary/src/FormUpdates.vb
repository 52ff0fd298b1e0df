' Lets the user ask a web service whether a newer program version exists and download the offered
' file into a folder they choose. The constructor reads the running version from the host
' application and shows it in the status panel. Clicking the check button sends that version
' through WebUpdates.CallHome, and PostWebServiceResults then reads WebUpdates.faultString and
' webReturn. That step replaces the stored file name and download base with the server's values
' and enables download only when a newer version is reported. DownloadUpdate asks for a folder,
' joins those two fields into a URL and saves the file there.
Imports Basler.IXSATRO.CustomControls
Public Class FormUpdates

    Public Sub New(ByVal app As IApplication)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' _app has to be assigned before DisplayIXSATROversion runs, because reading the version
        ' uses _app.MainShellVersion and _app.ProgramData.
        _app = app
        DisplayIXSATROversion()
        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Structure"
    ''' <summary>
    ''' Holds the four numeric parts copied from System.Version's Major, Minor, Build and Revision,
    ''' in that order.
    ''' </summary>
    Public Structure FullVersion
        Public H As Integer
        Public XX As Integer
        Public YY As Integer
        Public zz As Integer
        Public company As String
        Public Function ToString(ByVal showFullVersion As Boolean) As String
            If showFullVersion Then
                Return H.ToString() & "." & XX.ToString() & "." & YY.ToString() & "." & zz.ToString()
            Else
                Return H.ToString() & "." & XX.ToString() & "." & YY.ToString()
            End If
        End Function
    End Structure
#End Region
#Region "Fields"
    Private _versionNow As FullVersion
    Private _versionNowStr As String
    Private _app As IApplication
    ''' <summary>
    ''' Until a fault-free check replaces them, _newFileName and _downloadUri keep these defaults.
    ''' DownloadUpdate joins them with no separator, so the base must end with a slash.
    ''' </summary>
    Private _remoteUri As String = "http://updates.example/php/xmlrpc/"
    Private _newFileName As String = "unknown.exe"
    Private _downloadUri As String = "http://updates.example/downloads/IXSATROPlus/"

#End Region


#Region "Private Procedures"
    Private Sub DisplayIXSATROversion()
        ' _versionNowStr is filled through the ByRef argument at the same time as _versionNow.
        _versionNow = GetIXSATROversion(_versionNowStr)
        uiStatusPanel.Text = String.Format(MLString.ml_string(405, "Current Version: {0}"), _versionNowStr)
    End Sub

    Private Function GetIXSATROversion(ByRef verString As String) As FullVersion
        Dim fullVer As New FullVersion
        ' System.Version throws on a string that is not dotted numbers, and parts that are left
        ' out read as -1. For example, "3.2" gives Build and Revision of -1.
        Dim osVersion As System.Version = New System.Version(_app.MainShellVersion)
        fullVer.H = osVersion.Major
        fullVer.XX = osVersion.Minor
        fullVer.YY = osVersion.Build
        fullVer.zz = osVersion.Revision
        fullVer.company = "Basler"
        ' In test mode all four parts are shown, otherwise only three.
        verString = (fullVer.ToString(_app.ProgramData.InTestMode))
        Return fullVer
    End Function

    Private Function DownloadUpdate() As Boolean
        uiStatusPanel.Text = String.Format(MLString.ml_string(649, "Downloading latest {0} file from server."), "IXSATROPlus")
        Dim fileURL As String
        Dim updateComplete As Boolean = False
        fileURL = Nothing
        ' The folder dialog runs first; an empty result means the user cancelled, so nothing is
        ' fetched and False is returned.
        Dim whereToDownload As String = WhereToDownloadFile(_newFileName)
        Using MyWebClient As New System.Net.WebClient()
        If whereToDownload <> "" Then
            Try
                fileURL = _downloadUri & _newFileName
                ' Only the file-name part of the server-supplied name is kept. The resolved parent
                ' folder is then compared with the chosen folder, ignoring case and trailing
                ' backslashes, and any mismatch refuses the download.
                Dim targetPath As String = System.IO.Path.GetFullPath(whereToDownload & "\" & System.IO.Path.GetFileName(_newFileName))
                Dim targetFolder As String = System.IO.Path.GetDirectoryName(targetPath)
                Dim chosenFolder As String = System.IO.Path.GetFullPath(whereToDownload)
                If targetFolder Is Nothing OrElse Not String.Equals(targetFolder.TrimEnd("\"c), chosenFolder.TrimEnd("\"c), StringComparison.OrdinalIgnoreCase) Then
                    uiStatusPanel.Text = MLString.ml_string(650, "Downloading was NOT successfull.")
                Else
                    ' DownloadFile is synchronous, so the form waits until the transfer ends or
                    ' throws.
                    MyWebClient.DownloadFile(fileURL, targetPath)
                    Dim wHdr As System.Net.WebHeaderCollection = MyWebClient.ResponseHeaders
                    ' Success is reported only when the response carried more than one header;
                    ' otherwise the status text stays as it was and False is returned.
                    If wHdr.Count > 1 Then
                        uiStatusPanel.Text = String.Format(MLString.ml_string(407, "Successfully Downloaded file {0} to: {1}"), _newFileName, whereToDownload)
                        updateComplete = True
                    End If
                End If
            Catch ex As Exception
                ' Any error from path resolution or the transfer ends here, and the result stays
                ' False.
                uiStatusPanel.Text = MLString.ml_string(650, "Downloading was NOT successfull.")
            End Try
        End If
        End Using
        Return updateComplete
    End Function


    Private Function WhereToDownloadFile(ByVal newFileName As String) As String
        Dim whereToDl As String
        With Me.WhereToSaveFolderBrowserDialog
            .Description = String.Format(MLString.ml_string(409, "Where to save new version of {0} file."), "IXSATROPlus")
            .ShowNewFolderButton = True
            ' Any dialog result other than OK is treated as a cancel.
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                whereToDl = .SelectedPath
            Else
                whereToDl = ""
            End If
            .Dispose()
        End With
        Return whereToDl
    End Function

    Private Sub uiDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDownload.Click
        ' The Boolean result is not used; the status panel carries the outcome.
        DownloadUpdate()
    End Sub

    Private Sub TreeViewUpdates_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' Selecting any node turns download on, whatever the last check reported.
        uiDownload.Enabled = True
    End Sub

    Private Sub PostWebServiceUpdateInfo(ByVal oldVersion As FullVersion, ByVal newVersion As FullVersion, ByVal topComment As String, ByVal majorComment As String, ByVal webServerFolder As String)
        uiMessageLbl.Text = MLString.ml_string(410, "New update is available.")
        uiMessageLbl.Visible = True
        ' Shows the server summary, its description and the new version, formatted the same way as
        ' the current version.
        uiDetails.Text = topComment & Microsoft.VisualBasic.vbCrLf & _
        majorComment & Microsoft.VisualBasic.vbCrLf & _
        newVersion.ToString(_app.ProgramData.InTestMode)
        uiDownload.Enabled = True
    End Sub

    Private Sub PostWebServiceLackOfUpdate(ByVal oldVersion As FullVersion, ByVal newVersion As FullVersion, ByVal topComment As String, ByVal majorComment As String, ByVal webServerFolder As String)
        uiMessageLbl.Text = MLString.ml_string(411, "No new update is available.")
        uiMessageLbl.Visible = True
        uiDetails.Text = topComment & Microsoft.VisualBasic.vbCrLf & _
        majorComment
        ' Download stays off because the server offered nothing newer.
        uiDownload.Enabled = False
    End Sub

    Private Sub PostWebServiceFailure(ByVal topComment As String, ByVal majorComment As String, ByVal webServerFolder As String, ByVal faultJunk As String)
        uiMessageLbl.Text = MLString.ml_string(412, "Failed to get update information.")
        uiMessageLbl.Visible = True
        ' faultJunk receives WebUpdates.faultString, so the raw fault text appears under the
        ' summary lines.
        uiDetails.Text = topComment & Microsoft.VisualBasic.vbCrLf & _
        majorComment & Microsoft.VisualBasic.vbCrLf & _
        faultJunk
        uiDownload.Enabled = False
    End Sub


    Private Sub PostWebServiceResults(ByVal thisVersion As FullVersion, ByVal newVersion As FullVersion)
        Dim verStr As String = _versionNowStr
        uiStatusPanel.Text = String.Format(MLString.ml_string(413, "Checking for newer version of {0} than {1}"), "IXSATROPlus", verStr)
        ' Success depends on an exact match with the text "no fault"; any other value, including
        ' an empty one, takes the failure branch.
        If WebUpdates.faultString = "no fault" Then
            ' The server's file name and folder replace the stored ones before the branch, so a
            ' later download uses them even when no newer version was reported.
            _newFileName = WebUpdates.webReturn.filename
            _downloadUri = WebUpdates.webReturn.subDirectory
            If WebUpdates.webReturn.gotNewVer Then
                uiStatusPanel.Text = MLString.ml_string(414, "There is an update available.")
                uiDownload.Enabled = True
                PostWebServiceUpdateInfo(thisVersion, newVersion, WebUpdates.webReturn.summary, WebUpdates.webReturn.description, WebUpdates.webReturn.subDirectory)
            Else
                uiStatusPanel.Text = MLString.ml_string(415, "No update available.")
                uiDownload.Enabled = False
                PostWebServiceLackOfUpdate(thisVersion, newVersion, WebUpdates.webReturn.summary, WebUpdates.webReturn.description, WebUpdates.webReturn.subDirectory)
            End If
        Else
            uiStatusPanel.Text = MLString.ml_string(416, "Failed to determine if update is available.")
            uiDownload.Enabled = False
            ' The webReturn fields are still read after a fault, so the details show whatever they
            ' hold at that point.
            PostWebServiceFailure(WebUpdates.webReturn.summary, WebUpdates.webReturn.description, WebUpdates.webReturn.subDirectory, WebUpdates.faultString)
        End If
    End Sub


    Private Sub uiCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCheckForUpdates.Click
        ' CallHome returns the server's version, but its fault text and details are read from
        ' WebUpdates afterwards, so this call must come before PostWebServiceResults.
        Dim newVersion As FullVersion = WebUpdates.CallHome(_versionNow)
        PostWebServiceResults(_versionNow, newVersion)
    End Sub

    Private Sub uiShowDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles uiShowDetails.LinkClicked
        ShowHideDetails()
    End Sub

    ''' <summary>
    ''' Height changes by exactly uiDetails.Height each way, so hiding and then showing the details
    ''' restores the original size.
    ''' </summary>
    Private Sub ShowHideDetails()
        If uiDetails.Visible = True Then
            uiDetails.Visible = False
            uiShowDetails.Text = MLString.ml_string(20, "Show Details")
            Me.Size = New Size(Me.Width, Me.Height - uiDetails.Height)
        Else
            uiDetails.Visible = True
            uiShowDetails.Text = MLString.ml_string(417, "Hide Details")
            Me.Size = New Size(Me.Width, Me.Height + uiDetails.Height)
        End If
    End Sub

    Private Sub FormUpdates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Running the toggle once at load flips the designer's initial visibility of the details,
        ' resizing the form to match.
        ShowHideDetails()
    End Sub

#End Region
End Class
