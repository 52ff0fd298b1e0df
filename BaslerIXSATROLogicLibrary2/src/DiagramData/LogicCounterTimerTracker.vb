Namespace DiagramData

    ''' <summary>
    ''' Tracks 64 counter slots and 64 timer slots. Only the first LogicCountersAvailable or
    ''' LogicTimersAvailable slots are enabled. Used marks a slot placed in the diagram, and the
    ''' Available counts cover only enabled slots that are unused.
    ''' </summary>
    <Serializable()> _
    Public Class LogicCounterTimerTracker

#Region "Data Members"

        ''' <summary>
        ''' List that contains all available LogicCounterTimerTrackerItem(s), for counters.
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _counters As List(Of LogicCounterTimerTrackerItem)

        ''' <summary>
        ''' List that contains all available LogicCounterTimerTrackerItem(s), for timers.
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly _timers As List(Of LogicCounterTimerTrackerItem)

        ''' <summary>
        ''' Total number of logic counters available for this device.
        ''' </summary>
        ''' <remarks></remarks>
        Private _totalCountersAvailable As Integer = 16

        ''' <summary>
        ''' Total number of logic timers available for this device.
        ''' </summary>
        ''' <remarks></remarks>
        Private _totalTimersAvailable As Integer = 16

#End Region

#Region "Properties"

        ''' <summary>
        ''' Number of available logic counters currently available for this device.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property AvailableCounters As Integer = 16

        ''' <summary>
        ''' Number of available logic timers currently available for this device.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property AvailableTimers As Integer = 16

        ''' <summary>
        ''' List of counters that i contains all the available Counters, and available classes
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Counters As List(Of LogicCounterTimerTrackerItem)
            Get
                Return _counters
            End Get
        End Property

        ''' <summary>
        ''' List of timers that i contains all the available Timers, and available classes
        ''' </summary>
        Public ReadOnly Property Timers As List(Of LogicCounterTimerTrackerItem)
            Get
                Return _timers
            End Get
        End Property

        ''' <summary>
        ''' Total number of logic counters available for the currenlty started device.
        ''' May go beyond 64 (logic engine constant) if DAC or DVC is loaded.
        ''' </summary>
        Public ReadOnly Property TotalCountersAvailable As Integer
            Get
                Return _totalCountersAvailable
            End Get
        End Property

        ''' <summary>
        ''' Total number of logic timersavailable for the currently started device.
        ''' May go beyoind 64 (logic engine constant) if DAC or DVC is loaded.
        ''' </summary>
        Public ReadOnly Property TotalTimersAvailable As Integer
            Get
                Return _totalTimersAvailable
            End Get
        End Property

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Both lists must exist before SetupCountersTimersData fills them. Available starts equal
        ''' to the total because no slot is used yet.
        ''' </summary>
        Public Sub New(logicConstraints As DeviceData.LogicConstraints)
            _counters = New List(Of LogicCounterTimerTrackerItem)
            _timers = New List(Of LogicCounterTimerTrackerItem)
            SetupCountersTimersData(logicConstraints)
            _totalCountersAvailable = logicConstraints.LogicCountersAvailable
            _totalTimersAvailable = logicConstraints.LogicTimersAvailable
            AvailableCounters = _totalCountersAvailable
            AvailableTimers = _totalTimersAvailable
        End Sub

#End Region

