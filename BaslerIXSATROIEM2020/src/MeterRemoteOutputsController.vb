Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary

Public Class MeterRemoteOutputsController
    Inherits BaseMeterRemoteOutputsController

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Methods Overridden"

    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)

        ' Without a connected CEM, every control is disabled.
        If Cem.CemEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Connected) Then

            Dim outputStyle As ICEM.CEMOutputStyles = Cem.GetCemOutputStyle(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Connected)
            Dim led = TryCast(ctl, BaslerLEDAndLabel)

            If led IsNot Nothing Then
                ' In Monitoring style, LEDs numbered above the threshold are disabled. With 12
                ' output labels, the threshold is 30.
                If outputStyle = ICEM.CEMOutputStyles.Monitoring Then
                    Dim monitoringOutputStartsAt = IoGenApp.OutputLabels.Length + 18      ' 18: The Inputs and Outputs are the interdependence List in Page 2, it's fixed number now according to the IEM2020 x Inputs\Outputs mapping, if the mapping change in the future, we will change.
                    ' Any LED reaching here must be named StatusOutput followed by a number, or
                    ' CInt throws.
                    Dim ledNum As Integer = CInt(ctl.Name.Replace("StatusOutput", ""))

                    If ledNum > monitoringOutputStartsAt Then
                        ctl.Enabled = False
                    Else
                        MyBase.SetCtlEnabledState_Handler(ctl)
                    End If
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Else
                MyBase.SetCtlEnabledState_Handler(ctl)
            End If
        Else
            ctl.Enabled = False
        End If
    End Sub

#End Region

End Class
