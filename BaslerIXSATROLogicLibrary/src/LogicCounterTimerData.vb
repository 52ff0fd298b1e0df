' Counter and timer definitions are read from the LogicCountersTimers table of a device database
' into two lists, and the class tracks which entries are in use. The constructor loads the lists,
' then sets the totals and available counts from the number of entries loaded. The public methods
' take 1-based numbers, so number n always refers to list position n-1. The Mark methods set an
' entry's used flag and adjust the available count. The Check and GetFirst methods only read the
' flags. The nested item classes hold each entry's name, number, setting names and user values.
Imports System.Data.SqlClient
Imports Basler.IXSATRO.DataLibrary

<Serializable()> _
Public Class LogicCounterTimerData

#Region " Class Members"

    ''' <summary>
    ''' The initial 16 is always replaced by the loaded count in the constructor. After that, only
    ''' MarkCounterStatus and the property setter change it.
    ''' </summary>
    Private _availableCounters As Int32 = 16

    Private _availableTimers As Int32 = 16

    ''' <summary>
    ''' This list is filled once, by LoadCounterTimerData, in the order of the Number column.
    ''' Counter number n is always list position n-1. That position matches the Number column only
    ''' when the stored Numbers run 1, 2, 3 and so on without gaps.
    ''' </summary>
    Private ReadOnly _counters As List(Of LogicCounterDataItem)

    Private ReadOnly _timers As List(Of LogicTimerDataItem)

    ''' <summary>
    ''' This is replaced in the constructor by the loaded count, so it is 0 when no rows were
    ''' read.
    ''' </summary>
    Private ReadOnly _totalCountersAvailable As Int32 = 16

    ''' <summary>
    ''' Like _totalCountersAvailable, this is replaced in the constructor by the number of timers
    ''' loaded.
    ''' </summary>
    Private ReadOnly _totalTimersAvailable As Int32 = 16

#End Region

#Region " Properties and Related Methods"


    ''' <summary>
    ''' The setter writes the count directly and does not check it against the CounterUsed flags.
    ''' </summary>
    Public Property AvailableCounters() As Int32
        Get
            Return _availableCounters
        End Get
        Set(ByVal value As Int32)
            _availableCounters = value
        End Set
    End Property

    Public Property AvailableTimers() As Int32
        Get
            Return _availableTimers
        End Get
        Set(ByVal value As Int32)
            _availableTimers = value
        End Set
    End Property

    ''' <summary>
    ''' The list itself is returned, so callers can change the entries and their used flags without
    ''' going through MarkCounterStatus.
    ''' </summary>
    Public ReadOnly Property Counters() As List(Of LogicCounterDataItem)
        Get
            Return _counters
        End Get
    End Property

    Public ReadOnly Property Timers() As List(Of LogicTimerDataItem)
        Get
            Return _timers
        End Get
    End Property

    Public ReadOnly Property TotalCountersAvailable() As Int32
        Get
            Return _totalCountersAvailable
        End Get
    End Property

    Public ReadOnly Property TotalTimersAvailable() As Int32
        Get
            Return _totalTimersAvailable
        End Get
    End Property

#End Region

#Region " Constructors"

    ''' <summary>
    ''' Any error while loading is passed on to the caller. With no rows, every count is 0 and
    ''' GetFirstAvailableCounter returns -1.
    ''' </summary>
    Public Sub New(ByVal databasePathandName As String)

        _counters = New List(Of LogicCounterDataItem)
        _timers = New List(Of LogicTimerDataItem)

        LoadCounterTimerData(databasePathandName)

        ' These are set only after the load, so they equal the number of Counter and Timer rows
        ' actually read. The available counts start equal to the totals because every loaded entry
        ' starts with its used flag False.
        _totalCountersAvailable = Counters.Count()
        _totalTimersAvailable = Timers.Count()
        _availableCounters = Counters.Count()
        _availableTimers = Timers.Count()

    End Sub

#End Region

