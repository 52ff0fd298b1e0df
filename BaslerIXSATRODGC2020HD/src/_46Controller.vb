''' <summary>
''' Adapts the _51Controller screen for the 46 function. It caches the view as _46View after base
''' initialization and keeps six voltage-restraint controls out of printouts. It also relabels the X
''' axis of the 46 curve as I0 per unit when no reset curve is shown and PhaseMode is 0.
''' </summary>
Public Class _46Controller
  Inherits _51Controller

  Private _view As _46View

  Public Sub New()
  End Sub

  Protected Overrides Sub Initialize(ByVal app As Basler.IXSATRO.MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    MyBase.Initialize(app, viewNameSuffix, viewText)
    ' Cached after base initialization so IsControlPrintable can compare control names against
    ' this view's members.
    _view = TryCast(Me.View, _46View)
  End Sub

  Public Overrides Function IsControlPrintable(ctl As Control) As Boolean
    Select Case ctl.Name
      ' Any control matching one of these six names is excluded from printing; all others fall
      ' through to the base rule.
      Case _view.uiVoltRestraintMode1P.Name, _view.uiVoltRestraintMode3P.Name, _view.uiVoltRestraintSetpoint1P.Name,
        _view.uiVoltRestraintSetpoint3P.Name, _view.uiVoltRestraintSource1P.Name, _view.uiVoltRestraintSource3P.Name
        Return False
      Case Else
        Return MyBase.IsControlPrintable(ctl)
    End Select
  End Function

  Protected Overrides Function GetXTitle(curve As CurveIndices) As String
    If curve = _51Controller.CurveIndices._46 AndAlso Me.IsResetCurve = False AndAlso Me.PhaseMode = 0 Then
      Return MLString.ml_string(13321, "I0 Per Unit (Measured I0 / Nominal Current Setting)")
    Else
      Return MyBase.GetXTitle(curve)
    End If
  End Function

End Class
