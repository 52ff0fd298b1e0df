' A screen view built on BaseMeterView that re-raises clicks on its two edit buttons as its own
' argument-free events for a host to handle, and sets the inherited ContainerSizeChanged flag
' whenever any of its three groups resizes.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.DataLibrary

Public Class MeterRunStatistics
    Inherits BaseMeterView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Events"
    Event EditRunStats_Click()
    Event EditComDate_Click()
#End Region

#Region "Functions and Procedures"
    ''' <summary>
    ''' One handler serves all three groups; it only sets the flag and does no layout itself.
    ''' </summary>
    Private Sub ContainerSizeChangedEvent() Handles uiSessionGroup.ContainerSizeChanged, uiCumulativeGroup.ContainerSizeChanged, uiCommissionDateGroup.ContainerSizeChanged
        Me.ContainerSizeChanged = True
    End Sub
#End Region

    Private Sub uiEditRunStats_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiEditRunStats.Click
        RaiseEvent EditRunStats_Click()
    End Sub

    Private Sub uiEditComDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiEditComDate.Click
        RaiseEvent EditComDate_Click()
    End Sub
End Class
