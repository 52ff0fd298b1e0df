Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Imports Basler.Utilities

''' <summary>
''' This controller is for the RTDR screen
''' </summary>
''' <remarks></remarks>
Public Class MeterRTDInputsController
    Inherits BaseMeterController

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Function Disabled Check
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) As Boolean
        ' True means remote RTD inputs are disabled for the current style.
        Dim enabled As Boolean = FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.RemoteRTDInputs)

        Return enabled
    End Function

    ''' <summary>
    ''' Controls Updated Event - Designed to line up the GRP, STAT, and Name group labels
    ''' </summary>
    ''' <param name="initializedState">True/False Initialized state of the controls</param>
    ''' <remarks></remarks>
    Private Sub MeterAnalogNumInputsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' Repositions RTDGRP2 against RTDGRP1, passing 16 to SetLeft. It runs on every update so
        ' the group labels stay lined up after a refresh.
        Call SetLeft(New String() {"RTDGRP2"}, "RTDGRP1", 16)
    End Sub
End Class
