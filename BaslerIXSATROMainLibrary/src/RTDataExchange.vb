' Keeps a list of mappings from integer keys to display targets and writes each mapping's current
' value into its target. AddMapping fills the list. The worker classes set Value or Values on the
' entries and then call one of the Update methods, which pass each entry to its own DataExchange
' delegate or to DataExchange. DataExchange moves the call onto the control's UI thread when
' needed, and DataExchange_ThreadSafe writes the value according to the target's type. The Gph*
' and ProgressBar fields are shared by every mapping of one instance, so all graphs draw the same
' named curve with the same settings.
Imports Basler.Utilities

Public Class RTDataExchange
#Region " Private Members "
    ''' <summary>
    ''' Raised after a graph curve has been normalized to zero and carries the curve's last X as
    ''' read after normalization; when the update was marshaled, it fires on the control's UI
    ''' thread.
    ''' </summary>
    Public Event EvtLastXChanged(ByVal xval As Single)
    Public GphCurveName As String = "curve"
    Public GphSymbolType As ZedGraph.SymbolType = ZedGraph.SymbolType.Default
    Public GphCurveColor As Color = Color.Black

    Public GphOptionAppendPoints As Boolean = True
    Public GphAutoScroll As Boolean = True
    Public GphResetIfValuesAreNothing As Boolean = True

    Public GphMovingWindowSize As Integer = 0
    Public GphResetToZeroAfterXValue As Integer = -1
    Public GphResetWindowSize As Single = 100

    Public ProgressBarOptionAutoReset As Boolean = False
    Private _rtmdata As New List(Of RTData)
#End Region

#Region " Construction "

#End Region

#Region " Group (List) Functions "
    Public Function RTMDataCount() As Integer
        Return _rtmdata.Count
    End Function
    ''' <summary>
    ''' Returns the live list itself, so workers enumerate the same entries; adding or clearing
    ''' mappings while a worker's For Each runs makes the enumeration throw
    ''' InvalidOperationException.
    ''' </summary>
    Public Function RTMData() As List(Of RTData)
        Return _rtmdata
    End Function

    Public Function FindByKey(ByVal key As Integer) As RTData
        ' List.Find returns the first entry with the key, so a later duplicate is never reached
        ' here, and an unknown key yields Nothing.
        Return _rtmdata.Find(Function(s) s.Key = key)
    End Function

    Public Sub Clear()
        _rtmdata.Clear()
    End Sub

    Public Sub AddMapping(ByVal key As Integer, ByVal ctl As Object, Optional ByVal fmt As String = "")
        _rtmdata.Add( _
                     New RTData With {.Key = key, .Ctrl = ctl, .DataEx = Nothing, .Fmt = fmt} _
                   )
    End Sub
    Public Sub AddMapping(ByVal key As Integer, ByVal ctl As Object, ByVal usrObj As Object, Optional ByVal fmt As String = "")
        _rtmdata.Add( _
                     New RTData With {.Key = key, .Ctrl = ctl, .UserObject = usrObj, .DataEx = Nothing, .Fmt = fmt} _
                   )
    End Sub
    Public Sub AddMapping(ByVal key As Integer, ByVal ctl As Object, _
                          ByVal usrObj As Object, ByVal dEx As DataExchangeDelegate, _
                          Optional ByVal fmt As String = "")
        _rtmdata.Add( _
                     New RTData With {.Key = key, .Ctrl = ctl, .UserObject = usrObj, .DataEx = dEx, .Fmt = fmt} _
                   )
    End Sub

    Public Overridable Function UpdateControlByIndex(ByVal idx As Integer) As Boolean
        Dim cntrl As RTData = _rtmdata.Item(idx)

        ' An entry with its own DataEx delegate skips DataExchange, so that delegate runs on the
        ' calling thread and must do any marshaling itself.
        If cntrl.DataEx Is Nothing Then
            DataExchange(cntrl)
        Else
            cntrl.DataEx(cntrl)
        End If
    End Function

    Public Overridable Function UpdateControl(ByVal key As Integer) As Boolean
        ' The key must have been added with AddMapping; otherwise cntrl is Nothing when DataEx is
        ' read.
        Dim cntrl As RTData = FindByKey(key)

        If cntrl.DataEx Is Nothing Then
            DataExchange(cntrl)
        Else
            cntrl.DataEx(cntrl)
        End If
    End Function


    Public Overridable Function UpdateControls() As Boolean
        For Each cntrl As RTData In _rtmdata
            If cntrl.DataEx Is Nothing Then
                DataExchange(cntrl)
            Else
                cntrl.DataEx(cntrl)
            End If
        Next
    End Function
#End Region

