''' <summary>
''' Sets which ECU controls on the CAN bus screen are enabled, based on the selected ECU type, the
''' MDEC module type and the device's CC value. It also ties the screen to the bias-control style
''' check and shows the tie-breaker message when that function is off.
''' </summary>
Public Class CanbusEcuController
    Inherits ScreenLibrary.CanbusEcuController

    ''' <summary>
    ''' Checks states of controls
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub CheckEnableStates()
        ' Runs first, so the enable states set below win over any the base class sets for the same
        ' controls.
        MyBase.CheckEnableStates()

        Dim modbusIndex As String = GetSelectedIndex(CanbusTagCollection.ModbusType)
        Dim mdecModuleTypeIndex As String = GetSelectedIndex(CanbusTagCollection.MDECModuleType)

        ' Enum.Parse reads the index text as a number, so list position N maps to the enum member
        ' whose value is N.
        Dim ecuIndex As EcuType = [Enum].Parse(GetType(EcuType), modbusIndex)
        Dim mdecModuleIndex As MDECModuleType = [Enum].Parse(GetType(MDECModuleType), mdecModuleTypeIndex)

        ' The MDEC module type only matters when the ECU is DRALERIA_MDEC; ADEC_IP and ADEC_Generic
        ' enable every DRALERIA group below.
        SetEnabled(New String() {"DraleriaGroupSpeedOverspeedTest", "DraleriaGroupSpeedUp", "DraleriaGroupSpeedDown",
                                 "DraleriaGroupEcuInterOilPrime"},
                   ecuIndex = EcuType.Scania_Ins Or ecuIndex = EcuType.Deutz_OLD Or ecuIndex = EcuType.Deutz_EMR2 Or
                  (ecuIndex = EcuType.DRALERIA_MDEC And (mdecModuleIndex = MDECModuleType.ADEC_IP Or mdecModuleIndex = MDECModuleType.ADEC_Generic)))


        ' Narrower than the group above: Deutz_OLD and Deutz_EMR2 leave these controls disabled.
        SetEnabled(New String() {"DraleriaGroupSpeedIncreaseIdle", "DraleriaGroupEcuModeSwitch", "DraleriaGroupEcuEngineStartPrime",
                                 "DraleriaGroupEcuFanOverride", "DraleriaGroupEcuGovParamSetSelect", "DraleriaGroupEcuCanRatingSwitch1",
                                 "DraleriaGroupEcuCanRatingSwitch2", "DraleriaGroupEcuCylinderCutoutDisable1"},
                   ecuIndex = EcuType.Scania_Ins Or
                  (ecuIndex = EcuType.DRALERIA_MDEC And (mdecModuleIndex = MDECModuleType.ADEC_IP Or mdecModuleIndex = MDECModuleType.ADEC_Generic)))


        ' Deutz_EMR2 enables these, but Deutz_OLD does not.
        SetEnabled(New String() {"DraleriaGroupSpeedDemandLimit", "DraleriaGroupEcuCylinderCutoutDisable2"},
                   ecuIndex = EcuType.Scania_Ins Or ecuIndex = EcuType.Deutz_EMR2 Or
                  (ecuIndex = EcuType.DRALERIA_MDEC And (mdecModuleIndex = MDECModuleType.ADEC_IP Or mdecModuleIndex = MDECModuleType.ADEC_Generic)))

        ' Needs both conditions: with Cummins_ECM_1587 and a CC value of 6, both controls stay
        ' disabled.
        SetEnabled(New String() {"ClearECUMemory", "EscapeModeRequest"},
                   ecuIndex = EcuType.Cummins_ECM_1587 AndAlso App.ActiveCCData.CCValue >= 7)


    End Sub

    ''' <summary>
    ''' Enables or disables the controls
    ''' </summary>
    ''' <returns>true if enabled, false if disabled</returns>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' Uses the same bias-control style function as the bias output screen.
        Return FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.BiasControl)
    End Function

    ''' <summary>
    ''' Displays a message box explaining why the controls are disabled
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub
End Class
