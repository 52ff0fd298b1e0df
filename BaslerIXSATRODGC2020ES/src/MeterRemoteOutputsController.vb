Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Controller For Remote Outputs Page
''' </summary>
Public Class MeterRemoteOutputsController
  Inherits ScreenLibrary.BaseMeterRemoteOutputsController

#Region "Overrides"

  ''' <summary>
  ''' Checks control name for prefix, then calls the base function to determine if the control should be enabled.
  ''' </summary>
  ''' <param name="ctl"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

    'Here we need to handle remote cem outputs, which are a dynamic grouping of the
    'actual outputs. If the CEM is enabled, outputs beyond the remote output range
    'are disabled, otherwise all are disabled.
    If CEM.CemEnabled(SettingsCollection.SettingCollectionTypeEnum.Actual) Then
      ' Only LED controls go through the range check below. Other controls go straight to the
      ' base handler.
      Dim outputStyle = CEM.GetCemOutputStyle(SettingsCollection.SettingCollectionTypeEnum.Actual)
      Select Case TypeOf (ctl) Is BaslerLEDAndLabel
        Case True
          If outputStyle = ScreenLibrary.ICEM.CEMOutputStyles.RemoteOutputs Then
            ' With 4 output labels the limit is 22, so StatusOutput22 is the last enabled and
            ' StatusOutput23 is disabled.
            Dim maxNumRemoteOutputs = IoGenApp.OutputLabels.Length + 18 'If we change the RemoteInputs, we have to modify this value.
            ' LED control names must be "StatusOutput" followed by a number, otherwise CInt
            ' throws.
            Dim outputNum = CInt(ctl.Name.Replace("StatusOutput", ""))
            If outputNum > maxNumRemoteOutputs Then
              ctl.Enabled = False
            Else
              MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
            End If
          Else
            MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
          End If
        Case False
          MyBase.SetCtlEnabledState_Handler(ctl) ' Enable control
      End Select
    Else
      ' With the CEM disabled, every control on this page is disabled, including the ones that
      ' are not LEDs.
      ctl.Enabled = False ' Disable control
    End If
  End Sub

#End Region

End Class
