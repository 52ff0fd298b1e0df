Imports System.IO
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class SplashScreen

    ''' <summary>
    ''' This event is raised to the host to load images from the file system
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Friend Event GetImageFile(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Clears the splash screen image
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub ClearImage()
        uiSplashImage.Image = Nothing
    End Sub

    ''' <summary>
    ''' Initializes the splash screen image
    ''' </summary>
    ''' <param name="strm"></param>
    ''' <remarks></remarks>
    Friend Sub LoadImage(ByVal strm As Stream)
        ' The old image is disposed before the new one is set, so its GDI+ resources are freed
        ' right away instead of waiting for finalization.
        If (uiSplashImage.Image IsNot Nothing) Then
            uiSplashImage.Image.Dispose()
            uiSplashImage.Image = Nothing
        End If
        ' The image reads from strm for its whole lifetime, so the caller must keep the stream
        ' open. If decoding fails, the exception leaves the picture empty.
        uiSplashImage.Image = Image.FromStream(strm)
    End Sub

    ''' <summary>
    ''' Raise request to host to provide image to be loaded
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiLoad.Click
        RaiseEvent GetImageFile(Me, e)
    End Sub

End Class
