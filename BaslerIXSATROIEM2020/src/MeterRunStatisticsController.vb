' Runs the run statistics screen and opens modal editors for its run counters and its date field.
' Both editors share _editorIsOpen and _currentEditor, so while one is open a further click
' focuses it instead of opening another. The counter editor receives the screen values with their
' units stripped. Real-time updates are paused while the date editor is open, then restored to
' their earlier state.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports MainLib = Basler.IXSATRO.MainLibrary

Public Class MeterRunStatisticsController
    Inherits AppMeterController

#Region "Instance Data"

    Private _view As MeterRunStatistics
    Private _editorIsOpen As Boolean
    Private _currentEditor As BaseView

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Public Methods"

    Public Sub uiEditRunStats_Click()

        Dim controller As New MeterRunStatisticsEditorController()

        With _view

            Dim stats As New MeterRunStatisticsEditorController.RunStatistics(TrimUnits(.uiNumStarts), TrimUnits(.uiTimeToMaint), TrimUnits(.uiCumEngRunHrs), TrimUnits(.uiCumEngRunMin))

            controller.Initialize(App, stats)

            If _editorIsOpen Then
                _currentEditor.Focus()
            Else
                _editorIsOpen = True
                _currentEditor = controller.View
                controller.View.ShowDialog(_view)
                _currentEditor = Nothing
                _editorIsOpen = False
                controller.View.Dispose()
            End If


        End With

    End Sub

    Public Sub uiEditComDate_Click()

        Dim pauseState As Boolean

        Try

            ' The previous pause state is kept so that it can be restored afterwards rather than
            ' forcing updates back on.
            pauseState = App.ServiceManager.PauseRealTimeService

            App.ServiceManager.PauseRealTimeService = True

            Dim view As New MeterComDateEditor()

            Dim dt As New DateTime

            Try
                'parse the date from the screen control
                dt = DateTime.Parse(_view.uiComDate.Value)
            Catch ex As Exception
                'set default if parsing failed
                dt = New DateTime(2006, 1, 1)
            End Try

            view.Initialize(dt.Day, dt.Month, dt.Year, App)

            If _editorIsOpen Then
                _currentEditor.Focus()
            Else
                _editorIsOpen = True
                _currentEditor = view
                Try
                    view.ShowDialog(_view)
                Finally
                    _currentEditor = Nothing
                    _editorIsOpen = False
                    view.Dispose()
                End Try
            End If

        Catch ex As Exception
            Log.Error(ex)
        End Try

        ' Runs after the outer Try, so the pause state is restored even when an error was logged.
        App.ServiceManager.PauseRealTimeService = pauseState

    End Sub

#End Region

#Region "Methods Overridden"

    Protected Overrides Sub Initialize(ByVal app As MainLib.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _view is taken from View before the base Initialize runs; a View that is not a
        ' MeterRunStatistics throws InvalidCastException.
        _view = DirectCast(View, MeterRunStatistics)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Private Methods"

    Private Function TrimUnits(ByVal meterValue As BaslerMeterValue) As String
        ' TrimEnd removes any trailing characters found in Units, then trailing spaces; with Units
        ' "hrs", "120 hrs" becomes "120".
        Return meterValue.Value.TrimEnd(meterValue.Units.ToCharArray()).TrimEnd()
    End Function

#End Region

End Class