#Region "Public Methods"

    Public Function CheckIfCounterAvailable(ByVal counterNumber As Integer) As Boolean

        ' counterNumber is 1-based. With 16 counters, 17 returns False and 3 checks Counters(2).
        ' Zero or a negative number is not caught by the first test, so indexing with it throws
        ' ArgumentOutOfRangeException.
        If counterNumber > Counters.Count() OrElse Counters(counterNumber - 1).CounterUsed Then
            Return False
        End If

        Return True

    End Function

    Public Function CheckIfTimerAvailable(ByVal timerNumber As Integer) As Boolean

        ' The same 1-based rule as for counters applies. A number above Timers.Count returns
        ' False, and 0 or less throws when the list is indexed.
        If timerNumber > Timers.Count() OrElse Timers(timerNumber - 1).TimerUsed Then
            Return False
        End If

        Return True

    End Function

    Public Function GetFirstAvailableCounter() As Integer


        ' The scan runs in list order and returns the 1-based number of the first unused counter.
        ' For example, if the first two are used it returns 3. It returns -1 when every counter is
        ' used or the list is empty.
        For counter As Integer = 0 To Counters.Count - 1 Step 1

            If Counters(counter).CounterUsed = False Then
                Return counter + 1
            End If

        Next


        Return -1


    End Function

    Public Function GetFirstAvailableTimer() As Integer


        ' This returns the 1-based number of the first unused timer, or -1 when every timer is
        ' used or there are none.
        For timer As Integer = 0 To Timers.Count - 1 Step 1

            If Timers(timer).TimerUsed = False Then
                Return timer + 1
            End If

        Next


        Return -1

    End Function

    ''' <summary>
    ''' The available count moves by one on every call, whether or not the flag actually changed. It
    ''' stays equal to the number of unused counters only if each True call for a counter is matched
    ''' by one False call. A number outside 1 to Counters.Count throws ArgumentOutOfRangeException
    ''' before the count is touched.
    ''' </summary>
    Public Sub MarkCounterStatus(ByVal counterNumber As Integer, ByVal status As Boolean)

        Counters(counterNumber - 1).CounterUsed = status

        If status = True Then
            _availableCounters = _availableCounters - 1
        Else
            _availableCounters += 1
        End If

    End Sub

    Public Sub MarkTimerStatus(ByVal timerNumber As Integer, ByVal status As Boolean)

        ' The flag is set first, so an out-of-range timerNumber throws before AvailableTimers
        ' changes. The count then changes through the property setter, not the field.
        Timers(timerNumber - 1).TimerUsed = status

        If status = True Then
            AvailableTimers -= 1

        Else
            AvailableTimers += 1
        End If

    End Sub


#End Region

