' Polls a device on a worker thread and turns each reply into graph series. ReadRTMData reads its
' keys through IApplication, raises DataToProcess and sleeps. It reads again only after a consumer
' sets DataConsumed back to True. RTMGraphPoints owns one reader and decodes the first returned
' value as 8-hex-character floats dealt round-robin across its series, then raises
' GraphPointsAvailable. The events are raised on the worker thread. When reading stops for any
' reason, DataReadTerminated fires and is passed on after the reader is dropped.
Imports Basler.TracerX
Imports Basler.IXSATRO.Communications.SendDataEventArgs
Imports Basler.IXSATRO.MainLibrary
Imports System.Threading
Imports Basler.IXSATRO.Communications

Public Class ReadRTMData

  Public Event DataToProcess(ByVal rawDeviceData() As DeviceData)
  Public Event DataReadTerminated()
  Private readDataThread As Thread
  Private _app As IApplication
  Private _rtDataKeys As ArrayList
  Private _pollRate As Integer
  ''' <summary>
  ''' Checked once per loop pass, so an abort takes effect within about one read plus one poll
  ''' interval.
  ''' </summary>
  Public Property AbortRTMRead As Boolean = False       'flag to abort the RTM readin
  ''' <summary>
  ''' Starts True so the first pass reads. Each read sets it False; a pass that finds it still False
  ''' logs an error and skips reading until the consumer sets it back.
  ''' </summary>
  Public Property DataConsumed As Boolean = True        'flag that rtm has been processed
  Private ReadOnly _log As TracerX.Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.ReadRTMData")

  Public Sub New(ByVal app As IApplication, ByVal key As String, pollRateInMs As Integer)
    _app = app
    _rtDataKeys = New ArrayList
    _rtDataKeys.Add(key)
    _pollRate = pollRateInMs
  End Sub

  Public Sub New(ByVal app As IApplication, ByVal keys As ArrayList, pollRateInMs As Integer)
    _app = app
    _rtDataKeys = keys
    _pollRate = pollRateInMs
  End Sub

  Public Sub StartReadingRawData()
    readDataThread = New Thread(AddressOf GetDataFromDevice)
    readDataThread.Start()
  End Sub

  Public Sub GetDataFromDevice()
    Try
      Do
        If AbortRTMRead = True Then
          ' Aborting the current thread raises ThreadAbortException, which the matching Catch
          ' turns into a plain return.
          Thread.CurrentThread.Abort()
        End If

        If DataConsumed = True Then
          DataConsumed = False
          Dim rawDeviceData() As DeviceData = _app.ReadDataFromDevice(_rtDataKeys, String.Empty)
          If Not rawDeviceData Is Nothing Then
            RaiseEvent DataToProcess(rawDeviceData)
          Else
            ' A Nothing reply ends reading instead of being retried.
            Thread.CurrentThread.Abort()
          End If
        Else
          _log.Error("GetDataFromDevice - Data was not consumed.")
        End If
        Thread.Sleep(_pollRate) 'wait 'rate'
      Loop
    Catch threadAbortEx As ThreadAbortException
      Return
    Catch ex As Exception
      _log.Error(ex)
      Return
    Finally
      ' Runs on every exit path, whether abort, Nothing reply or error, so listeners always hear
      ' that reading ended.
      RaiseEvent DataReadTerminated()
    End Try
  End Sub

End Class

