Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' Labels one page of eight logic timers. The numeric view name suffix picks whether the page shows
''' timers 1-8 or 9-16.
''' </summary>
Public Class LogicTimersController_8
    Inherits BaseSettingsController
    Private _view As LogicTimersView_8

    ''' <summary>
    ''' Overridable so a derived controller can allow commas. While this is False, every timer name
    ''' box gets the user label mask.
    ''' </summary>
    Public Overridable ReadOnly Property AllowCommasInTimerNames() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _view = CType(View, LogicTimersView_8)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Determine if form is showing timers 1 through 8 or 9 through 16
        Dim formMode As FormMode = CType(CInt(viewNameSuffix), FormMode)

        'setup the group box labels, depending on if form is showing timers 1-8 or 9-16
        Me.SetupGroupBoxLabels(formMode)
    End Sub


    Private Sub SetupGroupBoxLabels(ByVal mode As FormMode)

        Dim firstTimerValue As Integer

        ' set the first timer value depending on form (mode)
        If mode = FormMode.Timers1_8 Then
            firstTimerValue = 1
        Else
            ' Any mode other than Timers1_8 numbers the groups from 9, including a suffix value
            ' that the enum does not define.
            firstTimerValue = 9
        End If

        ' The {0} placeholder takes the timer number. With firstTimerValue 9, groups A to H read
        ' "Logic Timer 9" through "Logic Timer 16".
        Dim groupBoxLabelBase As String = ml_string(4231, "Logic Timer {0}")

        _view.uiTimerAGroup.Text = String.Format(groupBoxLabelBase, firstTimerValue.ToString)
        _view.uiTimerBGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 1).ToString)
        _view.uiTimerCGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 2).ToString)
        _view.uiTimerDGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 3).ToString)
        _view.uiTimerEGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 4).ToString)
        _view.uiTimerFGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 5).ToString)
        _view.uiTimerGGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 6).ToString)
        _view.uiTimerHGroup.Text = String.Format(groupBoxLabelBase, (firstTimerValue + 7).ToString)

        If Not AllowCommasInTimerNames Then
            ' Set User label mask for textboxes with prohibited characters.
            ' Must set the mask now, because the Display name validating event has to access it for
            ' the logic upgrade of names with prohibited characters
            _view.uiTimerAName.UserLabelTextBox = True
            _view.uiTimerBName.UserLabelTextBox = True
            _view.uiTimerCName.UserLabelTextBox = True
            _view.uiTimerDName.UserLabelTextBox = True
            _view.uiTimerEName.UserLabelTextBox = True
            _view.uiTimerFName.UserLabelTextBox = True
            _view.uiTimerGName.UserLabelTextBox = True
            _view.uiTimerHName.UserLabelTextBox = True

        End If

    End Sub

    ''' <summary>
    ''' The values match the view name suffix, so "0" gives timers 1-8 and "1" gives 9-16. A
    ''' non-numeric suffix makes CInt throw during Initialize.
    ''' </summary>
    Private Enum FormMode
        Timers1_8 = 0
        Timers9_16
    End Enum

   
End Class