#Region " DataExchange "
    Public Sub DataExchange(ByVal data As RTData)
        ' Invoke is synchronous and runs this same method on the control's UI thread, where
        ' InvokeRequired is False, so the second pass reaches DataExchange_ThreadSafe; targets
        ' that are not Controls are written on the caller's thread.
        If TypeOf (data.Ctrl) Is Control AndAlso DirectCast(data.Ctrl, Control).InvokeRequired Then
            Dim d As New Basler.IXSATRO.MainLibrary.DataExchangeDelegate(AddressOf DataExchange)
            DirectCast(data.Ctrl, Control).Invoke(d, New Object() {data})
        Else
            DataExchange_ThreadSafe(data)
        End If
    End Sub
    Protected Overridable Sub DataExchange_ThreadSafe(ByVal Data As RTData)
        ''
        '' 1. Check Ctrl, cast to control, check InvokeRequired, call DataExchage_ThreadSafe, if InvokeRequired
        '' 2. If Ctrl is not control or InvokeRequired= false, then call DataExchange_ThreadSafe
        
        If TypeOf (Data.Ctrl) Is Windows.Forms.TextBox Then
            Dim tb As Windows.Forms.TextBox = DirectCast(Data.Ctrl, Windows.Forms.TextBox)

            ' Without a format the string is shown as is; with one, Value must convert to Double,
            ' e.g. Fmt "{0:F2}" and Value "42" show 42.00 in the current culture.
            If String.IsNullOrEmpty(Data.Fmt) Then
                tb.Text = Data.Value
            Else
                tb.Text = String.Format(Data.Fmt, CDbl(Data.Value))
            End If

            tb.Refresh()
        End If

        If TypeOf (Data.Ctrl) Is Windows.Forms.Label Then
            Dim tb As Windows.Forms.Label = DirectCast(Data.Ctrl, Windows.Forms.Label)

            If String.IsNullOrEmpty(Data.Fmt) Then
                tb.Text = Data.Value
            Else
                tb.Text = String.Format(Data.Fmt, CDbl(Data.Value))
            End If

            tb.Refresh()
        End If

        If TypeOf (Data.Ctrl) Is ZedGraph.ZedGraphControl Then
            Dim ClearGraph As Boolean = False
            Dim ctrlGraph As ZedGraph.ZedGraphControl = DirectCast(Data.Ctrl, ZedGraph.ZedGraphControl)

            ' A Nothing Values means a reset when this option is set: ZGphUtils.Clear is called,
            ' then SetXMinMax with 0 and GphResetWindowSize (100 by default); otherwise the update
            ' is ignored.
            If Me.GphResetIfValuesAreNothing Then
                If (Data.Values Is Nothing) Then
                    Basler.Utilities.ZGphUtils.Clear(ctrlGraph, True, True)
                    Basler.Utilities.ZGphUtils.SetXMinMax(ctrlGraph, 0, Me.GphResetWindowSize)
                  
                    Exit Sub
                End If
            Else
                If (Data.Values Is Nothing) Then
                    Exit Sub
                End If
            End If

            If ctrlGraph Is Nothing Then Exit Sub

            If Not Me.GphOptionAppendPoints Then
                ZGphUtils.RemoveCurve(ctrlGraph, Me.GphCurveName)
            End If

            ' Values must hold a List(Of ZGphPoint) or DirectCast throws; an empty list leaves the
            ' graph untouched.
            Dim values As List(Of ZGphPoint) = DirectCast(Data.Values, List(Of ZGphPoint))

            If values.Count = 0 Then
                Exit Sub
            End If

            Dim zph As ZedGraph.ZedGraphControl = ctrlGraph
            With zph
                ZGphUtils.Line.AddPoints(ctrlGraph, values, Me.GphCurveName, Me.GphCurveColor, Me.GphSymbolType, Me.GphMovingWindowSize)
                ZGphUtils.Line.SetColor(ctrlGraph, Me.GphCurveName, Me.GphCurveColor)
                ZGphUtils.Refresh(ctrlGraph)

                If Me.GphAutoScroll Then
                    ' Scrolling follows the X of the last point in this batch.
                    ZGphUtils.AutoScrollX(ctrlGraph, values.Item(values.Count - 1).X)
                End If

                ZGphUtils.Refresh(ctrlGraph)
            End With

            If Me.GphResetToZeroAfterXValue > 0 Then
                Dim curve As ZedGraph.CurveItem = ZGphUtils.FindCurve(ctrlGraph, Me.GphCurveName)
                If curve Is Nothing Then Exit Sub
                ' With the threshold at 500, a curve ending at X 512 is normalized and the event
                ' raised, while one ending at 499 is left alone; the default -1 skips this step.
                If curve.Points(curve.Points.Count - 1).X < Me.GphResetToZeroAfterXValue Then Exit Sub

                ZGphUtils.Line.NormalizePointsToZero(ctrlGraph, Me.GphCurveName)
                RaiseEvent EvtLastXChanged(curve.Points(curve.Points.Count - 1).X)
            End If
        End If

        If TypeOf (Data.Ctrl) Is Windows.Forms.ProgressBar Then
            If Data.Value Is Nothing Then Exit Sub

            Dim ctrlBar As Windows.Forms.ProgressBar = DirectCast(Data.Ctrl, Windows.Forms.ProgressBar)
            ' Value is an increment added to the bar's current position: with Minimum 0, Maximum
            ' 100 and position 90, "15" gives 105, which becomes 100, or 0 with
            ' ProgressBarOptionAutoReset; reaching exactly 100 takes the same path, and totals
            ' below Minimum clamp to Minimum.
            Dim i As Integer = ctrlBar.Value + CInt(Data.Value)
            If (i < ctrlBar.Minimum) Then
                ctrlBar.Value = ctrlBar.Minimum
            ElseIf (i >= ctrlBar.Maximum) Then
                If (Me.ProgressBarOptionAutoReset) Then
                    ctrlBar.Value = ctrlBar.Minimum
                Else
                    ctrlBar.Value = ctrlBar.Maximum
                End If
            Else
                ctrlBar.Value = i
            End If
        End If
    End Sub
#End Region

End Class
