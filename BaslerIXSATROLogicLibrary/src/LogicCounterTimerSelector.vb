' A dialog that lets the user choose one of up to 16 logic counters or logic timers, depending on
' the mode given to the constructor. The constructor only stores the mode, the shared data object,
' the number already assigned and the timer title version. When the form loads, the captions are
' set for that mode and SetInitialState fills each row from the data object, checks the starting
' row, disables rows already in use and hides rows past the available count. Each row's
' CheckedChanged handler records its number, and the OK handler turns that choice into the
' DialogResult that the caller reads along with SelectedNumber.
Imports Basler.IXSATRO.CustomControls

Public Class LogicCounterTimerSelector

    ''' <summary>
    ''' Chosen once at construction. It decides the captions, whether SetInitialState reads the
    ''' Counters or the Timers collection, and how each row's level is formatted.
    ''' </summary>
    Private _formmode As FormModeType
    ''' <summary>
    ''' Row the caller's function already uses. That row is pre-checked and stays enabled even when
    ''' marked used, and uiOK_Click compares the final choice against it.
    ''' </summary>
    Private _startNumber As Integer
    ''' <summary>
    ''' Only read by this form, to get the available count and each row's used flag, level and name.
    ''' </summary>
    Private _functionData As LogicCounterTimerData
    ''' <summary>
    ''' Used only in timer mode. A value above 1 shows each level as hours, minutes and seconds; 1
    ''' or below shows the TimerLevel value alone.
    ''' </summary>
    Private _timerTitleVersion As Integer

#Region "Form Mode Type Enumeration"

    ''' <summary>
    ''' Every branch in the form tests only for LogicCounters, so any other value takes the timer
    ''' path.
    ''' </summary>
    Public Enum FormModeType
        LogicTimers = 0
        LogicCounters = 1
    End Enum

#End Region

#Region "Selected Function Number Property"

    ''' <summary>
    ''' Stays 0 until a row's CheckedChanged handler sees that row checked. uiOK_Click treats 0 as
    ''' "nothing chosen".
    ''' </summary>
    Dim _selectedNumber As Integer
    ''' <summary>
    ''' Read by the caller after the dialog closes. It holds 1 to 16 once a row has been checked,
    ''' but it is only meaningful when the result is OK.
    ''' </summary>
    Public ReadOnly Property SelectedNumber() As Integer
        Get
            Return _selectedNumber
        End Get
    End Property

#End Region

#Region "Class Constructor"

    ''' <summary>
    ''' InitializeComponent has to run before anything touches the ui controls. The data object is
    ''' kept as given and is not read until Load. A startNumber outside 1 to 16, such as 0, leaves
    ''' every row unchecked, because SetInitialState only matches n from 1 to 16.
    ''' </summary>
    Public Sub New(ByVal formMode As FormModeType, ByVal logicCounterTimerData As LogicCounterTimerData, ByVal startNumber As Integer, ByVal timerTitleVersion As Integer)

        MyBase.New()
        InitializeComponent()
        _formmode = formMode
        _functionData = logicCounterTimerData
        _startNumber = startNumber
        _timerTitleVersion = timerTitleVersion

    End Sub

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Captions come from MLString.ml_string, with each numeric id passed alongside its English
    ''' text. The counter and timer branches set the same seventeen controls plus the form title, so
    ''' both modes label every row.
    ''' </summary>
    Private Sub LogicCounterTimerSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If _formmode = FormModeType.LogicCounters Then

            Me.Text = MLString.ml_string(185, "Logic Counter Properties")
            uiFunctionElements.Text = MLString.ml_string(186, "Logic Counters")
            uiFunctionTypeLabel.Text = MLString.ml_string(157, "Counter")
            uiFunctionLevelLabel.Text = MLString.ml_string(187, "Count Level")
            uiFunctionNameLabel.Text = MLString.ml_string(188, "Counter Name")
            uiFunction1.Text = MLString.ml_string(189, "Counter 1")
            uiFunction2.Text = MLString.ml_string(190, "Counter 2")
            uiFunction3.Text = MLString.ml_string(191, "Counter 3")
            uiFunction4.Text = MLString.ml_string(192, "Counter 4")
            uiFunction5.Text = MLString.ml_string(193, "Counter 5")
            uiFunction6.Text = MLString.ml_string(194, "Counter 6")
            uiFunction7.Text = MLString.ml_string(195, "Counter 7")
            uiFunction8.Text = MLString.ml_string(196, "Counter 8")
            uiFunction9.Text = MLString.ml_string(197, "Counter 9")
            uiFunction10.Text = MLString.ml_string(198, "Counter 10")
            uiFunction11.Text = MLString.ml_string(199, "Counter 11")
            uiFunction12.Text = MLString.ml_string(200, "Counter 12")
            uiFunction13.Text = MLString.ml_string(201, "Counter 13")
            uiFunction14.Text = MLString.ml_string(202, "Counter 14")
            uiFunction15.Text = MLString.ml_string(203, "Counter 15")
            uiFunction16.Text = MLString.ml_string(204, "Counter 16")
        Else

            Me.Text = MLString.ml_string(205, "Logic Timer Properties")
            uiFunctionElements.Text = MLString.ml_string(206, "Logic Timers")
            uiFunctionTypeLabel.Text = MLString.ml_string(207, "Timer")
            uiFunctionLevelLabel.Text = MLString.ml_string(208, "Time Delay")
            uiFunctionNameLabel.Text = MLString.ml_string(209, "Timer Name")
            uiFunction1.Text = MLString.ml_string(210, "Timer 1")
            uiFunction2.Text = MLString.ml_string(211, "Timer 2")
            uiFunction3.Text = MLString.ml_string(212, "Timer 3")
            uiFunction4.Text = MLString.ml_string(213, "Timer 4")
            uiFunction5.Text = MLString.ml_string(214, "Timer 5")
            uiFunction6.Text = MLString.ml_string(215, "Timer 6")
            uiFunction7.Text = MLString.ml_string(216, "Timer 7")
            uiFunction8.Text = MLString.ml_string(217, "Timer 8")
            uiFunction9.Text = MLString.ml_string(218, "Timer 9")
            uiFunction10.Text = MLString.ml_string(219, "Timer 10")
            uiFunction11.Text = MLString.ml_string(220, "Timer 11")
            uiFunction12.Text = MLString.ml_string(221, "Timer 12")
            uiFunction13.Text = MLString.ml_string(222, "Timer 13")
            uiFunction14.Text = MLString.ml_string(223, "Timer 14")
            uiFunction15.Text = MLString.ml_string(224, "Timer 15")
            uiFunction16.Text = MLString.ml_string(225, "Timer 16")

        End If

        ' Runs on Load rather than in the constructor, once the window exists, to apply the
        ' data-driven state to the already captioned rows.
        SetInitialState()

    End Sub

#End Region

#Region "Control Events"

    ''' <summary>
    ''' Leaves _selectedNumber as it is, so a caller must check DialogResult before reading
    ''' SelectedNumber.
    ''' </summary>
    Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click

        ' OK reports DialogResult.OK only when a number is chosen and differs from the one passed
        ' in. Picking the same row again, or pressing OK with nothing checked, returns Cancel, so
        ' callers act only on OK.
        If _selectedNumber <> 0 AndAlso _startNumber <> _selectedNumber Then
            ' For example, when opened with startNumber 3, choosing row 5 gives OK with
            ' SelectedNumber 5, while choosing row 3 again gives Cancel.
            Me.DialogResult = DialogResult.OK
        Else
            Me.DialogResult = DialogResult.Cancel
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' All sixteen handlers follow this pattern. Only a row becoming checked writes its number; the
    ''' handler of a row losing its check does nothing. So the last row to become checked decides
    ''' _selectedNumber.
    ''' </summary>
    Private Sub uiFunction1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction1.CheckedChanged

        If uiFunction1.Checked Then
            _selectedNumber = 1
        End If

    End Sub

    Private Sub uiFunction2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction2.CheckedChanged

        If uiFunction2.Checked Then
            _selectedNumber = 2
        End If

    End Sub

    Private Sub uiFunction3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction3.CheckedChanged

        If uiFunction3.Checked Then
            _selectedNumber = 3
        End If

    End Sub

    Private Sub uiFunction4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction4.CheckedChanged

        If uiFunction4.Checked Then
            _selectedNumber = 4
        End If

    End Sub

    Private Sub uiFunction5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction5.CheckedChanged

        If uiFunction5.Checked Then
            _selectedNumber = 5
        End If

    End Sub

    Private Sub uiFunction6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction6.CheckedChanged

        If uiFunction6.Checked Then
            _selectedNumber = 6
        End If

    End Sub

    Private Sub uiFunction7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction7.CheckedChanged

        If uiFunction7.Checked Then
            _selectedNumber = 7
        End If

    End Sub

    Private Sub uiFunction8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction8.CheckedChanged

        If uiFunction8.Checked Then
            _selectedNumber = 8
        End If

    End Sub

    Private Sub uiFunction9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction9.CheckedChanged

        If uiFunction9.Checked Then
            _selectedNumber = 9
        End If

    End Sub

    Private Sub uiFunction10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction10.CheckedChanged

        If uiFunction10.Checked Then
            _selectedNumber = 10
        End If

    End Sub

    Private Sub uiFunction11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction11.CheckedChanged

        If uiFunction11.Checked Then
            _selectedNumber = 11
        End If

    End Sub

    Private Sub uiFunction12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction12.CheckedChanged

        If uiFunction12.Checked Then
            _selectedNumber = 12
        End If

    End Sub

    Private Sub uiFunction13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction13.CheckedChanged

        If uiFunction13.Checked Then
            _selectedNumber = 13
        End If

    End Sub

    Private Sub uiFunction14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction14.CheckedChanged

        If uiFunction14.Checked Then
            _selectedNumber = 14
        End If

    End Sub

    Private Sub uiFunction15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction15.CheckedChanged

        If uiFunction15.Checked Then
            _selectedNumber = 15
        End If

    End Sub

    ''' <summary>
    ''' Row 16 is the highest number any handler can store, which matches the cap of 16 rows in
    ''' SetInitialState.
    ''' </summary>
    Private Sub uiFunction16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles uiFunction16.CheckedChanged

        If uiFunction16.Checked Then
            _selectedNumber = 16
        End If

    End Sub

