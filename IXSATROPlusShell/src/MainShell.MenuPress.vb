Imports Basler.IXSATRO.MainShellLibrary
Imports DevExpress.XtraBars

''' <summary>
''' The main menus' ItemPress handlers (attached in New): pressing a menu brings its items up to date
''' before they are shown, since plug-ins change some states (activation, the file password) without
''' telling the shell.
''' </summary>
Partial Class MainShell

    ''' <summary>The device names of File &gt; New, in list order, as PopulateFileNewList added them.</summary>
    Private ReadOnly _fileNewListNames As New List(Of String)

    Private Sub uiFileMenu_ItemPress(sender As Object, e As ItemClickEventArgs)
        MarkFileNewList()
        UpdateMenuItems()
    End Sub

    Private Sub uiCommMenu_ItemPress(sender As Object, e As ItemClickEventArgs)
        UpdateMenuItems()
    End Sub

    Private Sub uiToolsMenu_ItemPress(sender As Object, e As ItemClickEventArgs)
        UpdateMenuItems()
    End Sub

    Private Sub uiWindowMenu_ItemPress(sender As Object, e As ItemClickEventArgs)
        UpdateMenuItems()
    End Sub

    ''' <summary>No Help item depends on the active plug-in.</summary>
    Private Sub uiHelpMenu_ItemPress(sender As Object, e As ItemClickEventArgs)
    End Sub

    ''' <summary>
    ''' Marks each plug-in of File &gt; New that is not activated, as Help &gt; About does; choosing one
    ''' still offers its activation.
    ''' </summary>
    Friend Sub MarkFileNewList()
        If _fileNewListNames.Count = 0 Then _fileNewListNames.AddRange(uiFileNewList.Strings)
        For i As Integer = 0 To _fileNewListNames.Count - 1
            Dim cplug As PluginCollection.PluginItem = _availablePlugins.Item(_fileNewListNames(i))
            Dim caption As String = _fileNewListNames(i)
            If cplug IsNot Nothing AndAlso Not cplug.PluginActive Then
                caption = String.Format("{0} {1}", caption, MLString.ml_string(90, "(Not Activated)"))
            End If
            If uiFileNewList.Strings(i) <> caption Then uiFileNewList.Strings(i) = caption
        Next
    End Sub

    Private Function FileNewListDeviceName(ByVal index As Integer) As String
        If index < _fileNewListNames.Count Then Return _fileNewListNames(index)
        Return uiFileNewList.Strings(index)
    End Function

End Class
