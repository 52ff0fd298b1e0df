Imports Basler.IXSATRO.MainLibrary

Imports Basler.IXSATRO.MainLibrary.XmlConstants
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary.ScreenDictionary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.AutoGenLibrary.AutoGen.MathHelper

#Region " SyncSettingsView "

''' <summary>
''' Settings screen for the synchronizer; its controls are declared in the designer part.
''' </summary>
Public Class SyncSettingsView

#Region " SyncTypeChanged Event "

    ''' <summary>
    ''' Raised when the selected sync type changes.
    ''' </summary>
    ''' <param name="sender">The control that raised the change.</param>
    ''' <param name="e">Event arguments.</param>
    ''' <remarks></remarks>
    Public Event SyncTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

#Region " Initialization "

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Initializes this screen.
    ''' </summary>
    ''' <param name="controller">Screen controller.</param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal controller As BaseController)
        ' Only stores the controller; nothing is read or bound at this point.
        MyBase.Controller = controller

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub ContainerSizeChangedEvent() Handles uiSynchronizerGroup.ContainerSizeChanged
        ' Only sets the inherited flag when the synchronizer group resizes; no layout work is done
        ' here.
        Me.ContainerSizeChanged = True

    End Sub

    ''' <summary>
    ''' SelectedIndexChanged event handler for the uiSyncTypeSelect combobox.
    ''' </summary>
    ''' <param name="sender">The sender is not used.</param>
    ''' <param name="e">Event arguments are not used.</param>
    ''' <remarks></remarks>
    Private Sub uiSyncTypeSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiSyncTypeSelect.SelectedIndexChanged
        ' The sender is passed on as received, so handlers get the control that raised the
        ' selection change rather than this view.
        RaiseEvent SyncTypeChanged(sender, e)

    End Sub

#End Region

End Class

#End Region
