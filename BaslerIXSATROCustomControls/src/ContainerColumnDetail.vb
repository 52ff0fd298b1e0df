' Holds per-column layout measurements for the layout: the column's left offset and width, its
' minimum width, summed control height, row height extremes and the widest group box or panel,
' which refresh code accumulates per control and compares with the previous pass.
Imports System.Windows.Forms

Partial Public Class ColumnContainerLayout


  Private Class ContainerColumnDetail

    Public Property X As Integer
    Public Property Height As Integer
    Public Property Width As Integer
    Public Property MinWidth As Integer
    Public Property MinRowHeight As Integer
    Public Property MaxRowHeight As Integer
    Public Property MaxGroupBoxWidth As Integer
    ' Holds reference to the control with the width that set MaxGroupBoxWidth
    Public Property MaxGroupBoxWidthCtl As Control

    Public Sub New(ByVal colX As Integer, ByVal colWidth As Integer, ByVal colMinWidth As Integer, ByVal maxGroupBoxWidth As Integer)
      ' Height starts at zero because each laid-out control's height is added to it.
      Me.X = colX
      Me.Height = 0
      Me.Width = colWidth
      Me.MinWidth = colMinWidth
      Me.MaxGroupBoxWidth = maxGroupBoxWidth
      Me.MaxGroupBoxWidthCtl = Nothing
    End Sub

    ''' <summary>
    ''' Copies every value from cd; the MaxGroupBoxWidthCtl control reference is shared, not cloned.
    ''' </summary>
    Public Sub Update(ByVal cd As ContainerColumnDetail)
      With cd
        Me.X = .X
        Me.Height = .Height
        Me.Width = .Width
        Me.MinWidth = .MinWidth
        Me.MaxRowHeight = .MaxRowHeight
        Me.MinRowHeight = .MinRowHeight
        Me.MaxGroupBoxWidth = .MaxGroupBoxWidth
        Me.MaxGroupBoxWidthCtl = .MaxGroupBoxWidthCtl
      End With

    End Sub

  End Class


End Class
