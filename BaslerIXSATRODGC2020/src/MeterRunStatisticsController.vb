' Opens the editors for run statistics and commissioning date from the run statistics meter. A
' shared flag and editor reference keep the two editors from being open at once: a second request
' focuses the open one instead. The real-time service is paused while the date editor is open and
' put back afterwards.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class MeterRunStatisticsController
    Inherits AppMeterController

    ''' <summary>
    ''' View kept as MeterRunStatistics so its ui* meter values can be read directly.
    ''' </summary>
    Dim _view As MeterRunStatistics
    ''' <summary>
    ''' True while either editor dialog is shown. It is cleared in the Finally blocks, so a failing
    ''' dialog does not leave it set.
    ''' </summary>
    Private _editorIsOpen As Boolean
    ''' <summary>
    ''' The dialog now showing, used to refocus it on a second request. It is Nothing whenever
    ''' _editorIsOpen is False.
    ''' </summary>
    Private _currentEditor As BaseView

    Public Sub uiEditRunStats_Click()
        Dim editorController As MeterRunStatisticsEditorController = New MeterRunStatisticsEditorController
        With _view
            ' Each meter value has its unit suffix trimmed before it goes to the editor, which
            ' receives plain numbers.
            Dim runStatsToEdit As MeterRunStatisticsEditorController.RunStatistics = New MeterRunStatisticsEditorController.RunStatistics( _
            TrimUnits(.uiNumStarts), _
            TrimUnits(.uiTimeToMaint), _
            TrimUnits(.uiCumKwHrs), _
            TrimUnits(.uiCumEngRunHrs), _
            TrimUnits(.uiCumEngRunMin), _
            TrimUnits(.uiCumLoadedRunHrs), _
            TrimUnits(.uiCumLoadedRunMin), _
            TrimUnits(.uiCumUnloadedRunHrs), _
            TrimUnits(.uiCumUnloadedRunMin))

            editorController.Initialize(MyBase.App, runStatsToEdit)
        End With
        ' If an editor is already open, the newly built controller is not shown and the open
        ' editor gets focus instead.
        If _editorIsOpen Then
            _currentEditor.Focus()
        Else
            _editorIsOpen = True
            _currentEditor = editorController.View
            Try
                ' Modal call: control returns only when the dialog closes. The state is then reset
                ' and the view disposed.
                editorController.View.ShowDialog(Me._view)
            Finally
                _currentEditor = Nothing
                _editorIsOpen = False
                editorController.View.Dispose()
            End Try
        End If
    End Sub

    Public Sub uiEditComDate_Click()
        ' The previous pause state is saved so it can be restored exactly, rather than forced to
        ' False.
        Dim prevPauseRtsState As Boolean = MyBase.App.ServiceManager.PauseRealTimeService
        Try
            ' The real-time service is paused so the meter is not refreshed while the date is
            ' being edited.
            MyBase.App.ServiceManager.PauseRealTimeService = True

            Dim editor As MeterComDateEditor = New MeterComDateEditor

            Dim dateControlValue As DateTime = Nothing
            Try
                ' DateTime.Parse uses the current culture to read the date text shown on the
                ' meter.
                dateControlValue = DateTime.Parse(Me._view.uiComDate.Value)
            Catch ex As Exception
                'if there is no date or the date was invalid
                'this value is ok here, the user will set it up in the
                'date edit screen anyway
                dateControlValue = New DateTime(2006, 1, 1)
            End Try
            ' The editor receives the date as separate day, month and year values.
            editor.Initialize(dateControlValue.Day, dateControlValue.Month, dateControlValue.Year, MyBase.App)

            If _editorIsOpen Then
                _currentEditor.Focus()
            Else
                _editorIsOpen = True
                _currentEditor = editor
                Try
                    ' Shown modally over the meter view. The Finally block clears the shared state
                    ' and disposes the editor even if the dialog fails.
                    editor.ShowDialog(Me._view)
                Finally
                    _currentEditor = Nothing
                    _editorIsOpen = False
                    editor.Dispose()
                End Try
            End If
        Catch ex As Exception
            MyBase.Log.Error(ex)
        End Try
        ' Any exception is caught and logged above, so this line is always reached and the earlier
        ' pause state is restored.
        MyBase.App.ServiceManager.PauseRealTimeService = prevPauseRtsState
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' This is set before the base Initialize runs, so _view holds whatever View refers to at
        ' this point.
        _view = Me.View
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub


    Private Function TrimUnits(ByVal meterValue As BaslerMeterValue) As String
        Dim value As String = meterValue.Value

        ' TrimEnd removes any trailing characters that appear in Units, then any whitespace. For
        ' example, "1234 kWh" with units "kWh" becomes "1234".
        Return value.TrimEnd(meterValue.Units.ToCharArray()).TrimEnd()
    End Function

End Class
