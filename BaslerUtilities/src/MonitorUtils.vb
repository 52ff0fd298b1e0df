Imports System
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

''' <summary>
''' This class contains static functions for screen manipulation (moving, sizing..)
''' </summary>
Public Class MonitorUtils
    Public Structure LocationDetails
        Public ScreenNum As Integer
        Public LocationX As Integer
        Public LocationY As Integer
    End Structure

    ''' <summary>
    ''' Gets the location details for the provided control.
    ''' </summary>
    ''' <param name="control">The control for which the calling code wants to get the location within the screen.</param>
    ''' <returns>The x, y location and screen number of the control.</returns>
    Public Shared Function GetControlsScreenLocation(control As Control) As LocationDetails
        Dim data As LocationDetails
        data = New LocationDetails()

        ' Get the screen number and location within the screen from which the calling code wants to save a rect.
        data.ScreenNum = GetScreenNumber(control)
        Dim currentPosition As Point = control.PointToScreen(Point.Empty)
        data.LocationX = currentPosition.X
        data.LocationY = currentPosition.Y

        Return data
    End Function


    ''' <summary>
    ''' Saves and returns the screen location of the view.
    ''' </summary>
    ''' <param name="view"></param>
    ''' <returns></returns>
    Public Shared Function SaveScreenLocation(view As Form) As LocationDetails
        Dim data As LocationDetails
        data = New LocationDetails()

        ' Get the screen number and location within the screen from which the calling code wants to save a rect.
        data.ScreenNum = GetScreenNumber(view)
        ' BUG 26765: I want to save the screen coordinates of the top, left corner of the AddDevice dialog, but, if the screen being
        ' used is 1280 X 1024 or greater then a calculated height/width screws up the code and we save incorrect coordinates 
        data.LocationX = view.Location.X
        data.LocationY = view.Location.Y

        Return data
    End Function

    ''' <summary>
    ''' Set the popup view to its previous location that the user moved it to in another session.
    ''' </summary>
    ''' <param name="view"></param>
    ''' <param name="data"></param>
    Public Shared Sub SetScreenLocation(view As Form, data As LocationDetails)
        'The user may have changed their number of screens since the data was saved.
        Dim targetScreen As Screen
        If (data.ScreenNum + 1) > Screen.AllScreens.Length Then
            targetScreen = Screen.PrimaryScreen
        Else
            targetScreen = Screen.AllScreens(data.ScreenNum)
        End If

        Dim location As New Point(data.LocationX, data.LocationY)

        'Make sure the rectangle is visible within the given screen.  The user may have changed screen resolutions, colors, etc.
        ' If the monitor containing the rectangle might be disconnected then we need to compare the point to the primary monitor.
        If (Not targetScreen.Bounds.Contains(location)) Then
            location.X = targetScreen.Bounds.Location.X
            location.Y = targetScreen.Bounds.Location.Y
        End If

        view.StartPosition = FormStartPosition.Manual
        view.Location = location
    End Sub

    ''' <summary>
    ''' Gets the screen number of the monitor containing the provided view.
    ''' </summary>
    ''' <param name="view"></param>
    ''' <returns></returns>
    Private Shared Function GetScreenNumber(view As Control) As Integer
        For i As Integer = 0 To Screen.AllScreens.Length - 1
            If (Screen.AllScreens(i).DeviceName.Equals(Screen.FromControl(view).DeviceName)) Then
                Return i
            End If
        Next
    End Function

End Class
