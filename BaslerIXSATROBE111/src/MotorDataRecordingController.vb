' A motor data recording screen built on the fault recording controller: it tags records as
' MotorData, parses them with a MotorRecordProcessor, and checks the Rcd_Motor function against
' the style for the given settings collection.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class MotorDataRecordingController
    Inherits FaultRecordingController

    Protected Overrides ReadOnly Property FaultRecordType() As FaultRecordingController.FaultRecordTypes
        Get
            Return FaultRecordingController.FaultRecordTypes.MotorData
        End Get
    End Property

    ''' <summary>
    ''' Each read of this property builds a new processor.
    ''' </summary>
    Protected Overrides ReadOnly Property GetFaultRecordProcessor() As ScreenLibrary.IFaultRecordProcessor
        Get
            Return New MotorRecordProcessor
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Rcd_Motor, "", dataType)
    End Function


End Class
