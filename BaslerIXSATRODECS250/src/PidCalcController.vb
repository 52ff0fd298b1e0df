' Adapts the shared PID calculator screen to the device's operating group, so the record heading,
' information title and T'do description read as generator or motor text. The application object
' is kept under two interface types, and the view is cached at initialization for typed access to
' its controls. GetOperatingModeString picks the mode title used by both Initialize and every
' ControlsUpdated.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Public Class PidCalcController
    Inherits BasePidCalcController
    Private _view As PidCalcView
    Private _app As IDECS_250
    Private _regApp As IRegulation
    ''' <summary>The column headings that follow the mode title in the record heading.</summary>
    Private Const RECORD_COLUMNS As String = "            Kp      Ki       Kd      Td    Ka       T'do   Te"
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Cached before the base Initialize call; _View and _view are the same field because
        ' Visual Basic names are case-insensitive.
        _View = View
        _app = app
        ' The same app object is also stored as IRegulation; each assignment converts it to that
        ' interface.
        _regApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' The record heading is built here and rebuilt in ControlsUpdated. A later
        ' mode change updates the mode title in this heading.
        _View.uiRecordTitle.Text = GetOperatingModeString() & RECORD_COLUMNS
    End Sub
    Private Sub PidCalcController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        _view.uiGeneratorInfo.Description = GetOperatingModeString()
        _view.uiRecordTitle.Text = GetOperatingModeString() & RECORD_COLUMNS
        ' Any group other than Generator or Motor leaves the T'do description as it was, while
        ' GetOperatingModeString falls back to generator text.
        Select Case _app.OperatingGroup
            Case IDECS_250.OperatingGroupMode.Generator
                _view.uiTdo.Description = MLString.ml_string(7898, "T'do - Gen. Time Constant")
            Case IDECS_250.OperatingGroupMode.Motor
                _view.uiTdo.Description = MLString.ml_string(8861, "T'do - Motor Time Constant")
        End Select
    End Sub
    Private Function GetOperatingModeString() As String
        Dim returnString As String
        Select Case _app.OperatingGroup
            Case IDECS_250.OperatingGroupMode.Generator
                returnString = MLString.ml_string(2138, "Generator Information")
            Case IDECS_250.OperatingGroupMode.Motor
                returnString = MLString.ml_string(8862, "Motor Information")
            Case Else
                returnString = MLString.ml_string(2138, "Generator Information")
        End Select
        Return returnString
    End Function
End Class
