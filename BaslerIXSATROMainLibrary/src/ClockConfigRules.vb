Imports Basler.TracerX

''' <summary>
''' Class that sets the business rules for the clock configuration controller. The methods in this class can be referenced for both serial and ethernet devices
''' </summary>
Public Class ClockConfigRules
    Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.MainLibrary.ClockConfigRules")
    



    ''' <summary>
    ''' Event to alert the controller that data was changed and needs to be saved and sent to the device
    ''' </summary>
    ''' <param name="success"></param>
    ''' <param name="values">Values to save and send. Subscriber must set "success" parameter to True/False</param>
    ''' <param name="keys">Keys for setting names. </param>
    ''' <param name="saveToMemory"></param>
    Public Event SaveAndSendDataToDevice(ByRef success As Boolean, ByVal values As ArrayList, ByVal keys As ArrayList, ByVal saveToMemory As Boolean)


#Region "Members"
    ''' <summary>
    '''     Holder structure for each time update priority setting's name and settings
    ''' </summary>
    Public Structure TimeUpdatePriority
        ''' <summary>
        '''     Priority name for displaying on the screen
        ''' </summary>
        Public PriorityName As String

        ''' <summary>
        '''     The key stored in the ApplicationSettingNames file
        ''' </summary>
        Public PriorityKey As String

        Public Sub New(ByVal priorityName As String, ByVal priorityKey As String)
            Me.PriorityName = priorityName
            Me.PriorityKey = priorityKey
        End Sub

    End Structure

    ''' <summary>
    ''' Enumeration values available for daylight savings configurations in the interface
    ''' </summary>
    Public Enum DstConfig
        ''' <summary>
        ''' Daylight savings disabled
        ''' </summary>
        Disabled = 0

        ''' <summary>
        ''' Floating daylight savings setting ie. 'First Sunday in March'
        ''' </summary>
        Floating = 1

        ''' <summary>
        ''' Fixed daylight savings settings ie. March 11
        ''' </summary>
        Fixed = 2
    End Enum

    ''' <summary>
    ''' A stored priority of 0 means the time source is disabled. SavePriorities writes the
    ''' literal "0" for disabled items, so that value and this constant must stay equal.
    ''' </summary>
    Private Const DISABLED_PRIORITY_VALUE As Integer = 0
    Private _app As IApplication
    ''' <summary>
    ''' When False, PopulatePrioritiesLists and SavePriorities do nothing at all. The lists are
    ''' not even cleared.
    ''' </summary>
    Private _hasTimeUpdatePriority As Boolean

#End Region

#Region "Construction"

    ''' <summary>
    ''' Create a new <see cref="ClockConfigRules" /> object.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="hasTimeUpdatePriority"></param>
    Public Sub New(ByVal app As IApplication, Optional ByVal hasTimeUpdatePriority As Boolean = False)
        _app = app
        _hasTimeUpdatePriority = hasTimeUpdatePriority
    End Sub

#End Region

#Region "Functions and Methods"
    ''' <summary>
    ''' Changes the number of available days in the days combo box to match the corresponding month. Also checks for valid day selection based on the selected month 
    ''' </summary>
    ''' <param name="month"></param>
    ''' <param name="days"></param>
    ''' <param name="dayTrigger">True when caller is using the day field as a trigger for a refresh instead of the month combobox.</param>
    Public Sub SetNumOfDaysInMonth(ByVal month As CustomControls.IComboBox, ByVal days As CustomControls.IComboBox, ByVal dst As DstConfig, ByVal viewActive As Boolean, Optional ByVal dayTrigger As Boolean = False)
        ' Only a fixed daylight savings date has a day of the month. For Disabled or Floating
        ' the days combo box is left exactly as it is.
        If dst = DstConfig.Fixed Then
            ' The selection is captured before the items can be cleared, because clearing the
            ' items drops the selection. It is zero based, so index 30 is day 31.
            Dim tempDay As Integer = days.SelectedIndex
            If month.SelectedIndex > -1 And days.SelectedIndex > -1 Then    'Don't do this if nothing has been selected

                'Returns an integer from 28 through 31, inclusive, denoting the number of days in the specified month and year. 
                Dim numberDaysInMonth As Integer = DateTime.DaysInMonth(2007, month.SelectedIndex + 1) 'Generate with false leap year

                ' The month length comes from the non-leap year 2007, so February gives 28
                ' items and the 29th is never offered. In an inactive view an out-of-range
                ' stored day keeps all 31 items. For example, index 30 with April stays
                ' selectable instead of being lost.
                If (Not viewActive And tempDay > numberDaysInMonth - 1) Then 'This is so it saves the correct value after disabled->enbled views
                    numberDaysInMonth = 31
                End If

                ' The items are rebuilt only when the count differs. Switching between two
                ' 31-day months leaves the items alone.
                If numberDaysInMonth <> days.Items.Count Then
                    ' The days control must also be a Control for this cast. This call is
                    ' paired with ResumeLayout below, which runs on every path inside this
                    ' block.
                    CType(days, Control).SuspendLayout()

                    days.Items.Clear()

                    For i As Integer = 1 To numberDaysInMonth
                        days.Items.Add(i.ToString)
                    Next
                End If

                ' After a rebuild, an index beyond the new item count cannot be restored as it
                ' was.
                If tempDay > days.Items.Count - 1 Then
                    If viewActive Then
                        'Start at 0 because the combobox items are 1 less
                        days.SelectedIndex = 0

                        'This could be unnecessary, but just to make sure.
                        If Not days.BackColor.Equals(SystemColors.Window) Then
                            days.BackColor = SystemColors.Window
                        End If

                        Dim daystring As String = String.Format(MLString.ml_string(1255, "The day of the month was changed to 1 since '{0}' is an invalid day selection for '{1}'"), (tempDay + 1).ToString(), month.Text)
                        MessageBox.Show(daystring)
                    Else
                        days.SelectedIndex = tempDay
                        days.BackColor = Color.Red 'Mark the control red to indicate the user cannot select an invalid day 
                    End If
                Else
                    ' The previous index is put back, because a rebuild cleared the selection.
                    days.SelectedIndex = tempDay
                    If Not days.BackColor.Equals(SystemColors.Window) Then
                        days.BackColor = SystemColors.Window
                    End If
                End If

                CType(days, Control).ResumeLayout()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves the selected item from one ListBox to another
    ''' </summary>
    ''' <param name="fromList">The item will be removed from this list</param>
    ''' <param name="toList">The item will be added to this list at the end of the list</param>
    ''' <returns>True if a priority was moved, based on the selected index</returns>
    Public Function MovePriority(ByVal fromList As CustomControls.BaslerListBox, ByVal toList As CustomControls.BaslerListBox) As Boolean
        ' With nothing selected, both lists stay unchanged and False is returned. The item
        ' goes to the end of the target list. For the enabled list that is the lowest
        ' priority, since SavePriorities numbers items by position.
        If fromList.SelectedIndex > -1 Then
            ' The item is added before it is removed, because removing it first would change
            ' SelectedItem.
            toList.Items.Add(fromList.SelectedItem)
            fromList.Items.Remove(fromList.SelectedItem)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Populates the priority lists based on the database being a key store
    ''' </summary>
    ''' <param name="disabledList">The list of disabled priorities. On screen load, they will all be disabled</param>
    ''' <param name="enabledList">The list of enabled priorties. On screen load, none will be enabled</param>
    ''' <param name="priorityList">The list of enabled priorities from the database in order from highest (top of list) to lowest (bottom of list)</param>
    ''' <remarks>
    ''' To support devices that do have priority settings configured in protocol, all checks are based on the setting value and not the setting key.
    ''' the setting keys are used to verify the setting existing from the Client.Settings.ViewSettingNames collection.
    ''' </remarks>
    Public Sub PopulatePrioritiesLists(ByVal disabledList As CustomControls.BaslerListBox, ByVal enabledList As CustomControls.BaslerListBox, ByVal priorityList As SortedList(Of String, TimeUpdatePriority))
        ' Without time update priority support, the lists keep whatever they already hold.
        If _hasTimeUpdatePriority Then
            disabledList.Items.Clear()
            enabledList.Items.Clear()

            'Add all enabled priorities to sorted list based off of setting value
            Dim enabledSortedList As SortedList(Of Integer, TimeUpdatePriority) = New SortedList(Of Integer, TimeUpdatePriority)
            ' priorityList is keyed by display name, so the disabled list fills in name order.
            ' SavePriorities looks entries up by that same display text.
            For Each priority As TimeUpdatePriority In priorityList.Values
                Dim priorityKey As String = priority.PriorityKey
                ' Enabled or disabled is decided by the setting value, not by whether the key
                ' exists.
                Dim settingName As String = _app.GetSettingName(priorityKey)
                Dim setting As Integer = _app.GetSettingValue(settingName)
                If setting = DISABLED_PRIORITY_VALUE Then
                    disabledList.Items.Add(priority.PriorityName)
                Else
                    ' The value is the sort key. Two priorities with the same nonzero value
                    ' make Add throw, and the exception is not caught here.
                    enabledSortedList.Add(setting, priority)
                End If
            Next

            'Populate enabled list
            For Each key As Integer In enabledSortedList.Keys
                enabledList.Items.Add(enabledSortedList(key).PriorityName)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Saves the priorities to the database and the device
    ''' </summary>
    ''' <param name="disabledList">The list of disabled priorities. On screen, load they will all be disabled</param>
    ''' <param name="enabledList">The list of enabled priorties. On screen load, none will be enabled</param>
    ''' <param name="priorityList">The list of enabled priorities from the database in order from highest (top of list) to lowest (bottom of list)</param>
    Public Sub SavePriorities(ByVal disabledList As CustomControls.BaslerListBox, ByVal enabledList As CustomControls.BaslerListBox, ByVal priorityList As SortedList(Of String, TimeUpdatePriority))
        If _hasTimeUpdatePriority Then
            Try
                'Save the user's settings to the database as a persistant setting in memory and then send to device
                Dim valueList As ArrayList = New ArrayList
                Dim keyList As ArrayList = New ArrayList
                ' Disabled sources are saved as the string "0" and enabled ones as Integer
                ' positions, so the values list holds mixed types.
                For Each sType As String In disabledList.Items
                    ' The lookup is by item text. Text not found in priorityList throws, which
                    ' is caught below, and then nothing is sent.
                    keyList.Add(priorityList(sType).PriorityKey)
                    valueList.Add("0")
                Next

                For ii As Integer = 0 To enabledList.Items.Count - 1
                    Dim sType As String = enabledList.Items(ii).ToString
                    keyList.Add(priorityList(sType).PriorityKey)
                    ' Position maps to priority starting at 1. Three enabled items give 1, 2
                    ' and 3, matching the read order in PopulatePrioritiesLists.
                    valueList.Add((ii + 1))
                Next

                Dim success As Boolean = True
                ' The values are saved to memory as well as sent. With no subscriber, nothing
                ' is saved.
                RaiseEvent SaveAndSendDataToDevice(success, valueList, keyList, True)
                ' A refused send saved nothing, so the lists show the saved priorities again.
                If Not success Then PopulatePrioritiesLists(disabledList, enabledList, priorityList)

            Catch ex As Exception
                ' An exception is only logged. The caller gets no signal and the lists keep
                ' what the user arranged.
                log.Error(ex)
            End Try
        End If
    End Sub


#End Region
End Class