#Region "Public Methods"

        Public Function CheckCounterNumber(counterNumber As Integer) As Boolean
            ' Numbers are 1-based and the list is 0-based. OrElse stops before indexing when the
            ' number is outside 1..64. Disabled slots are not rejected here.
            If ((counterNumber < 1) OrElse (counterNumber > 64)) OrElse (Counters(counterNumber - 1).Used) Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function CheckTimerNumber(timerNumber As Integer) As Boolean
            If ((timerNumber < 1) OrElse (timerNumber > 64)) OrElse (Timers(timerNumber - 1).Used) Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Returns a 1-based counter number, or -1 when every enabled counter is used.
        ''' </summary>
        Public Function GetFirstAvailableCounter() As Integer
            Dim i As Integer = -1
            For index = 0 To Counters.Count - 1
                'ignore disabled counters
                If Not (Counters(index).Used) AndAlso Counters(index).Enabled Then
                    Return index + 1
                End If
            Next
            Return i
        End Function

        ''' <summary>
        ''' Returns a 1-based timer number, or -1 when every enabled timer is used.
        ''' </summary>
        Public Function GetFirstAvailableTimer() As Integer
            Dim i As Integer = -1
            For index = 0 To Timers.Count - 1
                'ignore disabled timers
                If Not (Timers(index).Used) AndAlso Timers(index).Enabled Then
                    Return index + 1
                End If
            Next
            Return i
        End Function

        ''' <summary>
        ''' There is no range check, so a number outside 1..64 throws from the list indexer.
        ''' </summary>
        Public Function GetCounterEnabledStatus(counterNumber As Integer) As LogicHelpers.EnabledStatusEnum
            Dim enabledStatus = LogicHelpers.EnabledStatusEnum.Enabled
            If Not Counters(counterNumber - 1).Enabled Then
                enabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
            End If
            Return enabledStatus
        End Function

        Public Function GetTimerEnabledStatus(timerNumber As Integer) As LogicHelpers.EnabledStatusEnum
            Dim enabledStatus = LogicHelpers.EnabledStatusEnum.Enabled
            If Not Timers(timerNumber - 1).Enabled Then
                enabledStatus = LogicHelpers.EnabledStatusEnum.DisabledByPLCCodeCCValue
            End If
            Return enabledStatus
        End Function

        ''' <summary>
        ''' Used is always set, but AvailableCounters changes only for enabled slots. The count
        ''' moves on every call, so call this only when the used state actually changes.
        ''' </summary>
        Public Sub MarkCounterStatus(counterNumber As Integer, status As Boolean)
            If (counterNumber < 1) OrElse (counterNumber > 64) Then
                Throw New ArgumentException("Counter Number is not valid.")
            End If

            Counters(counterNumber - 1).Used = status
            If Counters(counterNumber - 1).Enabled Then
                If status Then
                    AvailableCounters -= 1
                Else
                    AvailableCounters += 1
                End If
            End If
        End Sub

        ''' <summary>
        ''' Used is always set, but AvailableTimers changes only for enabled slots. The count moves
        ''' on every call, so call this only when the used state actually changes.
        ''' </summary>
        Public Sub MarkTimerStatus(timerNumber As Integer, status As Boolean)
            If (timerNumber < 1) OrElse (timerNumber > 64) Then
                Throw New ArgumentException("Timer Number is not valid.")
            End If

            Timers(timerNumber - 1).Used = status
            If Timers(timerNumber - 1).Enabled Then
                If status Then
                    AvailableTimers -= 1
                Else
                    AvailableTimers += 1
                End If
            End If
        End Sub

        ''' <summary>
        ''' In case there is a change in the total number of available counters or timers, update existing counters
        ''' and timers properly.
        ''' </summary>
        ''' <param name="logicConstraints">DeviceData.LogicConstraints</param>
        Public Sub UpdateCountersTimerData(logicConstraints As DeviceData.LogicConstraints)
            ' Counters outside the new total are disabled but keep their Used flag. Availability
            ' is then recounted. Example: the total drops from 16 to 8 while counters 3 and 12 are
            ' used; counter 12 is disabled, so 7 remain available.
            If _totalCountersAvailable <> logicConstraints.LogicCountersAvailable Then
                For counterIndex = 1 To 64
                    If counterIndex <= logicConstraints.LogicCountersAvailable Then
                        Counters(counterIndex - 1).Enabled = True
                    Else
                        Counters(counterIndex - 1).Enabled = False
                    End If
                Next
                _totalCountersAvailable = logicConstraints.LogicCountersAvailable
                AvailableCounters = AdjustAvailableItems(Counters, _totalCountersAvailable)
            End If

            ' Same as for counters: timers outside the new total are disabled but keep Used, and
            ' availability is recounted from scratch.
            If _totalTimersAvailable <> logicConstraints.LogicTimersAvailable Then
                For timerIndex = 1 To 64
                    If timerIndex <= logicConstraints.LogicTimersAvailable Then
                        Timers(timerIndex - 1).Enabled = True
                    Else
                        Timers(timerIndex - 1).Enabled = False
                    End If
                Next
                _totalTimersAvailable = logicConstraints.LogicTimersAvailable
                AvailableTimers = AdjustAvailableItems(Timers, _totalTimersAvailable)
            End If
        End Sub


#End Region

#Region "Private Methods"

        ''' <summary>
        ''' As app counters and app timers get marked and unmarked, available items have to be adjusted.
        ''' </summary>
        ''' <param name="itemList">List of counters or timers, that needs to be adjusted</param>
        ''' <param name="totalAvailable">Total number of available APP items(timers/counters)</param>
        ''' <returns>Number of currently available app items(timers/counters)</returns>
        ''' <remarks></remarks>
        Private Function AdjustAvailableItems(itemList As List(Of LogicCounterTimerTrackerItem), totalAvailable As Integer) As Integer
            ' Starts from the total and subtracts each enabled, used item. The loop stops once the
            ' count reaches 0, so a non-negative total never yields a negative result.
            Dim availableItems As Integer = totalAvailable
            For Each item As LogicCounterTimerTrackerItem In itemList
                If item.Enabled AndAlso item.Used Then
                    availableItems -= 1
                End If
                If availableItems = 0 Then
                    Exit For
                End If
            Next
            Return availableItems
        End Function

        Private Sub SetupCountersTimersData(logicConstraints As DeviceData.LogicConstraints)
            Try
                ' Both lists always hold 64 items whatever the device limit is, which keeps
                ' indexes 0..63 valid for the range checks elsewhere.
                For itemIndex = 1 To 64
                    Dim item = New LogicCounterTimerTrackerItem("Counter",
                                                                itemIndex)
                    If itemIndex <= logicConstraints.LogicCountersAvailable Then
                        item.Enabled = True
                    End If
                    _counters.Add(item)
                Next
                For itemIndex = 1 To 64
                    Dim item = New LogicCounterTimerTrackerItem("Timer",
                                                                itemIndex)
                    If itemIndex <= logicConstraints.LogicTimersAvailable Then
                        item.Enabled = True
                    End If
                    _timers.Add(item)
                Next
            Catch ex As Exception
                ' A bare Throw rethrows with the original stack trace.
                Throw
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' One counter or timer slot. Number is 1-based and matches its list index plus one.
        ''' </summary>
        <Serializable()> _
        Public Class LogicCounterTimerTrackerItem

            Public Sub New(name As String, number As Integer)
                _name = name
                _number = number
            End Sub

            ''' <summary>
            ''' Name of the item "Timer" or "Counter"
            ''' </summary>
            Public ReadOnly Property Name As String
                Get
                    Return _name
                End Get
            End Property
            Private ReadOnly _name As String

            ''' <summary>
            ''' Item's number
            ''' </summary>
            Public ReadOnly Property Number As Integer
                Get
                    Return _number
                End Get
            End Property
            Private ReadOnly _number As Integer

            Public Property Enabled As Boolean

            Public Property Used As Boolean
        End Class

    End Class

End Namespace
