' Dialog that lets the user pick one logic counter or logic timer number, shown as pages of
' sixteen radio rows chosen by up to four group radios. The constructor fixes the mode and copies
' the total and free counts from the tracker. Load sets the mode's captions, then calls
' SetupGroupSelections, which shows the group radios the total needs and checks the one holding
' the starting number. Checking a group stores a zero-based page in _selectedGroup and redraws the
' sixteen rows through UpdateFormState, which reads Used flags from the tracker and level and name
' text from the user settings. Checking a row records its overall number (row + 16 × page) in
' _selectedNumber, which the caller reads through SelectedNumber after OK.
Partial Friend Class LogicCounterTimerSelector

#Region "Variables"

  ''' <summary>
  ''' Chooses which tracker list, caption strings and setting keys the dialog uses.
  ''' </summary>
  Public Enum FormModeType
    LogicTimers
    LogicCounters
  End Enum

  Private ReadOnly _formmode As FormModeType
  Private ReadOnly _startNumber As Integer
  ''' <summary>
  ''' Supplies the totals and the per-item Used flags; its Counters and Timers lists are indexed by
  ''' overall number minus one.
  ''' </summary>
  Private ReadOnly _functionData As DiagramData.LogicCounterTimerTracker
  Private ReadOnly _logicUserSettings As DeviceData.LogicUserSettings
  ''' <summary>
  ''' Values above 1 make UpdateFormState build timer levels from three settings (hours, minutes,
  ''' seconds) instead of showing a single level.
  ''' </summary>
  Private ReadOnly _timerTitleVersion As Integer
  ''' <summary>
  ''' _availableCount only decides whether OK is enabled, while _totalAvailable sets how many pages
  ''' and rows exist, up to 64 across four pages of 16.
  ''' </summary>
  Private ReadOnly _availableCount As Integer
  Private ReadOnly _totalAvailable As Integer

  ''' <summary>
  ''' Zero-based page index; it holds 1 only until a group radio becomes checked during
  ''' SetupGroupSelections.
  ''' </summary>
  Private _selectedGroup As Integer = 1
  Private _functionHeader As String = String.Empty
  Private _groupHeader As String = String.Empty
  ''' <summary>
  ''' -1 means no row has become checked yet; otherwise a one-based overall number.
  ''' </summary>
  Private _selectedNumber As Integer = -1

#End Region

