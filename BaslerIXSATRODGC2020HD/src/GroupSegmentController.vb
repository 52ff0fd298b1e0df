' Shapes the group and segment screen to the system breaker configuration read from the plugin.
' After every controls update it sets which group number and segment controls are visible and
' relabels the group B number field. Only then does it re-lay out the screen, so the layout
' reflects the new visibility.
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications.Commands
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.CustomControls
Imports System.Windows.Forms

Public Class GroupSegmentController
    Inherits AppController


    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub GroupSegmentController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckBreakerConfiguration()
        CheckGroupBNumberCaption()
        Me.ResizeAndLayoutScreen()
    End Sub


    Private Sub CheckBreakerConfiguration()
        ' All flags start False, so a configuration with no Case below hides the group A and C
        ' pairs and the group B segment.
        Dim bGenGroupANumberVisible As Boolean = False
        Dim bGroupBSegmentVisible As Boolean = False
        Dim bGenGroupCNumberVisible As Boolean = False
        Dim cBreakerConfig As IDGC2020HD.SystemBreakerConfigurationModes
        cBreakerConfig = Plugin.SystemBreakerConfiguration
        Select Case cBreakerConfig

            Case IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl
                bGenGroupANumberVisible = True
                bGroupBSegmentVisible = True
                bGenGroupCNumberVisible = False
            Case IDGC2020HD.SystemBreakerConfigurationModes.GenBreakerToSegmentedSystem
                bGenGroupANumberVisible = False
                bGroupBSegmentVisible = True
                bGenGroupCNumberVisible = False
            Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndGroupBreakerToSegmentedSystem
                bGenGroupANumberVisible = False
                bGroupBSegmentVisible = True
                bGenGroupCNumberVisible = False
            Case IDGC2020HD.SystemBreakerConfigurationModes.GenAndTieBreakerControl
                bGenGroupANumberVisible = False
                bGroupBSegmentVisible = True
                bGenGroupCNumberVisible = True
            Case IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl
                bGenGroupANumberVisible = True
                bGroupBSegmentVisible = True
                bGenGroupCNumberVisible = True
        End Select
        ' Each group number and its segment share one flag, so they are always shown or hidden
        ' together.
        View.ControlTable("GenGroupANumber").Visible = bGenGroupANumberVisible
        View.ControlTable("GroupASegment").Visible = bGenGroupANumberVisible

        View.ControlTable("GroupBSegment").Visible = bGroupBSegmentVisible

        View.ControlTable("GenGroupCNumber").Visible = bGenGroupCNumberVisible
        View.ControlTable("GroupCSegment").Visible = bGenGroupCNumberVisible

    End Sub

    Private Sub CheckGroupBNumberCaption()
        ' DirectCast throws if the "GenGroupBNumber" entry is not a NumericTextBoxAndLabel.
        Dim nt As NumericTextBoxAndLabel = DirectCast(View.ControlTable("GenGroupBNumber"), NumericTextBoxAndLabel)
        Dim cBreakerConfig As IDGC2020HD.SystemBreakerConfigurationModes
        cBreakerConfig = Plugin.SystemBreakerConfiguration
        Select Case cBreakerConfig
            ' These are exactly the two modes in which the group A number is visible, so the B
            ' number gets its lettered caption. Every other mode uses the plain caption.
            Case IDGC2020HD.SystemBreakerConfigurationModes.TieBreakerControl, _
                 IDGC2020HD.SystemBreakerConfigurationModes.TieAndTieBreakerControl
                nt.Description = MLString.ml_string(14788, "Generator Group B Number")
            Case Else
                nt.Description = MLString.ml_string(16276, "Generator Group Number")
        End Select

    End Sub

End Class
