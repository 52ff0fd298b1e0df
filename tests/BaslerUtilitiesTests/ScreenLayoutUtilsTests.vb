''' <summary>
''' Layout of the controls of a screen in rows and columns.
''' </summary>
Public Class ScreenLayoutUtilsTests

    <Fact>
    Public Sub ARowStartsBelowTheLowestControlOfTheRowAbove()
        Using view As New UserControl()
            Dim a As New Label With {.AutoSize = False, .Left = 10, .Top = 10, .Height = 20}
            ' a and b share the first row. b's bottom, 14 + 20 = 34, is below a's bottom of 30, so
            ' c must start VerticalSpacing below b rather than a.
            Dim b As New Label With {.AutoSize = False, .Left = 100, .Top = 14, .Height = 20}
            Dim c As New Label With {.AutoSize = False, .Left = 10, .Top = 60, .Height = 20}
            view.Controls.AddRange(New Control() {a, b, c})
            Dim slu As New ScreenLayoutUtils(view)
            slu.SetTarget(a, b, c)

            slu.SetToMaxHeightByRows()

            Assert.Equal(b.Bottom + slu.VerticalSpacing, c.Top)
        End Using
    End Sub

End Class
