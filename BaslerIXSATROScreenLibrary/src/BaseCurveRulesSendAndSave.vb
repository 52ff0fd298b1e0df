Imports System.Text
Imports Basler.Utilities
Imports ZedGraph

Partial Friend Class BaseCurveRules

    ''' <summary>
    ''' Sends a curve table to the device and keeps it in the settings: the table selection
    ''' (startKey = startValue) and then totalPts X/Y pairs on the curve keys, in the order
    ''' ReadCurvePoints and EditCurvePoints use. Points past the curve's end are sent and stored as
    ''' invalidValue. The settings xPtsSettingName/yPtsSettingName get the comma lists (locale
    ''' invariant) only when the send succeeds (offline it stores without sending).
    ''' </summary>
    Friend Function SendAndSaveCurve(ByVal startKey As String, ByVal startValue As String,
                                     ByVal xKey As String, ByVal xPtsSettingName As String,
                                     ByVal yKey As String, ByVal yPtsSettingName As String,
                                     ByVal points As PointPairList, ByVal sendAndSaveDel As BaseDomain.SendAndSaveDelegate,
                                     ByVal totalPts As Integer, ByVal invalidValue As String) As Boolean
        Try
            Dim keys As New ArrayList From {startKey}
            Dim vals As New ArrayList From {startValue}
            Dim xList As New StringBuilder
            Dim yList As New StringBuilder
            For i As Integer = 0 To totalPts - 1
                Dim x As String = invalidValue
                Dim y As String = invalidValue
                If points IsNot Nothing AndAlso i < points.Count Then
                    x = points(i).X.ToString(Globalization.CultureInfo.InvariantCulture)
                    y = points(i).Y.ToString(Globalization.CultureInfo.InvariantCulture)
                End If
                keys.Add(xKey)
                vals.Add(FormatUtils.SetDecimalSeparator(x))
                keys.Add(yKey)
                vals.Add(FormatUtils.SetDecimalSeparator(y))
                If i > 0 Then
                    xList.Append(","c)
                    yList.Append(","c)
                End If
                xList.Append(x)
                yList.Append(y)
            Next

            ' The curve keys repeat once per point, so they are not saved by key; the lists are.
            If Not sendAndSaveDel(vals, keys, False, False) Then Return False
            _app.SaveSetting(xPtsSettingName, xList.ToString())
            _app.SaveSetting(yPtsSettingName, yList.ToString())
            Return True
        Catch ex As Exception
            log.Error(ex)
            Return False
        End Try
    End Function

End Class
