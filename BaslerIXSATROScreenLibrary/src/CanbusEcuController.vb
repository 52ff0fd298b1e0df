' Enables or disables ECU-specific controls on the CAN bus ECU screen according to the selected
' ECU type and the MDEC and ECU7 module types. Rules registered on those three selectors call
' CheckEnableStates. It turns each combo box's selected index into an enum value and sets each
' control's enabled flag. Some controls are first checked for presence, since not every view
' contains them. On updates where initializedState is False, the speed up and speed down buttons
' are given the same fixed width.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports System.Windows.Forms

Public Class CanbusEcuController
    Inherits BaseSettingsController

    ''' <summary>
    ''' Member order must match the combo box's item order, because CheckEnableStates parses the
    ''' selected index as the member value. Index 3 gives Module304.
    ''' </summary>
    Protected Enum MDECModuleType
        Module201
        Module302
        Module303
        Module304
        ' Module types the DGC-2020HD list adds after Module304.
        ADEC_IP
        ADEC_Generic
    End Enum


    ''' <summary>
    ''' Index 0 gives Type501 and index 1 gives Type502.
    ''' </summary>
    Protected Enum ECU7ModuleType
        Type501
        Type502
    End Enum

    ''' <summary>
    ''' ECU Type
    ''' </summary>
    ''' <remarks>
    ''' This matches the EcuType enum in the LogicScheme, but it is 1 higher.
    ''' </remarks>
    Public Enum EcuType
        ''' <summary>
        ''' Values follow declaration order from 0. A selected index of 4 gives DRALERIA_ECU7.
        ''' </summary>
        Standard
        Volvo_Penta
        DRALERIA_MDEC
        DRALERIA_ADEC
        DRALERIA_ECU7
        GM
        Cummins
        DRALERIA_SMC
        Scania
        JohnDeere
        Isuzu
        Daimler_CPC4
        Yanmar
        ' ECU types the DGC-2020HD list adds after Yanmar.
        Scania_Ins
        Deutz_OLD
        Deutz_EMR2
        Cummins_ECM_1587
    End Enum


    'to support parent controllers
    Private Sub EcuAutoGenControllsAdded() Handles MyBase.AutoGenControlsAdded
        'controls change because of the eculist value changing in LS
        AddRule("EcuType", AddressOf CheckEnableStates)
        ' The MDEC module type matters only for the Module304 groups in CheckEnableStates.
        AddRule("DraleriaGroupMdecModuleType", AddressOf CheckEnableStates)
        ' The ECU7 module type matters only for DraleriaGroupSpeedmtuSwitchData.
        AddRule("DraleriaGroupECU7ModuleDataType", AddressOf CheckEnableStates)
    End Sub

    'to set the buttons to be the same width
    Private Sub Me_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Skipped when initializedState is True.
        If Not initializedState Then
            'get the button references from the existing form. We will resize them to be the max of the two to ensure they are the same
            Dim btnUp As BaslerButton = View.ControlTable("DraleriaGroupSpeedUp")
            Dim btnDown As BaslerButton = View.ControlTable("DraleriaGroupSpeedDown")
            ' Both buttons take the wider width, so widths of 80 and 95 both become 95.
            Dim maxWidth As Integer = Math.Max(btnUp.Width, btnDown.Width)
            btnUp.SetToFixedWidth(maxWidth)
            btnDown.SetToFixedWidth(maxWidth)
        End If
    End Sub


    Protected Overridable Sub CheckEnableStates()

        ' Enum.Parse of a numeric string returns that value even if no member has it. An index of
        ' -1 therefore matches no member, and every equality test below is False.
        Dim selectedEcu As EcuType = CType([Enum].Parse(GetType(EcuType), GetSelectedIndex("EcuType").ToString), EcuType)
        Dim mdecType As MDECModuleType = CType([Enum].Parse(GetType(MDECModuleType), GetSelectedIndex("DraleriaGroupMdecModuleType").ToString), MDECModuleType)
        Dim ecu7Type As ECU7ModuleType = CType([Enum].Parse(GetType(ECU7ModuleType), GetSelectedIndex("DraleriaGroupECU7ModuleDataType").ToString), ECU7ModuleType)

        SetEnabled("VolvoGroup", selectedEcu = EcuType.Volvo_Penta)
        ' DGC-2020 devices use GenParaTransit, and every other device uses
        ' DraleriaGroupSpeedEngineRpm.
        If App.ProgramData.DeviceName.Contains("DGC-2020") Then
            ' GenParaTransit exists only on some views. It is enabled for every ECU except MDEC,
            ' ECU7 and SMC.
            If View.ControlTable.ContainsKey("GenParaTransit") Then SetEnabled("GenParaTransit", selectedEcu <> EcuType.DRALERIA_MDEC And selectedEcu <> EcuType.DRALERIA_ECU7 And selectedEcu <> EcuType.DRALERIA_SMC)
        Else
            ' Enabled for GM and all four Draleria ECU types.
            SetEnabled("DraleriaGroupSpeedEngineRpm", selectedEcu = EcuType.GM Or selectedEcu = EcuType.DRALERIA_MDEC Or selectedEcu = EcuType.DRALERIA_ADEC Or selectedEcu = EcuType.DRALERIA_ECU7 Or selectedEcu = EcuType.DRALERIA_SMC)
        End If
        ' DieselGroup is disabled only for MDEC and ECU7.
        SetEnabled("DieselGroup", selectedEcu <> EcuType.DRALERIA_MDEC And selectedEcu <> EcuType.DRALERIA_ECU7)
        SetEnabled("DraleriaGroupECU7ModuleDataType", selectedEcu = EcuType.DRALERIA_ECU7)
        SetEnabled("DraleriaGroupMdecModuleType", selectedEcu = EcuType.DRALERIA_MDEC)
        SetEnabled("DraleriaGroupmtuAliveRepeat", selectedEcu = EcuType.DRALERIA_MDEC Or selectedEcu = EcuType.DRALERIA_ECU7)
        SetEnabled("DraleriaGroupSpeedDemandSwitch", selectedEcu = EcuType.DRALERIA_MDEC Or selectedEcu = EcuType.DRALERIA_ADEC Or selectedEcu = EcuType.DRALERIA_ECU7 Or selectedEcu = EcuType.DRALERIA_SMC)
        ' Enabled for ECU7, ADEC and SMC. MDEC qualifies only with Module304, so MDEC with
        ' Module303 leaves these disabled.
        SetEnabled({"DraleriaGroupSpeedOverspeedTest", "DraleriaGroupSpeedUp", "DraleriaGroupSpeedDown", "DraleriaGroupEcuInterOilPrime"},
                   selectedEcu = EcuType.DRALERIA_ECU7 Or
                    selectedEcu = EcuType.DRALERIA_ADEC Or
                    selectedEcu = EcuType.DRALERIA_SMC Or
                    (selectedEcu = EcuType.DRALERIA_MDEC And
                        mdecType = MDECModuleType.Module304))
        ' Narrower than the group above: only ECU7, or MDEC with Module304.
        SetEnabled({"DraleriaGroupSpeedIncreaseIdle", "DraleriaGroupEcuModeSwitch", "DraleriaGroupEcuEngineStartPrime", "DraleriaGroupEcuFanOverride",
                    "DraleriaGroupEcuGovParamSetSelect", "DraleriaGroupEcuCanRatingSwitch1", "DraleriaGroupEcuCanRatingSwitch2",
                    "DraleriaGroupEcuCylinderCutoutDisable1"},
                   selectedEcu = EcuType.DRALERIA_ECU7 Or
                    (selectedEcu = EcuType.DRALERIA_MDEC And
                        mdecType = MDECModuleType.Module304))
        ' ECU7, SMC, or MDEC with Module304. ADEC is excluded here, unlike the first group.
        SetEnabled({"DraleriaGroupSpeedDemandLimit", "DraleriaGroupEcuCylinderCutoutDisable2"},
                   selectedEcu = EcuType.DRALERIA_ECU7 Or
                   selectedEcu = EcuType.DRALERIA_SMC Or
                   (selectedEcu = EcuType.DRALERIA_MDEC And
                      mdecType = MDECModuleType.Module304))
        ' Enabled only for ECU7 with module type Type501, and only on views that contain it.
        If View.ControlTable.ContainsKey("DraleriaGroupSpeedmtuSwitchData") Then SetEnabled("DraleriaGroupSpeedmtuSwitchData", selectedEcu = EcuType.DRALERIA_ECU7 And ecu7Type = ECU7ModuleType.Type501)
        ' Only ADEC and SMC.
        SetEnabled("DraleriaGroupEcuGovParamSwitch", selectedEcu = EcuType.DRALERIA_ADEC Or selectedEcu = EcuType.DRALERIA_SMC)
        SetEnabled("DraleriaGroupEcuEngOperatingMode", selectedEcu = EcuType.DRALERIA_SMC)
        ' The manufacturer groups are optional on the view. Each is enabled only when its own ECU
        ' type is selected.
        If View.ControlTable.ContainsKey("JohnDeere") Then SetEnabled("JohnDeere", selectedEcu = EcuType.JohnDeere)
        If View.ControlTable.ContainsKey("Cummins") Then SetEnabled("Cummins", selectedEcu = EcuType.Cummins)
        If View.ControlTable.ContainsKey("Yanmar") Then SetEnabled("Yanmar", selectedEcu = EcuType.Yanmar)
    End Sub

End Class
