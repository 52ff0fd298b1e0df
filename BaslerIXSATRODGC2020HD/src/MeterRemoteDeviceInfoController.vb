' Controls a remote device info meter view that serves one of three module kinds, chosen by the
' view's name suffix: AEM, CEM or VRM. The suffix decides whether the whole view counts as
' disabled and which metering keys are registered. Separately, each AEM or CEM module control can
' be forced Off. AEM and CEM enablement is read from the File settings collection, while the VRM
' check and its key condition read the RAM collection. Any suffix or control name that is not
' matched falls through to the base controller.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary
Public Class MeterRemoteDeviceInfoController
    Inherits AppMeterController

    ' View name suffixes which indicate which module this controller is handling
    Private Const ANALOG_EXPANSION_MODULE As String = "AEM"
    Private Const CONTACT_EXPANSION_MODULE As String = "CEM"
    Private Const VOLTAGE_REGULATION_EXPANSION_MODULE As String = "VRM"

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledByDeviceSettingsMessage, String.Empty, True)
    End Sub

    ''' <summary>
    ''' For AEM or CEM the view is disabled only when none of the four modules of that kind is
    ''' enabled, so a single enabled module keeps the view active. The VRM view defers to the
    ''' DNP_Virtual_Remotes style check on RAM settings.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Select Case View.ViewNameSuffix

            Case ANALOG_EXPANSION_MODULE
                Return Not IsAnyAemEnabled()
            Case CONTACT_EXPANSION_MODULE
                Return Not IsAnyCemEnabled()
            Case VOLTAGE_REGULATION_EXPANSION_MODULE
                Return Me.FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DNP_Virtual_Remotes, String.Empty, SettingsCollection.SettingCollectionTypeEnum.RAM)
            Case Else
                Return MyBase.FunctionDisabledCheck()

        End Select
    End Function

    ''' <summary>
    ''' Controls named AEM1_ to AEM4_ and CEM1_ to CEM4_ are forced Off when their own module is
    ''' disabled in the File settings. An enabled module, or any other control name, drops through
    ''' to the base state.
    ''' </summary>
    Protected Overrides Function GetControlState(ByVal ctl As System.Windows.Forms.Control) As Basler.IXSATRO.MainLibrary.BaseMeterController.ControlStateEnum

        Select Case ctl.Name

            Case "AEM1_"
                If Not AEM(IAEMex.AemModules.Aem1, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "AEM2_"
                If Not AEM(IAEMex.AemModules.Aem2, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "AEM3_"
                If Not AEM(IAEMex.AemModules.Aem3, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "AEM4_"
                If Not AEM(IAEMex.AemModules.Aem4, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "CEM1_"
                If Not CEM(ICEMex.CemModules.Cem1, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "CEM2_"
                If Not CEM(ICEMex.CemModules.Cem2, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "CEM3_"
                If Not CEM(ICEMex.CemModules.Cem3, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If
            Case "CEM4_"
                If Not CEM(ICEMex.CemModules.Cem4, SettingsCollection.SettingCollectionTypeEnum.File) Then
                    Return BaseMeterController.ControlStateEnum.Off
                End If

        End Select

        Return MyBase.GetControlState(ctl)
    End Function

    Public Overrides Sub RegisterAdditionalKeys(ByVal keys As IXSATRO.MainLibrary.RegisteredMeteringController.MeterKeys)

        Select Case View.ViewNameSuffix

            Case ANALOG_EXPANSION_MODULE

                ' Each module view registers four keys at Normal priority, one per module.
                keys.Add("600680000", RegisteredMeteringController.MeteringPriority.Normal)
                keys.Add("601680000", RegisteredMeteringController.MeteringPriority.Normal)
                keys.Add("602680000", RegisteredMeteringController.MeteringPriority.Normal)
                keys.Add("603680000", RegisteredMeteringController.MeteringPriority.Normal)

            Case CONTACT_EXPANSION_MODULE

                keys.Add("600740000", RegisteredMeteringController.MeteringPriority.Normal)
                keys.Add("601740000", RegisteredMeteringController.MeteringPriority.Normal)
                keys.Add("602740000", RegisteredMeteringController.MeteringPriority.Normal)
                keys.Add("603740000", RegisteredMeteringController.MeteringPriority.Normal)

            Case VOLTAGE_REGULATION_EXPANSION_MODULE

                ' The single VRM key is added only when the RAM CCValue is above 5, so a value of
                ' 5 adds nothing while 6 adds it.
                If App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RAM).CCValue > 5 Then
                    keys.Add("604740000", RegisteredMeteringController.MeteringPriority.Normal)
                End If

        End Select

        ' Base keys are registered after the suffix-specific ones in every case, including an
        ' unmatched suffix.
        MyBase.RegisterAdditionalKeys(keys)

    End Sub
#Region "Enabled Checks"

    ''' <summary>
    ''' Gets whether any of the analog expansion modules are enabled
    ''' </summary>
    Private Function IsAnyAemEnabled() As Boolean
        ' OrElse stops at the first enabled module, so when Aem1 is enabled the other three are
        ' never queried.
        Return AEM(IAEMex.AemModules.Aem1, SettingsCollection.SettingCollectionTypeEnum.File) OrElse
               AEM(IAEMex.AemModules.Aem2, SettingsCollection.SettingCollectionTypeEnum.File) OrElse
               AEM(IAEMex.AemModules.Aem3, SettingsCollection.SettingCollectionTypeEnum.File) OrElse
               AEM(IAEMex.AemModules.Aem4, SettingsCollection.SettingCollectionTypeEnum.File)
    End Function
    ''' <summary>
    ''' Gets whether any of the contact expansion modules are enabled
    ''' </summary>
    Private Function IsAnyCemEnabled() As Boolean
        ' Uses the same short-circuit order as the AEM check, querying Cem1 first and Cem4 last.
        Return CEM(ICEMex.CemModules.Cem1, SettingsCollection.SettingCollectionTypeEnum.File) OrElse
               CEM(ICEMex.CemModules.Cem2, SettingsCollection.SettingCollectionTypeEnum.File) OrElse
               CEM(ICEMex.CemModules.Cem3, SettingsCollection.SettingCollectionTypeEnum.File) OrElse
               CEM(ICEMex.CemModules.Cem4, SettingsCollection.SettingCollectionTypeEnum.File)
    End Function
#End Region

End Class
