''' <summary>
''' A meter view that adds one behaviour to its base: a click on its uiEdit control is re-raised to
''' subscribers as the parameterless Edit_Click event.
''' </summary>
Public Class MeterClock
    Inherits Basler.IXSATRO.MainLibrary.BaseMeterView

#Region "Events"

    ''' <summary>
    ''' Raised with no arguments, so a handler shared by several meters receives nothing identifying
    ''' which meter was clicked.
    ''' </summary>
    Public Event Edit_Click()

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Default view constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

#Region " Control Events "

    Private Sub uiEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiEdit.Click
        RaiseEvent Edit_Click()
    End Sub

#End Region
End Class
