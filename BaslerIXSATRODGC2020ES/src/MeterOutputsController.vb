''' <summary>
''' Meter Outputs Controller
''' </summary>
Public Class MeterOutputsController
  Inherits ScreenLibrary.BaseMeterOutputsGenController

#Region "Member Variables"

  Private _dgc As IDGC2020ES

#End Region

#Region "Overridables"

  ''' <summary>
  ''' Output 0 maps to StatusOutput1 and takes the OutputLabels entry at index 0 as its description.
  ''' </summary>
  Protected Overrides Sub SetOutputDescriptions(ByVal outputNum As Integer)
    SetDescription(String.Format("StatusOutput{0}", outputNum + 1), outputNum, IoGenApp.OutputLabels)
  End Sub

  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
    ' Cast before the base Initialize runs, so _dgc is already set for any later call.
    _dgc = CType(app, IDGC2020ES)
    MyBase.Initialize(app, viewNameSuffix, viewText)
  End Sub

#End Region

End Class
