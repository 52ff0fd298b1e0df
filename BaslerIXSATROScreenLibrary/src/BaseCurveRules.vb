' Moves device curve points between the device, comma-separated strings held in application
' settings, and ZedGraph point lists. ReadCurvePoints sends one read request whose keys alternate
' between the x and y keys. SaveCurvePointsFromDeviceData then splits the answers by position into
' two locale-invariant lists and stores them under the given setting names. LoadCurveFromMemory
' turns those stored lists into a PointPairList, dropping blank or rejected points.
' EditCurvePoints sends the stored lists back in one edit request in the same alternating layout.
Imports System.Text
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports ZedGraph

Friend Class BaseCurveRules
    ''' <summary>
    ''' The shared LoadCurveFromMemory cannot reach this instance field, so it creates its own
    ''' logger with the same name.
    ''' </summary>
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.BaseCurveRules")
    Private _app As IApplication
    Public ReadOnly Property App() As IApplication
        Get
            Return _app
        End Get
    End Property

    Public Sub New(ByVal app As IApplication)
        _app = app
    End Sub

    Friend Delegate Function CurveAccessDel(ByVal xKey As String, ByVal xPtsSettingName As String, ByVal ykey As String, ByVal yPtsSettingName As String, ByVal totalPts As Integer) As Boolean
    ''' <summary>
    ''' Filter used by LoadCurveFromMemory and EditCurvePoints: it receives the curve number and the
    ''' converted coordinates, and returns True to keep the point.
    ''' </summary>
    Friend Delegate Function IsPointValidDel(ByVal curveNum As Integer, ByVal xValue As Double, ByVal yValue As Double) As Boolean

    ''' <summary>
    ''' Sends a single key/value edit through the protocol. It returns False when the edit request
    ''' reports failure or when anything throws, including the cast to BaseBEProtocol. Exceptions
    ''' are logged, not rethrown.
    ''' </summary>
    Friend Function StartCurveTransmission(ByVal key As String, ByVal value As String) As Boolean
        Dim returnVal As Boolean = True

        Try
            Dim rp As RequestParameters = New RequestParameters("Table Curve Selection Key", New SendDataEventArgs.DeviceData(value, key, _app.GetSettingDataType(key)), 10000, True)
            Dim ra As RequestEventArgs = New RequestEventArgs(rp, False, _app.ServiceManager.ConnectionParams.Description)
            Dim sa As BaseBEProtocol.RequestSaveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            If Not CType(_app.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(ra, sa, False, True, Nothing) Then
                returnVal = False
            End If
        Catch ex As Exception
            returnVal = False
            log.Error(ex)
        End Try

        Return returnVal
    End Function

    ''' <summary>
    ''' Updates the settings collection which stores the curve points.
    ''' </summary>
    ''' <param name="xKey">X Value key</param>
    ''' <param name="xPtsSettingName">X Value Setting name to store</param>
    ''' <param name="ykey">Y value key</param>
    ''' <param name="yPtsSettingName">Y valur setting name to store</param>
    ''' <param name="totalPts">Total number of points to be read.</param>
    ''' <param name="settings">Settings collection</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function ReadCurvePoints(ByVal xKey As String, ByVal xPtsSettingName As String, ByVal ykey As String, ByVal yPtsSettingName As String, ByVal totalPts As Integer, ByVal settings As SettingsCollection) As Boolean
        Dim returnVal As Boolean = True

        Try
            Dim rp As RequestParameters
            Dim keys As ArrayList = New ArrayList
            Dim vals As ArrayList = New ArrayList
            Dim dataTypes As ArrayList = New ArrayList
            ' Each point adds an x entry and then a y entry, so the request holds 2 * totalPts
            ' keys ordered x0, y0, x1, y1. For example, totalPts = 3 gives 6 entries. The empty
            ' strings are placeholders for the values the read fills in.
            For i As Integer = 0 To totalPts - 1
                keys.Add(xKey)
                vals.Add("")
                dataTypes.Add(_app.GetSettingDataType(xKey))

                keys.Add(ykey)
                vals.Add("")
                dataTypes.Add(_app.GetSettingDataType(ykey))
            Next

            rp = New RequestParameters(ml_string(576, "Reading Curve Points"), keys, vals, dataTypes, 5000, True)
            Dim ra As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)
            If CType(_app.ServiceManager.Protocol, BaseBEProtocol).RequestReadKey(ra, False, True) Then
                ' SaveCurvePointsFromDeviceData decides x or y purely by position, so this relies
                ' on rp.KVPairs keeping the alternating order built above.
                SaveCurvePointsFromDeviceData(xPtsSettingName, yPtsSettingName, rp.KVPairs, settings)
            Else
                returnVal = False
            End If
        Catch ex As Exception
            returnVal = False
            log.Error(ex)
        End Try

        Return returnVal
    End Function

    ''' <summary>
    ''' Stores the curve points in device data to the settings collection.
    ''' </summary>
    ''' <param name="xPtsSettingName">X Values setting name to store into</param>
    ''' <param name="yPtsSettingName">Y Values setting name to store into</param>
    ''' <param name="deviceData">Device data which contains the points</param>
    ''' <param name="settings">Settings collection object</param> 
    Friend Sub SaveCurvePointsFromDeviceData(ByVal xPtsSettingName As String, ByVal yPtsSettingName As String, ByVal deviceData() As SendDataEventArgs.DeviceData, ByVal settings As SettingsCollection)
        Try
            Dim sbX As StringBuilder = New StringBuilder
            Dim sbY As StringBuilder = New StringBuilder
            Dim index As Integer = 0

            ' Even positions go to the x list and odd positions to the y list. Values 1.5, 2, 3, 4
            ' give x "1.5,3" and y "2,4" after the trailing commas are trimmed. An odd number of
            ' entries leaves the x list one value longer.
            For Each kvp As SendDataEventArgs.DeviceData In deviceData
                If index Mod 2 = 0 Then
                    'X Value
                    sbX.Append(FormatUtils.UnsetDecimalSeparator(kvp.Value)) 'Set locale invariant format
                    sbX.Append(",")
                Else
                    'Y Value
                    sbY.Append(FormatUtils.UnsetDecimalSeparator(kvp.Value)) 'Set locale invariant format
                    sbY.Append(",")
                End If
                index += 1
            Next
            Dim xPts As String = sbX.ToString.TrimEnd(","c)
            Dim yPts As String = sbY.ToString.TrimEnd(","c)

            log.VerboseFormat("Saving DeviceData Points '({0},{1})' To Memory ........", xPtsSettingName, yPtsSettingName)
            log.VerboseFormat("X Values: '{0}'", xPts)
            log.VerboseFormat("Y Values: '{0}'", yPts)

            ' Adds the setting the first time and overwrites it afterwards, so repeated reads of
            ' the same curve replace the stored points.
            If Not settings.ContainsKey(xPtsSettingName) Then
                settings.Add(xPtsSettingName, xPts)
            Else
                settings.SaveSetting(xPtsSettingName, xPts)
            End If

            If Not settings.ContainsKey(yPtsSettingName) Then
                settings.Add(yPtsSettingName, yPts)
            Else
                settings.SaveSetting(yPtsSettingName, yPts)
            End If
        Catch ex As Exception
            ' Failures here are only logged. ReadCurvePoints still returns True, because its
            ' result reflects only the read request.
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so the application is passed in explicitly. Every point added gets tagInfo as its
    ''' Tag.
    ''' </summary>
    Friend Shared Function LoadCurveFromMemory(ByVal xSettingName As String, ByVal ySettingName As String, ByVal app As IApplication, ByVal invalidValue As String, ByVal tagInfo As String, ByVal curveNumber As Integer, ByVal isPointValid As IsPointValidDel) As PointPairList
        Dim ar As PointPairList = New PointPairList
        Dim xValList As String() = app.GetSettingValue(xSettingName).Split(","c)
        Dim yValList As String() = app.GetSettingValue(ySettingName).Split(","c)

        Dim log As Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.BaseCurveRules")

        log.VerboseFormat("Loading Points '({0},{1})' From Memory ........", xSettingName, ySettingName)

        Dim xVal, yVal As Double
        ' The loop runs over the x list and indexes the y list with the same i, so the y setting
        ' must hold at least as many entries as the x setting. A pair with a blank x or y is
        ' skipped. An empty setting splits into one empty string and therefore yields an empty
        ' list.
        For i As Integer = 0 To xValList.Length - 1
            If Not String.IsNullOrWhiteSpace(xValList(i)) AndAlso Not String.IsNullOrWhiteSpace(yValList(i)) Then
                log.VerboseFormat("'({0},{1})'", xValList(i), yValList(i))
                xVal = FormatUtils.SetDecimalSeparator(xValList(i)) 'Set locale specific number format
                yVal = FormatUtils.SetDecimalSeparator(yValList(i)) 'Set locale specific number format

                ' With a callback, only the callback decides and invalidValue is ignored. Without
                ' one, the raw stored strings are compared to invalidValue before conversion, so
                ' the marker must match the stored text exactly.
                If isPointValid IsNot Nothing Then
                    If isPointValid(curveNumber, xVal, yVal) Then
                        Dim pair As PointPair = New PointPair(xVal, yVal)
                        pair.Tag = tagInfo
                        ar.Add(pair)
                    End If
                ElseIf xValList(i) <> invalidValue AndAlso yValList(i) <> invalidValue Then
                    Dim pair As PointPair = New PointPair(FormatUtils.SetDecimalSeparator(xValList(i)), FormatUtils.SetDecimalSeparator(yValList(i))) 'Set locale specific number format
                    pair.Tag = tagInfo
                    ar.Add(pair)
                End If
            End If
        Next
        Return ar

    End Function

    ''' <summary>
    ''' Updates the settings collection which stores the curve points.
    ''' </summary>
    ''' <param name="xKey">X Value key</param>
    ''' <param name="xPtsSettingName">X Value Setting name to store</param>
    ''' <param name="yKey">Y value key</param>
    ''' <param name="yPtsSettingName">Y valur setting name to store</param>
    ''' <param name="totalPts">Total number of points to be read.</param> 
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function EditCurvePoints(ByVal xKey As String, ByVal xPtsSettingName As String, ByVal yKey As String, ByVal yPtsSettingName As String, ByVal totalPts As Integer, ByVal curveNumber As Integer, ByVal isPointValid As IsPointValidDel) As Boolean
        Dim returnVal As Boolean = True
        Try
            Dim keys As ArrayList = New ArrayList
            Dim vals As ArrayList = New ArrayList
            Dim types As ArrayList = New ArrayList
            ' The values are held as Single, so converted doubles are narrowed before sending.
            ' ToString at the Add calls formats them with the current culture.
            Dim xVal, yVal As Single
            Dim xVals() As String = _app.GetSettingValue(xPtsSettingName).Split(","c)
            Dim yVals() As String = _app.GetSettingValue(yPtsSettingName).Split(","c)
            ' Both stored lists must hold at least totalPts entries. A shorter list throws, which
            ' is caught and returns False.
            For i As Integer = 0 To totalPts - 1
                xVal = FormatUtils.SetDecimalSeparator(xVals(i)) 'Set locale specific number format
                yVal = FormatUtils.SetDecimalSeparator(yVals(i)) 'Set locale specific number format

                ' A rejected point is replaced with 0,0 rather than dropped, so the request still
                ' carries exactly totalPts pairs in the x/y order the device expects.
                If isPointValid IsNot Nothing AndAlso Not isPointValid(curveNumber, xVal, yVal) Then
                    xVal = 0
                    yVal = 0
                End If

                keys.Add(xKey)
                vals.Add(xVal.ToString)
                types.Add(_app.GetSettingDataType(xKey))

                keys.Add(yKey)
                vals.Add(yVal.ToString)
                types.Add(_app.GetSettingDataType(yKey))
            Next
            ' Same interleaved key layout as ReadCurvePoints, built from the stored values instead
            ' of placeholders.
            Dim rp As RequestParameters = New RequestParameters(ml_string(577, "Editing points"), keys, vals, types, 5000, True)
            Dim ra As RequestEventArgs = _app.ServiceManager.GetNewRequestArgs(rp, True)
            Dim sa As BaseBEProtocol.RequestSaveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            ' The cast and the edit are inside the Try, so a protocol of another type or a failed
            ' edit both end in False.
            If Not CType(_app.ServiceManager.Protocol, BaseBEProtocol).RequestEditKey(ra, sa, False, True, Nothing) Then
                returnVal = False
            End If
        Catch ex As Exception
            returnVal = False
            log.Error(ex)
        End Try

        Return returnVal
    End Function
End Class
