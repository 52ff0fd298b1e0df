Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

''' <summary>
''' View for the selection, verification and editing of Synchronizer settings 
''' </summary>
''' <remarks></remarks>
Public Class SyncSettingsView
    Inherits AppView
#Region " Constructors "

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region
#Region " Container Sizing Methods "

    ''' <summary>
    ''' Passes a size change of the synchronizer group on to the base view by setting its
    ''' ContainerSizeChanged flag.
    ''' </summary>
    Private Sub ContainerSizeChangedEvent() Handles uiSynchronizerGroup.ContainerSizeChanged
        MyBase.ContainerSizeChanged = True
    End Sub

#End Region
End Class