#Region " General Methods"

    ''' <summary>
    ''' The Name column decides the kind. Only "Counter" and "Timer" rows are kept, and other
    ''' rows are skipped. Any exception ends the read and is passed on to the caller.
    ''' </summary>
    Private Sub LoadCounterTimerData(ByVal databasePathAndName As String)

        Try


            ' The Using block disposes the database on every exit: the early Return, normal
            ' completion, or an exception.
            Using database As MainDatabase = New MainDatabase(databasePathAndName)
                With database
                    ' A device database without this table has no counters or timers.
                    If Not .CheckIfTableExists("LogicCountersTimers") Then
                        Return
                    End If

                    ' The rows are ordered by Number, so each list is in Number order and the
                    ' 1-based lookups follow it.
                    Using reader As IDataReader = .ReadData(.ReadAllDataFromTableOrderedCommand("LogicCountersTimers", "Number"))


                        While reader.Read()

                            ' The Name column is both the kind and the start of the item's name. A
                            ' row with Name "Counter" and Number 3 gives the item name "Counter3".
                            Dim counterOrTimer As String = reader.Item("Name").ToString

                            If counterOrTimer = "Counter" Then

                                Dim counter As New LogicCounterDataItem

                                counter.Name = reader.Item("Name").ToString + reader.Item("Number").ToString
                                ' CInt parses the Number text. A non-numeric value throws
                                ' InvalidCastException, which ends the load.
                                counter.Number = CInt(reader.Item("Number").ToString)
                                ' Only setting names are loaded here. UserName stays Nothing and
                                ' CountLevel stays 0 until a caller sets them.
                                counter.UserNameSettingName = reader.Item("Name_SettingName").ToString
                                counter.CountLevelSettingName = reader.Item("Level_SettingName").ToString

                                _counters.Add(counter)

                            ElseIf counterOrTimer = "Timer" Then

                                Dim timer As New LogicTimerDataItem

                                timer.Name = reader.Item("Name").ToString + reader.Item("Number").ToString
                                timer.Number = CInt(reader.Item("Number").ToString)
                                timer.UserNameSettingName = reader.Item("Name_SettingName").ToString
                                ' A timer row carries three level setting names, read from
                                ' Level_SettingName, Level_SettingName2 and Level_SettingName3.
                                ' TimerLevel, TimerLevelHours and TimerLevelMinutes are not set by
                                ' the load.
                                timer.TimerLevelSettingName = reader.Item("Level_SettingName").ToString
                                timer.TimerLevelSettingName2 = reader.Item("Level_SettingName2").ToString
                                timer.TimerLevelSettingName3 = reader.Item("Level_SettingName3").ToString


                                _timers.Add(timer)

                            End If

                        End While

                    End Using

                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Counter and Timer Item Classes"


    ''' <summary>
    ''' This holds one counter row. CounterUsed starts False, and the Mark and Check methods of the
    ''' outer class read and write it.
    ''' </summary>
    <Serializable()> _
    Public Class LogicCounterDataItem
        Private _name As String

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Private _number As Int32
        Public Property Number() As Int32
            Get
                Return _number
            End Get
            Set(ByVal value As Int32)
                _number = value
            End Set
        End Property

        Private _userName As String
        Public Property UserName() As String
            Get
                Return _userName
            End Get
            Set(ByVal value As String)
                _userName = value
            End Set
        End Property

        Private _userNameSettingName As String
        Public Property UserNameSettingName() As String
            Get
                Return _userNameSettingName
            End Get
            Set(ByVal value As String)
                _userNameSettingName = value
            End Set
        End Property

        Private _countLevel As Int32
        Public Property CountLevel() As Int32
            Get
                Return _countLevel
            End Get
            Set(ByVal value As Int32)
                _countLevel = value
            End Set
        End Property

        Private _countLevelSettingName As String
        Public Property CountLevelSettingName() As String
            Get
                Return _countLevelSettingName
            End Get
            Set(ByVal value As String)
                _countLevelSettingName = value
            End Set
        End Property


        Private _counterUsed As Boolean
        Public Property CounterUsed() As Boolean
            Get
                Return _counterUsed
            End Get
            Set(ByVal value As Boolean)
                _counterUsed = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' This holds one timer row. TimerUsed starts False and is managed through MarkTimerStatus.
    ''' </summary>
    <Serializable()> _
    Public Class LogicTimerDataItem

        Private _name As String
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property

        Private _number As Int32
        Public Property Number() As Int32
            Get
                Return _number
            End Get
            Set(ByVal value As Int32)
                _number = value
            End Set
        End Property

        Private _userName As String
        Public Property UserName() As String
            Get
                Return _userName
            End Get
            Set(ByVal value As String)
                _userName = value
            End Set
        End Property

        Private _userNameSettingName As String
        Public Property UserNameSettingName() As String
            Get
                Return _userNameSettingName
            End Get
            Set(ByVal value As String)
                _userNameSettingName = value
            End Set
        End Property

        Private _timerLevel As Single
        Public Property TimerLevel() As Single
            Get
                Return _timerLevel
            End Get
            Set(ByVal value As Single)
                _timerLevel = value
            End Set
        End Property

        Private _timerLevelHours As Int32
        Public Property TimerLevelHours() As Int32
            Get
                Return _timerLevelHours
            End Get
            Set(ByVal value As Int32)
                _timerLevelHours = value
            End Set
        End Property

        Private _timerLevelMinutes As Int32
        Public Property TimerLevelMinutes() As Int32
            Get
                Return _timerLevelMinutes
            End Get
            Set(ByVal value As Int32)
                _timerLevelMinutes = value
            End Set
        End Property

        Private _timerLevelSettingName As String
        Public Property TimerLevelSettingName() As String
            Get
                Return _timerLevelSettingName
            End Get
            Set(ByVal value As String)
                _timerLevelSettingName = value
            End Set
        End Property


        Private _timerLevelSettingName2 As String
        Public Property TimerLevelSettingName2() As String

            Get
                Return _timerLevelSettingName2
            End Get
            Set(ByVal value As String)
                _timerLevelSettingName2 = value
            End Set
        End Property


        Private _timerLevelSettingName3 As String
        Public Property TimerLevelSettingName3() As String
            Get
                Return _timerLevelSettingName3
            End Get
            Set(ByVal value As String)
                _timerLevelSettingName3 = value
            End Set
        End Property


        Private _timerUsed As Boolean
        Public Property TimerUsed() As Boolean
            Get
                Return _timerUsed
            End Get
            Set(ByVal value As Boolean)
                _timerUsed = value
            End Set
        End Property
    End Class

#End Region

End Class
