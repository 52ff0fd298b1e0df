' Base for meter screens: it casts the application object to the IAEM, ICEM, IIEM2020 and
' IConfigElement interfaces before base initialization, and adds degree signs to temperature
' readings that end in F or C.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public MustInherit Class AppMeterController
  Inherits BaseMeterController

#Region "Public Api"

  Protected Sub New()
    MyBase.New()

  End Sub

  Friend ReadOnly Property AEM() As IAEM
  Friend ReadOnly Property CEM() As ICEM
  Friend ReadOnly Property IEM2020() As IIEM2020

  Public ReadOnly Property CONFIGELEMENT() As IConfigElement

  Public Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String, ByVal viewName As String, ByVal controllerName As String)
    ' These lines assign the hidden backing fields of the ReadOnly auto-properties directly,
    ' because the properties have no setter.
    _aem = CType(app, IAEM)
    _cem = CType(app, ICEM)
    _iem2020 = CType(app, IIEM2020)
    _configElement = CType(app, IConfigElement)

    MyBase.Initialize(app, viewNameSuffix, viewText, viewName, controllerName)
  End Sub

  'Override the ability to have us control deg F c vs f
  Protected Overrides Sub UpdateStringValue(ByVal meterControl As CustomControls.BaslerMeterValue, ByVal data As String)
    ' Only a string ending in " F" or " C" takes this path, and Replace then changes every
    ' occurrence, so "72 F" becomes "72 °F". Any other string goes to the base handling.
    If data.EndsWith(" F") Then
      meterControl.Value = data.Replace(" F", " °F")
    ElseIf data.EndsWith(" C") Then
      meterControl.Value = data.Replace(" C", " °C")
    Else
      MyBase.UpdateStringValue(meterControl, data)
    End If
  End Sub

#End Region

End Class