Public Class RTMGraphPoints

  Friend Event GraphPointsAvailable(ByVal pts() As List(Of Utilities.ZGphPoint))
  Friend Event GraphPointProcessingTerminated()

  Friend WithEvents rtmData As ReadRTMData

  'member level variables
  ReadOnly log As TracerX.Logger = Logger.GetLogger("Basler.IXSATRO.ScreenLibrary.RTMGraphPoints")
  Private ReadOnly _app As IApplication
  Private ReadOnly _key As String
  Private ReadOnly _pollrate As Integer
  Private _x As Single = 0
  Private ReadOnly _xincrement As Single
  ''' <summary>
  ''' One list per series. The same list instances are cleared and refilled for every batch, so
  ''' subscribers see their contents replaced by the next batch.
  ''' </summary>
  Private ReadOnly _graphPoints() As List(Of Utilities.ZGphPoint)    'real data that is accumualted
  ''' <summary>
  ''' Only True is passed on to the reader, and setting False does not restart it. Both setters reach
  ''' rtmData only between StartGettingGraphPoints and ReadTerminated, and do nothing to it otherwise.
  ''' </summary>
  Friend WriteOnly Property Abort As Boolean
    Set(value As Boolean)
      ' A local copy is used so that ReadTerminated clearing rtmData between the check and the use
      ' cannot cause a null access.
      Dim reader As ReadRTMData = rtmData
      If value AndAlso reader IsNot Nothing Then
        reader.AbortRTMRead = True
      End If
      _abort = value
    End Set
  End Property
  Private _abort As Boolean
  Friend WriteOnly Property DataConsumed As Boolean
    Set(value As Boolean)
      Dim reader As ReadRTMData = rtmData
      If value AndAlso reader IsNot Nothing Then
        reader.DataConsumed = True
      End If
      _dataConsumed = value
    End Set
  End Property
  Private _dataConsumed As Boolean

  ''' <summary>
  ''' sampleRate is the X step added once per row of interleaved values, and numGraphs sets the
  ''' number of series.
  ''' </summary>
  Public Sub New(app As IApplication, numGraphs As Integer, sampleRate As Single, key As String, pollrate As Integer)
    _app = app
    _xincrement = sampleRate
    _key = key
    _pollrate = pollrate
    ReDim _graphPoints(numGraphs - 1)
    For i As Integer = 0 To numGraphs - 1
      _graphPoints(i) = New List(Of Utilities.ZGphPoint)
    Next
  End Sub

  Public Sub StartGettingGraphPoints()
    rtmData = New ReadRTMData(_app, _key, _pollrate)
    rtmData.StartReadingRawData()
  End Sub

  ' format is: | index: 0 for first mag, 1 for second mag... |amps4|amps3|amps2|amps1|amps4|amps3|...

  Protected Overridable Function ProcessData(ByVal rawData() As DeviceData) As Boolean Handles rtmData.DataToProcess
    'convert the string to x & y values... 8 char per data pt
    Dim rawString As String = rawData(0).Value
    Try
      ' A size mismatch is only logged; decoding goes on, and a trailing chunk shorter than 8
      ' characters is skipped below.
      If rawString.Length Mod (_graphPoints.Length * 8) <> 0 Then
        log.WarnFormat("Data is not correct size or does not have value for all plots.  dataSize: {0}.  should be multiple of {1}", rawString.Length, _graphPoints.Length * 8)
      End If
      Dim count As Integer = 0
      Dim currentx As Integer = 0


      For i As Integer = 0 To _graphPoints.Length - 1
        If _graphPoints(i) IsNot Nothing Then
          _graphPoints(i).Clear()
        End If
      Next

      ' CInt rounds, so 44 characters give 5.5, which rounds to 6 iterations; the check on the
      ' next line stops the loop at the 40-character mark.
      For i As Integer = 0 To CInt(rawString.Length / 8) - 1
        If count + 8 > rawString.Length Then Exit For
        Dim y_value As Single = ConvertHexToSingle(rawString.Substring(count, 8))
        Dim index As Integer = currentx Mod _graphPoints.Length  '0 based index
        ' X advances once per row. With 2 series, values 0 and 1 share one X and values 2 and 3
        ' share the next. _x carries across batches, so with a step of 0.5 the first batch starts
        ' at 0.5 and later batches keep climbing.
        If index = 0 Then
          _x += _xincrement
        End If
        Dim newPt As New Utilities.ZGphPoint(_x, y_value)
        _graphPoints(index).Add(newPt)
        'increment our counts
        count += 8
        currentx += 1
      Next

      ' DataConsumed is not set here, so a subscriber must set it True or the reader keeps
      ' skipping reads.
      RaiseEvent GraphPointsAvailable(_graphPoints)

    Catch ex As Exception
      log.Error(ex)
      ' The batch is dropped, and the reader is let go on to the next one.
      DataConsumed = True
      Return False
    End Try
    Return True
  End Function

  Protected Overridable Sub ReadTerminated() Handles rtmData.DataReadTerminated
    ' Cleared so that the Abort and DataConsumed setters no longer reach the finished reader.
    rtmData = Nothing
    RaiseEvent GraphPointProcessingTerminated()
  End Sub

  ''' <summary>
  ''' Each pair of hex characters becomes one byte in order, and the bytes are then reversed. For
  ''' example, "3F800000" gives 3F 80 00 00, reversed to 00 00 80 3F, which BitConverter reads as
  ''' 1.0 on a little-endian machine.
  ''' </summary>
  Protected Shared Function ConvertHexToSingle(ByVal hexValue As String) As Single
    Try
      Dim i, j As Integer
      Dim bytes(3) As Byte
      For i = 0 To hexValue.Length - 1 Step 2
        bytes(j) = Byte.Parse(hexValue.Chars(i) & hexValue.Chars(i + 1), Globalization.NumberStyles.HexNumber)
        j += 1
      Next
      Array.Reverse(bytes)
      Return BitConverter.ToSingle(bytes, 0)
    Catch ex As Exception
      ' Bad hex, odd length or more than 8 chars all end here and are passed on to the caller.
      Throw
    End Try
  End Function

End Class