#Region "Properties"

  ''' <summary>
  ''' After OK, the number of the row the user checked; it stays -1 if no row ever became checked.
  ''' </summary>
  Public ReadOnly Property SelectedNumber() As Integer
    Get
      Return _selectedNumber
    End Get
  End Property

#End Region

#Region "Constructor"

  Public Sub New(ByVal formMode As FormModeType, ByVal data As DiagramData.LogicCounterTimerTracker, ByVal logicUserSettings As DeviceData.LogicUserSettings, ByVal startNumber As Integer, ByVal timerTitleVersion As Integer)
    MyBase.New()

    InitializeComponent()

    _formmode = formMode
    _functionData = data
    _logicUserSettings = logicUserSettings
    _startNumber = startNumber
    _timerTitleVersion = timerTitleVersion

    ' The mode picks which pair of tracker totals this dialog works with; both are copied once
    ' here and never refreshed.
    If _formmode = FormModeType.LogicCounters Then
      _totalAvailable = _functionData.TotalCountersAvailable
      _availableCount = _functionData.AvailableCounters
    Else
      _totalAvailable = _functionData.TotalTimersAvailable
      _availableCount = _functionData.AvailableTimers
    End If
  End Sub

#End Region

#Region "Overrides and Misc"

  Private Sub LogicCounterTimerSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    If _formmode = FormModeType.LogicCounters Then
      Me.Text = MLString.ml_string(314, "Logic Counter Properties")
      uiFunctionElements.Text = MLString.ml_string(315, "Logic Counters")
      uiFunctionTypeLabel.Text = MLString.ml_string(275, "Counter")
      uiFunctionLevelLabel.Text = MLString.ml_string(316, "Count Level")
      uiFunctionNameLabel.Text = MLString.ml_string(317, "Counter Name")
      _functionHeader = MLString.ml_string(550, "Counter {0}") '"Counter {0}"
      uiGroupSelection.Text = MLString.ml_string(551, "Logic Counter Group Selection")
      _groupHeader = MLString.ml_string(552, "Logic Counters: {0} - {1}") '"Counters: {0} - {1}"
    Else
      Me.Text = MLString.ml_string(334, "Logic Timer Properties")
      uiFunctionElements.Text = MLString.ml_string(335, "Logic Timers")
      uiFunctionTypeLabel.Text = MLString.ml_string(336, "Timer")
      uiFunctionLevelLabel.Text = MLString.ml_string(337, "Time Delay")
      uiFunctionNameLabel.Text = MLString.ml_string(338, "Timer Name")
      _functionHeader = MLString.ml_string(547, "Timer {0}") '"Timer {0}"
      uiGroupSelection.Text = MLString.ml_string(548, "Logic Timer Group Selection")
      _groupHeader = MLString.ml_string(549, "Logic Timers: {0} - {1}") '"Timers: {0} - {1}"
    End If

    ' Runs after the headers are assigned because it formats the group titles with _groupHeader,
    ' and the redraw it leads to formats row captions with _functionHeader.
    SetupGroupSelections()

    ' With no free items the user can only cancel.
    uiOK.Enabled = _availableCount > 0
  End Sub

  Private Sub uiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub uiOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiOK.Click
    ' OK is reported only for a real change: no row checked (-1) or the starting number checked
    ' again both give Cancel, so the caller can treat OK as a move to SelectedNumber.
    If _selectedNumber <> -1 AndAlso _startNumber <> _selectedNumber Then
      Me.DialogResult = DialogResult.OK
    Else
      Me.DialogResult = DialogResult.Cancel
    End If
    Me.Close()
  End Sub

#End Region

#Region "Radio Group Check Change Events"

  ''' <summary>
  ''' Each row handler turns its row position into an overall number using the current page, e.g.
  ''' row 5 on page 2 gives 5 + 32 = 37. Unchecking does nothing, so the last checked row stays
  ''' recorded.
  ''' </summary>
  Private Sub uiFunction1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction1.CheckedChanged
    If uiFunction1.Checked Then
      _selectedNumber = 1 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction2.CheckedChanged
    If uiFunction2.Checked Then
      _selectedNumber = 2 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction3.CheckedChanged
    If uiFunction3.Checked Then
      _selectedNumber = 3 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction4.CheckedChanged
    If uiFunction4.Checked Then
      _selectedNumber = 4 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction5.CheckedChanged
    If uiFunction5.Checked Then
      _selectedNumber = 5 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction6.CheckedChanged
    If uiFunction6.Checked Then
      _selectedNumber = 6 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction7.CheckedChanged
    If uiFunction7.Checked Then
      _selectedNumber = 7 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction8.CheckedChanged
    If uiFunction8.Checked Then
      _selectedNumber = 8 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction9.CheckedChanged
    If uiFunction9.Checked Then
      _selectedNumber = 9 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction10.CheckedChanged
    If uiFunction10.Checked Then
      _selectedNumber = 10 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction11.CheckedChanged
    If uiFunction11.Checked Then
      _selectedNumber = 11 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction12.CheckedChanged
    If uiFunction12.Checked Then
      _selectedNumber = 12 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction13.CheckedChanged
    If uiFunction13.Checked Then
      _selectedNumber = 13 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction14.CheckedChanged
    If uiFunction14.Checked Then
      _selectedNumber = 14 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction15.CheckedChanged
    If uiFunction15.Checked Then
      _selectedNumber = 15 + 16 * _selectedGroup
    End If
  End Sub
  Private Sub uiFunction16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiFunction16.CheckedChanged
    If uiFunction16.Checked Then
      _selectedNumber = 16 + 16 * _selectedGroup
    End If
  End Sub

  ''' <summary>
  ''' Group radios map to zero-based pages 0 to 3; the redraw reloads all sixteen rows for the new
  ''' page.
  ''' </summary>
  Private Sub uiGroup1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGroup1.CheckedChanged
    If uiGroup1.Checked Then
      _selectedGroup = 0
      UpdateFormState()
    End If
  End Sub
  Private Sub uiGroup2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGroup2.CheckedChanged
    If uiGroup2.Checked Then
      _selectedGroup = 1
      UpdateFormState()
    End If
  End Sub
  Private Sub uiGroup3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGroup3.CheckedChanged
    If uiGroup3.Checked Then
      _selectedGroup = 2
      UpdateFormState()
    End If
  End Sub
  Private Sub uiGroup4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiGroup4.CheckedChanged
    If uiGroup4.Checked Then
      _selectedGroup = 3
      UpdateFormState()
    End If
  End Sub

#End Region

