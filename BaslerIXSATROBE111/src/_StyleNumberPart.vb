#Region "StyleNumber"
''' <summary>
''' Represent index of base part number of style of the application
''' </summary>
Enum BE1_11StyleCategory
    ''' <summary>
    ''' Positions run 0 to 12 and match the part indices noted in BE1_11Style, with Option3 in slot
    ''' 10 between NetworkConn and Option2.
    ''' </summary>
    Application
    PhaseCT
    GroundCT
    PowerSupply
    RS485Port
    Ethernet
    [Case]
    AlarmContact
    Option1
    NetworkConn
    Option3
    Option2
    Firmware
End Enum

''' <summary>
''' Represent index of alternative part number of application
''' </summary>
Enum BE1_11Style
    'Alternative part number of Application Part index = 0
    Application_F_Feeder
    Application_I_Interie
    Application_G_Generator
    Application_T_Transformer
    Application_M_Motor

    'Alternative part number of PhaseCT Part index = 1
    PhaseCT_5_CT15AmpNominalCT2NA
    ''' <summary>
    ''' Numbering does not restart per category, so PhaseCT_5 above is 5 and this member is 6.
    ''' </summary>
    PhaseCT_6_CT15AmpNominalCT25AmpNominal
    PhaseCT_1_CT11AmpNominalCT2NA
    PhaseCT_2_CT11AmpNominaCT21AmpNominal

    'Alternative part number of GroundCT Part index = 2
    GroundCT_A_CT15AmpNominalCT2NA
    GroundCT_B_CT11AmpNominalCT2NA
    GroundCT_C_CT10175SAmpSEFCT2NA
    GroundCT_D_CT15AmpNominalCT2Nominal
    GroundCT_E_CT11AmpNominalCT21AmpNominal
    GroundCT_F_CT10175SAmpSEFCT25AmpNominal
    GroundCT_G_CT10175SAmpSEFCT21AmpNominal

    'Alternative part number of PowerSupply Part index = 3
    PowerSupply_1_48125V
    PowerSupply_2_125250V
    PowerSupply_3_24VDC

    'Alternative part number of RS485Port Part index = 4
    RS485Port_N_None
    RS485Port_M_Modbus
    RS485Port_D_DNP30

    'Alternative part number of Ethernet Part index = 5
    Ethernet_0_NoEthernet
    Ethernet_1_BestNetOnly
    Ethernet_2_ModbusTCPWithBestNetPlus
    Ethernet_3_DNP30WithBestNetPlus
    Ethernet_4_ModbusTCPANDDNP30WithBestNetPlus
    Ethernet_5_61850
    Ethernet_6_DNPand61850Hidden'for Silver Edition style
    'Alternative part number of Case Part index = 6
    Case_H_RackMount
    Case_P_PanelMount
    Case_J_VerticalMount


    'Alternative part number of AlarmContact Part index = 7
    AlarmContact_1_NormallyOpen
    AlarmContact_2_NormallyClosed
    AlarmContact_3_NormallyOpen10Inputs
    AlarmContact_4_NormallyCLosed10Inputs

    'Alternative part number of Option1 Part index = 8
    Option1_N_None 'Not Applicable for TimeOvercurrent relay but just set N to make LogicGeneration run smoothly.
    ''' <summary>
    ''' Option1 choices occupy values 36 through 44, starting with Option1_N_None.
    ''' </summary>
    Option1_D_DirectionalPower
    Option1_P_PhaseDifferential
    Option1_S_Synchronizer 'for Phaser style
    Option1_T_SynchronizerDifferential
    Option1_E_LossofExcitation_ReverseVarBased
    Option1_U_PhaseDifferentialLossofExcitation_ReverseVarBased
    Option1_A_EnhancedFeeder
    Option1_B_EnhancedTransformer

    'Alternative part number of NetworkConnection Part index = 9
    NetworkConn_0_Copper
    NetworkConn_1_Fiber

    'Alternative part number of Option3 Part index = 10
    Option3_E_English 'Hidden and always assume it is English

    'Alternative part number of Option2 Part index = 11
    Option2_0_None
    Option2_A_Hidden
    Option2_B_Hidden
    Option2_C_ConformalCoating 'visible
    Option2_D_Hidden
    Option2_E_Hidden
    Option2_F_Hidden

    'Alternative part number of Firmware Part index = 12
    Firmware_00_LatestRelease 'For Normal Mode
    ''' <summary>
    ''' This last member has value 56; adding or removing any member above shifts every later value.
    ''' </summary>
    Firmware_02_Hidden 'for factory debugging. not shown inside the dropdown list
End Enum

#End Region
