' Two presets that set a GraphPane's title, scaling, legend and both axes in place, then return
' the same pane so calls can be chained. They differ only in grid lines: the first shows major
' grids alone, while the second also shows minor grids and draws both solid.
Imports ZedGraph

Public NotInheritable Class ZGraphStyles
    Private Sub New()
    End Sub

    Public Shared Function FormatStandard1(ByVal gph As ZedGraph.GraphPane) As GraphPane
        With gph
            .Title.IsVisible = True
            .Title.FontSpec.Size = 20
            .Title.FontSpec.IsBold = True
            .Title.FontSpec.Border.IsVisible = False
            ' With scaling off, fonts and pen widths stay at the given sizes rather than growing
            ' or shrinking with the pane, so the 20-point title and 14-point scale labels look the
            ' same on any pane size.
            .IsFontsScaled = False
            .IsPenWidthScaled = False
            .Legend.IsVisible = False

            With .YAxis
                .MajorGrid.IsVisible = True
                .MinorGrid.IsVisible = False
                .Scale.MajorStepAuto = True
                ' A grid line is drawn at value zero in addition to the regular major grid lines.
                .MajorGrid.IsZeroLine = True
                .Title.FontSpec.Size = 16
                .Scale.FontSpec.Size = 14
            End With
            With .XAxis
                .MajorGrid.IsVisible = True
                .MinorGrid.IsVisible = False
                .Scale.MajorStepAuto = True
                .MajorGrid.IsZeroLine = True
                .Title.FontSpec.Size = 16
                .Scale.FontSpec.Size = 14
            End With
        End With

        Return gph
    End Function

    Public Shared Function FormatStandard2(ByVal gph As ZedGraph.GraphPane) As GraphPane
        With gph
            .Title.IsVisible = True
            .Title.FontSpec.Size = 20
            .Title.FontSpec.IsBold = True
            .Title.FontSpec.Border.IsVisible = False
            .IsFontsScaled = False
            .IsPenWidthScaled = False
            .Legend.IsVisible = False

            With .YAxis
                .MajorGrid.IsVisible = True
                .MinorGrid.IsVisible = True
                ' A DashOff of 0 leaves no gap between dashes, so these grid lines draw as
                ' continuous lines.
                .MajorGrid.DashOff = 0
                .MinorGrid.DashOff = 0
                .Scale.MajorStepAuto = True
                .MajorGrid.IsZeroLine = True
                .Title.FontSpec.Size = 16
                .Scale.FontSpec.Size = 14
            End With
            With .XAxis
                .MajorGrid.IsVisible = True
                .MinorGrid.IsVisible = True
                .MajorGrid.DashOff = 0
                .MinorGrid.DashOff = 0
                .Scale.MajorStepAuto = True
                .MajorGrid.IsZeroLine = True
                .Title.FontSpec.Size = 16
                .Scale.FontSpec.Size = 14
            End With
        End With

        Return gph
    End Function


End Class