#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' Maps a 1-based row number to that row's level label. A number outside 1 to 16 matches no
    ''' Case, so the call does nothing.
    ''' </summary>
    Private Sub SetFunctionLevel(ByVal number As Integer, ByVal data As String)

        Select Case number

            Case 1

                uiFunction1Level.Text = data

            Case 2

                uiFunction2Level.Text = data

            Case 3

                uiFunction3Level.Text = data

            Case 4

                uiFunction4Level.Text = data

            Case 5

                uiFunction5Level.Text = data

            Case 6

                uiFunction6Level.Text = data

            Case 7

                uiFunction7Level.Text = data

            Case 8

                uiFunction8Level.Text = data

            Case 9

                uiFunction9Level.Text = data

            Case 10

                uiFunction10Level.Text = data

            Case 11

                uiFunction11Level.Text = data

            Case 12

                uiFunction12Level.Text = data

            Case 13

                uiFunction13Level.Text = data

            Case 14

                uiFunction14Level.Text = data

            Case 15

                uiFunction15Level.Text = data

            Case 16

                uiFunction16Level.Text = data

        End Select

    End Sub

    ''' <summary>
    ''' Same mapping as SetFunctionLevel, but for the name labels. A number outside 1 to 16 is
    ''' ignored.
    ''' </summary>
    Private Sub SetFunctionName(ByVal number As Integer, ByVal data As String)

        Select Case number
            Case 1

                uiFunction1Name.Text = data

            Case 2

                uiFunction2Name.Text = data

            Case 3

                uiFunction3Name.Text = data

            Case 4

                uiFunction4Name.Text = data

            Case 5

                uiFunction5Name.Text = data

            Case 6

                uiFunction6Name.Text = data

            Case 7

                uiFunction7Name.Text = data

            Case 8

                uiFunction8Name.Text = data

            Case 9

                uiFunction9Name.Text = data

            Case 10

                uiFunction10Name.Text = data

            Case 11

                uiFunction11Name.Text = data

            Case 12

                uiFunction12Name.Text = data

            Case 13

                uiFunction13Name.Text = data

            Case 14

                uiFunction14Name.Text = data

            Case 15

                uiFunction15Name.Text = data

            Case 16

                uiFunction16Name.Text = data

        End Select

    End Sub

    ''' <summary>
    ''' Sets every row's checked, enabled and visible state and fills its texts from the data object
    ''' for the current mode. It expects _functionData to be set, because it reads the available
    ''' count before the loop.
    ''' </summary>
    Private Sub SetInitialState()

        Dim totalFunctions As Integer
        If _formmode = FormModeType.LogicCounters Then
            ' Caps the count at the 16 rows the form has. For example, 20 counters available shows
            ' 16 rows, while 10 available shows rows 1 to 10 and hides rows 11 to 16.
            totalFunctions = Math.Min(_functionData.TotalCountersAvailable, 16)
        Else
            totalFunctions = Math.Min(_functionData.TotalTimersAvailable, 16)
        End If

        ' Loops over all 16 rows, not just the available ones, so that rows past the count reach
        ' the Else branch and get hidden.
        For n As Integer = 1 To 16

            ' Because n only runs from 1 to 16 and each value has a Case, radioControl is always
            ' assigned before it is used below.
            Dim radioControl As BaslerRadioControl = Nothing

            Select Case n

                Case 1

                    radioControl = uiFunction1

                Case 2

                    radioControl = uiFunction2

                Case 3

                    radioControl = uiFunction3

                Case 4

                    radioControl = uiFunction4

                Case 5

                    radioControl = uiFunction5

                Case 6

                    radioControl = uiFunction6

                Case 7

                    radioControl = uiFunction7

                Case 8

                    radioControl = uiFunction8

                Case 9

                    radioControl = uiFunction9

                Case 10

                    radioControl = uiFunction10

                Case 11

                    radioControl = uiFunction11

                Case 12

                    radioControl = uiFunction12

                Case 13

                    radioControl = uiFunction13

                Case 14

                    radioControl = uiFunction14

                Case 15

                    radioControl = uiFunction15

                Case 16

                    radioControl = uiFunction16

            End Select

            If n <= totalFunctions Then

                Dim functionLevel As String
                Dim functionName As String

                Dim functionChecked As Boolean = False
                Dim functionEnabled As Boolean = True

                ' The starting row is checked and skips the used test, so the function's current
                ' assignment stays selectable even though it is marked used.
                If n = _startNumber Then
                    functionChecked = True
                Else
                    If _formmode = FormModeType.LogicCounters Then
                        ' Rows are numbered from 1 but the collections are indexed from 0, so row
                        ' 1 reads Counters(0) and row 16 reads Counters(15).
                        If _functionData.Counters(n - 1).CounterUsed Then
                            functionEnabled = False
                        End If
                    Else
                        If _functionData.Timers(n - 1).TimerUsed Then
                            functionEnabled = False
                        End If
                    End If
                End If

                ' Checked and Enabled are set on every visible row, so a row that is neither the
                ' start row nor used ends up unchecked and enabled.
                radioControl.Checked = functionChecked
                radioControl.Enabled = functionEnabled

                If _formmode = FormModeType.LogicCounters Then
                    functionLevel = _functionData.Counters(n - 1).CountLevel.ToString
                    functionName = _functionData.Counters(n - 1).UserName
                Else
                    ' For example, TimerLevelHours 1, TimerLevelMinutes 30 and TimerLevel 5 give
                    ' "1 Hour(s)    30 Minute(s)    5 Second(s)" with the format text shown. The
                    ' format places hours first, even though seconds come from TimerLevel.
                    If _timerTitleVersion > 1 Then
                        Dim seconds As String = (_functionData.Timers(n - 1).TimerLevel).ToString
                        Dim minutes As String = (_functionData.Timers(n - 1).TimerLevelMinutes).ToString
                        Dim hours As String = (_functionData.Timers(n - 1).TimerLevelHours).ToString
                        functionLevel = String.Format(MLString.ml_string(605, "{0} Hour(s)    {1} Minute(s)    {2} Second(s)"), hours, minutes, seconds)
                    Else
                        ' With title version 1 or below, only the TimerLevel value is shown. Any
                        ' minutes or hours values are not displayed.
                        functionLevel = (_functionData.Timers(n - 1).TimerLevel).ToString
                    End If
                    functionName = _functionData.Timers(n - 1).UserName
                End If

                ' Both helpers get the same 1-based n that chose radioControl, so the level and
                ' name texts land on the matching row.
                SetFunctionLevel(n, functionLevel)
                SetFunctionName(n, functionName)

            Else

                ' Only the radio control is hidden here. The row's level and name labels are not
                ' touched by this branch.
                radioControl.Visible = False

            End If

        Next

    End Sub

#End Region

End Class