#Region "Public Functions"

  ''' <summary>
  ''' Returns the row (1 to 16) on the current page that should show as checked, or -1 when the
  ''' number lies on another page. Example: start 20, nothing picked, page 1: 20 is within 17 to 32,
  ''' so row 20 − 16 = 4.
  ''' </summary>
  Public Function GetSelectionIndex() As Integer
    Dim selectedIndex As Integer = -1
    Dim checkNumber As Integer
    checkNumber = _selectedNumber
    If _selectedNumber = -1 Then 'The user didn't change the selection - use the original
      checkNumber = _startNumber
    End If
    'This code needs to update the index based on the group selected
    If _selectedGroup = 3 AndAlso checkNumber > 48 Then
      selectedIndex = checkNumber - 48
    End If
    If _selectedGroup = 2 AndAlso checkNumber > 32 AndAlso checkNumber <= 48 Then
      selectedIndex = checkNumber - 32
    End If
    If _selectedGroup = 1 AndAlso checkNumber > 16 AndAlso checkNumber <= 32 Then
      selectedIndex = checkNumber - 16
    End If
    ' Page 0 has no lower bound test, so any number up to 16 maps to the same row.
    If _selectedGroup = 0 AndAlso checkNumber <= 16 Then
      selectedIndex = checkNumber
    End If
    GetSelectionIndex = selectedIndex
  End Function

  ''' <summary>
  ''' Number of rows the current page holds. With 40 in total, pages 0 and 1 get 16, page 2 gets
  ''' Math.Min(16, 40 − 32) = 8, and page 3 gets 0 because its condition fails and maxIndex keeps
  ''' its start value.
  ''' </summary>
  Public Function GetUpdateFormMax() As Integer
    Dim maxIndex As Integer = 0
    If _selectedGroup = 3 AndAlso _totalAvailable > 48 Then
      maxIndex = Math.Min(16, _totalAvailable - 48)
    End If
    If _selectedGroup = 2 AndAlso _totalAvailable > 32 Then
      maxIndex = Math.Min(16, _totalAvailable - 32)
    End If
    If _selectedGroup = 1 AndAlso _totalAvailable > 16 Then
      maxIndex = Math.Min(16, _totalAvailable - 16)
    End If
    If _selectedGroup = 0 Then
      maxIndex = Math.Min(16, _totalAvailable)
    End If
    GetUpdateFormMax = maxIndex
  End Function

#End Region

