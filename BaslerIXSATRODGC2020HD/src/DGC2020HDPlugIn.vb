''' <summary>
''' Setting keys of this plug-in that its screens read by a shared name.
''' </summary>
Friend NotInheritable Class DGC2020HDPlugIn
    ''' <summary>The VAR/PF controller selection (0 VAR controller, 1 PF controller), the key the bias screens also read by number.</summary>
    Friend Const VAR_PF_CONTROLLER As String = "600910078"
End Class

''' <summary>
''' Control names (tags) of the CAN bus ECU screen whose selected indexes the controller reads.
''' </summary>
Friend NotInheritable Class CanbusTagCollection
    ''' <summary>The ECU type list; its index is a CanbusEcuController.EcuType.</summary>
    Friend Const ModbusType As String = "EcuType"
    ''' <summary>The MDEC module type list; its index is a CanbusEcuController.MDECModuleType.</summary>
    Friend Const MDECModuleType As String = "DraleriaGroupMdecModuleType"
End Class

''' <summary>
''' Dialog texts of this plug-in that are not in the string table.
''' </summary>
Friend Module TextResources
    Friend Const DialogTitle_AutoTapCalcError As String = "Auto Tap Calculation Error"
End Module
