' Form for choosing the left-most X point of a graph. Configure sets the allowed range and shows
' the current point without raising XAxisChange. Later user edits that fall within that range are
' reported through XAxisChange. Closing the form raises FormClosing.
Imports System.ComponentModel

Public Class RTMGraphXAxisScroll

#Region "Class Level Variables"

    Private _IgnoreChangeEvent As Boolean = False

#End Region

#Region "Events"
    Public Event FormClosing()
    Public Event XAxisChange(ByVal NewXAxisValue As Integer)
#End Region

    Public Sub Configure(ByVal xMin As Integer, ByVal xMax As Integer, ByVal maxNumPts As Integer, ByVal CurrentLeftXPoint As Integer)
        Dim XMaxUpDownRange As Integer = xMax
        ' The upper bound is capped at maxNumPts: xMin 0, xMax 5000 and maxNumPts 3600 show "0 -
        ' 3600".
        If xMax > maxNumPts Then
            XMaxUpDownRange = maxNumPts
        End If
        uiRange.Text = Format$(xMin, "####0") & " - " & Format$(XMaxUpDownRange, "####0")
        uiXAxisLeftPoint.Minimum = xMin
        uiXAxisLeftPoint.Maximum = XMaxUpDownRange

        ' Setting the text programmatically would otherwise fire the change handler.
        _IgnoreChangeEvent = True
        uiXAxisLeftPoint.Text = Format$(CurrentLeftXPoint, "####0")
        _IgnoreChangeEvent = False
    End Sub

    Private Sub uiXAxisLeftPoint_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiXAxisLeftPoint.ValueChanged, uiXAxisLeftPoint.KeyUp
        If Not _IgnoreChangeEvent AndAlso IsNumeric(uiXAxisLeftPoint.Text) Then
            ' Typed values outside Minimum..Maximum raise nothing; they are not clamped.
            If CInt(uiXAxisLeftPoint.Text) >= Convert.ToInt32(uiXAxisLeftPoint.Minimum) AndAlso CInt(uiXAxisLeftPoint.Text) <= Convert.ToInt32(uiXAxisLeftPoint.Maximum) Then
                RaiseEvent XAxisChange(CInt(uiXAxisLeftPoint.Text))
            End If
        End If
    End Sub

    Private Sub GraphXAxisScroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        RaiseEvent FormClosing()
    End Sub

End Class
