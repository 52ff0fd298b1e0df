''' <summary>
''' MeterRemoteInputs
''' </summary>
''' <remarks></remarks>
Public Class MeterRemoteInputsController
  Inherits ScreenLibrary.BaseMeterRemoteInputsController

#Region "Member Variables"

  Private _IogenApp As ScreenLibrary.IIoGenApp

#End Region


#Region "Overrides"

  ''' <summary>
  ''' Overriden to get a reference to the app variable
  ''' </summary>
  ''' <param name="app"></param>
  ''' <param name="viewNameSuffix"></param>
  ''' <param name="viewText"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, _
                                            ByVal viewNameSuffix As String, ByVal viewText As String)
    ' Stored before the base Initialize, because SetInputDescriptions reads InputLabels through
    ' this field.
    _IogenApp = CType(app, ScreenLibrary.IIoGenApp)
    MyBase.Initialize(app, viewNameSuffix, viewText)

  End Sub


  Protected Overrides Sub SetInputDescriptions(ByVal inputNum As Integer)
    ' Remote inputs are numbered after the local ones. With 8 input labels, remote input 0 becomes
    ' StatusInput9, while its description is still looked up by the remote index 0.
    Dim realInputNum As Integer = inputNum + _IogenApp.InputLabels.Length + 1

    SetDescription(String.Format("StatusInput{0}", realInputNum), inputNum)
    SetDescription(String.Format("AlarmInput{0}", realInputNum), inputNum)
    SetDescription(String.Format("PreAlarmInput{0}", realInputNum), inputNum)
  End Sub

#End Region

End Class
