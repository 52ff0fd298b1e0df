''' <summary>
''' Shows run statistics and opens modal editors for them. Editing run statistics strips the units
''' from each displayed value and hands the numbers to the editor, which is shown modally over this
''' view. For example, "1500 kWh" with units "kWh" loses any trailing unit characters and then the
''' space, giving "1500". The date editor pauses the real-time service while it is open and restores
''' the previous pause setting afterwards. A displayed date that fails to parse is replaced by a
''' fixed fallback date, and errors are logged. Both handlers share _editorIsOpen and
''' _currentEditor, so a second click focuses the open editor instead of opening another.
''' </summary>
Public Class MeterRunStatisticsController
  Inherits AppMeterController

#Region "Member Variables"

  Private _view As MeterRunStatistics
  Private _editorIsOpen As Boolean
  Private _currentEditor As MainLibrary.BaseView

#End Region

#Region "Methods"

  Public Sub uiEditRunStats_Click()

    Dim editor As New MeterRunStatisticsEditorController
    Dim stats As New MeterRunStatisticsEditorController.RunStatistics(TrimUnits(_view.uiNumStarts),
                                                                      TrimUnits(_view.uiTimeToMaint),
                                                                      TrimUnits(_view.uiCumKwHrs),
                                                                      TrimUnits(_view.uiCumEngRunHrs),
                                                                      TrimUnits(_view.uiCumEngRunMin),
                                                                      TrimUnits(_view.uiCumLoadedRunHrs),
                                                                      TrimUnits(_view.uiCumLoadedRunMin),
                                                                      TrimUnits(_view.uiCumUnloadedRunHrs),
                                                                      TrimUnits(_view.uiCumUnloadedRunMin))

    editor.Initialize(App, stats)
    If _editorIsOpen Then
      CType(_currentEditor, Form).Focus()
      Return
    End If
    _editorIsOpen = True
    _currentEditor = editor.View
    editor.View.ShowDialog(_view)
    editor.View.Dispose()

    _currentEditor = Nothing
    _editorIsOpen = False

  End Sub

      Public Sub uiEditComDate_Click()

          Dim pauseRtSvcSetting As Boolean = App.ServiceManager.PauseRealTimeService
          Try
              App.ServiceManager.PauseRealTimeService = True

              Dim ComDateEdit As New MeterComDateEditor

              Dim displayedDate As New DateTime()

              Try
                  displayedDate = DateTime.Parse(_view.uiComDate.Value)
              Catch ex As Exception
                  displayedDate = New DateTime(2006, 1, 1)
              End Try

              ComDateEdit.Initialize(displayedDate.Day, displayedDate.Month, displayedDate.Year, App)
              If _editorIsOpen Then
                  CType(_currentEditor, Form).Focus()
                  Return
              End If
              _editorIsOpen = True
              _currentEditor = ComDateEdit
              Try
                  ComDateEdit.ShowDialog(_view)
              Finally
                  _currentEditor = Nothing
                  _editorIsOpen = False
                  ComDateEdit.Dispose()
              End Try

          Catch ex As Exception
              Log.Error(ex)
          End Try
          App.ServiceManager.PauseRealTimeService = pauseRtSvcSetting
      End Sub


#End Region

#Region "Overrides"

  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    _view = CType(View, MeterRunStatistics)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

#End Region

#Region "Helper Functions"

  Private Function TrimUnits(ByVal meterValue As CustomControls.BaslerMeterValue) As String
    Return meterValue.Value.TrimEnd(meterValue.Units.ToCharArray).TrimEnd()
  End Function

#End Region

End Class
