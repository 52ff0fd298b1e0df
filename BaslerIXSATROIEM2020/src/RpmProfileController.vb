''' <summary>
''' Opens an RPM profile diagram window, owned by the view, when the ShowDiagram control is clicked,
''' and closes it when the view closes. A click creates a new diagram only when none exists or the
''' previous one is not visible, so repeated clicks do not stack windows. The click hookup indexes
''' the control table directly, so it requires a ShowDiagram control to exist.
''' </summary>
Public Class RpmProfileController
    Inherits AppController

#Region " Construction "

    Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Variables "

    Private _rpmDiagram As RpmProfileDiagram

#End Region

#Region " Base Controller Overrides "

    Public Overrides Sub ViewClosed()

        If _rpmDiagram IsNot Nothing Then
            _rpmDiagram.Close()
        End If

        MyBase.ViewClosed()

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub RpmProfile_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded

        AddHandler View.ControlTable("ShowDiagram").Click, AddressOf ShowDiagramClick

    End Sub

    Private Sub ShowDiagramClick(sender As Object, e As EventArgs)

        If _rpmDiagram Is Nothing OrElse Not _rpmDiagram.Visible Then
            _rpmDiagram = New RpmProfileDiagram
            _rpmDiagram.Show(View)
            _rpmDiagram.BringToFront()
        End If

    End Sub

#End Region

End Class
