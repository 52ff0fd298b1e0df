' Shows cumulative and session run times as hour and minute pairs, recomputed from IRunStats
' minute counts on every ControlsUpdated. Two view click events open modal editors:
' MeterRunStatisticsEditorController for run statistics and MeterComDateEditor for the ComDate
' value. The two handlers share _editorIsOpen and _currentEditor, so a request that finds an
' editor already open focuses that editor instead of showing another.
Option Strict On
Option Explicit On

Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterRunStatisticsController
    Inherits BaseMeterController

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the two editor click handlers below can attach to the view's events.
    ''' </summary>
    Private WithEvents _view As MeterRunStatistics

    'Lock to prevent multiple instances of the editor
    Private _editorIsOpen As Boolean
    ''' <summary>
    ''' Holds the dialog only while its ShowDialog call runs, and is reset to Nothing once the
    ''' dialog closes.
    ''' </summary>
    Private WithEvents _currentEditor As Form

    '******************Local member variables*******************************************
    Private _runsStatsApp As IRunStats

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Under Option Strict this CType throws InvalidCastException if the application object
        ' does not implement IRunStats.
        _runsStatsApp = CType(app, IRunStats)
        _view = CType(View, MeterRunStatistics)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Starts, maintenance hours and kWh go to the editor as "0". The cumulative hour and minute
    ''' fields go in with their unit text stripped by TrimUnits.
    ''' </summary>
    Private Sub EditRunStats_Click() Handles _view.EditRunStats_Click
        With _view
            Dim runStatsEditor As New MeterRunStatisticsEditorController
            Dim runStats As New MeterRunStatisticsEditorController.RunStatistics("0", "0", "0", _
              TrimUnits(.uiCumEngRunHrs), _
              TrimUnits(.uiCumEngRunMin), _
              TrimUnits(.uiCumLoadedRunHrs), _
              TrimUnits(.uiCumLoadedRunMin), _
              TrimUnits(.uiCumUnloadedRunHrs), _
              TrimUnits(.uiCumUnloadedRunMin))
            'Set controls to show current settings
            runStatsEditor.Initialize(App, runStats)
            ' If an editor is already open, it is focused and the editor built above is never
            ' shown.
            If _editorIsOpen Then
                _currentEditor.Focus()
                Return
            End If

            _editorIsOpen = True
            _currentEditor = CType(runStatsEditor.View, Form)
            ' ShowDialog blocks until the editor closes. The dialog is then disposed and the lock
            ' cleared so the next click can open a fresh editor.
            CType(runStatsEditor.View, Form).ShowDialog(_view)
            CType(runStatsEditor.View, Form).Dispose()
            _currentEditor = Nothing
            _editorIsOpen = False
        End With
    End Sub

    Private Sub EditComDate_Click() Handles _view.EditComDate_Click
        Try
            Dim editor As New MeterComDateEditor

            Dim parsedCommunicationDate As Date = New Date
            Try
                ' Any parse failure, including empty or unreadable text, falls back to the fixed
                ' default date below instead of aborting.
                parsedCommunicationDate = Date.Parse(_view.uiComDate.Value)
            Catch ex As Exception
                parsedCommunicationDate = New Date(2006, 1, 1)
            End Try

            'Set controls to show current settings
            editor.Initialize(parsedCommunicationDate.Day, parsedCommunicationDate.Month, _
              parsedCommunicationDate.Year, CType(App, IApplication))

            If _editorIsOpen Then
                _currentEditor.Focus()
                Return
            End If

            _editorIsOpen = True
            _currentEditor = editor
            editor.ShowDialog(_view)
            editor.Dispose()
            _currentEditor = Nothing
            _editorIsOpen = False
        Catch ex As Exception
            ' Errors from building or showing the editor are logged rather than propagated to the
            ' click event.
            Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' TrimEnd treats the unit text as a set of characters, not a suffix, and the final TrimEnd
    ''' removes trailing whitespace. For example, value "12 hrs" with units "hrs" strips 's', 'r',
    ''' 'h' to give "12 ", then "12".
    ''' </summary>
    Private Function TrimUnits(ByVal meterValue As BaslerMeterValue) As String
        Return meterValue.Value.TrimEnd(CType(meterValue.Units.ToCharArray(), Char())).TrimEnd
    End Function

    ''' <summary>
    ''' Each IRunStats minute count is split into an hours control and a minutes control, three
    ''' cumulative pairs first and then three session pairs.
    ''' </summary>
    Private Sub UpdateTimeValues()
        With _view
            SetTimeControls(.uiCumEngRunHrs, .uiCumEngRunMin, _runsStatsApp.GetCummTotalMins)
            SetTimeControls(.uiCumLoadedRunHrs, .uiCumLoadedRunMin, _runsStatsApp.GetCummLoadedMins)
            SetTimeControls(.uiCumUnloadedRunHrs, .uiCumUnloadedRunMin, _runsStatsApp.GetCummUnloadedMins)

            SetTimeControls(.uiSessionEngRunHrs, .uiSessionEngRunMin, _runsStatsApp.GetSessionTotalMins)
            SetTimeControls(.uiSessionLoadedRunHrs, .uiSessionLoadedRunMin, _runsStatsApp.GetSessionLoadedMins)
            SetTimeControls(.uiSessionUnloadedRunHrs, .uiSessionUnloadedRunMin, _runsStatsApp.GetSessionUnloadedMins)
        End With
    End Sub

    Private Sub SetTimeControls(ByVal hrCtl As CustomControls.BaslerMeterValue, ByVal minCtl As CustomControls.BaslerMeterValue, ByVal minValue As String)
        Dim remainder As Integer
        ' CInt throws on non-numeric text. DivRem truncates toward zero, so 135 gives 2 hours and
        ' 15 minutes, while -75 gives -1 and -15.
        Dim quotient As Integer = Math.DivRem(CInt(minValue), 60, remainder)
        hrCtl.Value = CStr(quotient)
        minCtl.Value = CStr(remainder)
    End Sub

    Private Sub MeterRunStatisticsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateTimeValues()
    End Sub

End Class