#Region "Private Functions"

  ''' <summary>
  ''' Redraws all sixteen rows for the current page. Rows past the page's count have their
  ''' button hidden and their labels cleared.
  ''' </summary>
  Private Sub UpdateFormState()
    Dim maxIndex As Integer
    ' Both values depend on _selectedGroup, so they are read once per redraw, after the page has
    ' changed.
    maxIndex = GetUpdateFormMax()
    Dim selectionIndex As Integer
    selectionIndex = GetSelectionIndex()
    For i As Integer = 1 To 16
      Dim radio As Basler.IXSATRO.CustomControls.BaslerRadioControl = Nothing
      ' Maps the loop position onto the matching row control; the same position is passed to
      ' SetFunctionLevel and SetFunctionName.
      Select Case i
        Case 1
          radio = uiFunction1
        Case 2
          radio = uiFunction2
        Case 3
          radio = uiFunction3
        Case 4
          radio = uiFunction4
        Case 5
          radio = uiFunction5
        Case 6
          radio = uiFunction6
        Case 7
          radio = uiFunction7
        Case 8
          radio = uiFunction8
        Case 9
          radio = uiFunction9
        Case 10
          radio = uiFunction10
        Case 11
          radio = uiFunction11
        Case 12
          radio = uiFunction12
        Case 13
          radio = uiFunction13
        Case 14
          radio = uiFunction14
        Case 15
          radio = uiFunction15
        Case 16
          radio = uiFunction16
      End Select
      If i <= maxIndex Then
        Dim selected As Boolean = False
        Dim enabled As Boolean = True
        ' The checked row stays enabled. Other rows are disabled when their item is already Used,
        ' except the starting number, which stays enabled even when marked Used.
        If i = selectionIndex Then 
          selected = True
        Else
          If i + 16 * _selectedGroup <> _startNumber Then
            If _formmode = FormModeType.LogicCounters Then
              ' Tracker lists are zero-based, so overall number 37 reads item 36.
              If _functionData.Counters.Item(i + 16 * _selectedGroup - 1).Used Then
                enabled = False
              End If
            Else 
            If _functionData.Timers.Item(i + 16 * _selectedGroup - 1).Used Then
              enabled = False
            End If
            End If
          End If
        End If
        radio.Text = String.Format(_functionHeader, i + 16 * _selectedGroup)
        radio.Checked = selected
        radio.Enabled = enabled
        radio.Visible = True
        Dim level As String
        Dim FunKey As String
        If _formmode = FormModeType.LogicCounters Then
          ' Settings are looked up by keys built from the overall number, e.g. "Counter37Level"
          ' and "Counter37Name".
          level = _logicUserSettings.Item(String.Format("Counter{0}Level", i + 16 * _selectedGroup)).UserSettingData
          FunKey = _logicUserSettings.Item(String.Format("Counter{0}Name", i + 16 * _selectedGroup)).UserSettingData
        Else
          ' Seconds come from the Level key, minutes from Level3 and hours from Level2, joined
          ' into one localized line.
          If _timerTitleVersion > 1 Then 'magnitude of 'two' indicates we are usinf version2 (hh:mm:ss) of timer settings.
            Dim Secs As String
            Dim Mins As String
            Dim Hours As String
            Secs = _logicUserSettings.Item(String.Format("Timer{0}Level", i + 16 * _selectedGroup)).UserSettingData
            Mins = _logicUserSettings.Item(String.Format("Timer{0}Level3", i + 16 * _selectedGroup)).UserSettingData
            Hours = _logicUserSettings.Item(String.Format("Timer{0}Level2", i + 16 * _selectedGroup)).UserSettingData
            level = String.Format(MLString.ml_string(355, "{0} Hour(s)    {1} Minute(s)    {2} Second(s)"), Hours, Mins, Secs)
          Else 'we are using version one (milliseconds) of timer settings.
            ' The single-value layout shows the Level setting as stored.
            level = _logicUserSettings.Item(String.Format("Timer{0}Level", i + 16 * _selectedGroup)).UserSettingData
          End If
          FunKey = _logicUserSettings.Item(String.Format("Timer{0}Name", i + 16 * _selectedGroup)).UserSettingData
        End If
        SetFunctionLevel(i, level)
        SetFunctionName(i, FunKey)
      Else            
        ' Rows beyond the page's count are hidden and their labels cleared, so text from a
        ' previously shown page does not remain.
        radio.Visible = False
        SetFunctionLevel(i, String.Empty)
        SetFunctionName(i, String.Empty)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Shows only the group radios the total needs and titles each with its number range, capped at
  ''' the total. With 40 items the titles read 1 to 16, 17 to 32 and 33 to 40, and the fourth group
  ''' stays hidden.
  ''' </summary>
  Private Sub SetupGroupSelections()
    Dim maxIndex As Integer = 0

    ' The optional groups start hidden so that a smaller total never leaves one visible.
    uiGroup2.Visible = False
    uiGroup3.Visible = False
    uiGroup4.Visible = False

    If _totalAvailable > 48 Then
      uiGroup4.Visible = True
      maxIndex = Math.Min(64, _totalAvailable)
      uiGroup4.Text = String.Format(_groupHeader, 49, maxIndex)
    End If
    If _totalAvailable > 32 Then
      uiGroup3.Visible = True
      maxIndex = Math.Min(48, _totalAvailable)
      uiGroup3.Text = String.Format(_groupHeader, 33, maxIndex)
    End If
    If _totalAvailable > 16 Then
      uiGroup2.Visible = True
      maxIndex = Math.Min(32, _totalAvailable)
      uiGroup2.Text = String.Format(_groupHeader, 17, maxIndex)
    End If
    maxIndex = Math.Min(16, _totalAvailable)
    uiGroup1.Text = String.Format(_groupHeader, 1, maxIndex)
    ' With 16 or fewer items only one page exists, so the first group radio is disabled.
    uiGroup1.Enabled = _totalAvailable > 16 

    ' A start number beyond the total falls back to index 0, which selects the first page.
    Dim startindex As Integer = 0
    If _startNumber <= _totalAvailable Then
      startindex = _startNumber - 1
    End If
    ' Integer division picks the page: start 20 gives index 19, and 19 \ 16 = 1, so the second
    ' group is checked. When a group becomes checked, its handler sets _selectedGroup and draws
    ' the rows.
    uiGroup1.Checked = startindex \ 16 = 0
    uiGroup2.Checked = startindex \ 16 = 1
    uiGroup3.Checked = startindex \ 16 = 2
    uiGroup4.Checked = startindex \ 16 = 3

  End Sub

  ''' <summary>
  ''' Writes the level text for rows 1 to 16; any other number is ignored.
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
  ''' Writes the name text for rows 1 to 16; any other number is ignored.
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

#End Region

End Class
