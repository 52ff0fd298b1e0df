' Moves a SplitContainer's splitter to an even split or collapses one panel to
' CollapsedSplitterDistance pixels, then has the IExpandCollapse objects of the visible panels
' show their controls.
Imports System.Windows.Forms

Public Class SplitExpandCollapse

    Private _splitter As SplitContainer
    Private _ecTop As IExpandCollapse
    Private _ecBottom As IExpandCollapse
    Public CollapsedSplitterDistance As Integer = 25

    Public Sub New(ByVal split As SplitContainer, ByVal objTop As IExpandCollapse, ByVal objBottom As IExpandCollapse)
        _splitter = split
        _ecTop = objTop
        _ecBottom = objBottom
    End Sub

    Public Sub Expand()
        _splitter.SplitterDistance = CInt((_splitter.Height / 2))
        _ecTop.ShowControl()
        _ecBottom.ShowControl()
    End Sub

    Public Sub CollapseTop()
        _splitter.SplitterDistance = CollapsedSplitterDistance
        _ecBottom.ShowControl()
    End Sub

    Public Sub CollapseBottom()
        ' The distance is measured from the top, so a height of 300 leaves the bottom panel 25.
        _splitter.SplitterDistance = (_splitter.Height - CollapsedSplitterDistance)
        _ecTop.ShowControl()
    End Sub

End Class
