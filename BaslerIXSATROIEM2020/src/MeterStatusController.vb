Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' This class is to hold an override for the "Status" screen
''' at the device level.
''' </summary>
''' <remarks></remarks>
''' <summary>
''' This class is to hold an override for the "Status" screen
''' at the device level.
''' </summary>
''' <remarks></remarks>
Public Class MeterStatusController
    Inherits AppMeterController

#Region "Member Variables"

#End Region

#Region "Overrides"

    ''' <summary>
    ''' Determine if the specified control should be enabled or disabled based on current IEM2020 properties
    ''' </summary>
    ''' <param name="ctl">the control to be enabled or disabled</param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As System.Windows.Forms.Control)
        ' Controls not named below fall through to the base rule. Input indicators are
        ' disabled when no input mode is assigned; otherwise the base rule decides.
        Dim activeCCD As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Active
        Select Case ctl.Name
            Case "BatlOvride"
                'Battery Ovrd is put to Disabled if there is no input on it
                CheckInputMode(IEM2020.BattleInput, ctl)
            Case "LoCoolLvl" 'Remote Modules       
                ' Disabled only when IEM2020 is false for the active settings and no input is
                ' assigned. If either condition fails, the base rule decides.
                If Not IEM2020(activeCCD) AndAlso IEM2020.LowCoolantLevelInput = IIEM2020.InputModes.None Then
                    ctl.Enabled = False
                Else
                    MyBase.SetCtlEnabledState_Handler(ctl)
                End If
            Case "BattChargerFail"
                CheckInputMode(IEM2020.BatteryChargerFailInput, ctl)
            Case "FuelLeakDetect"
                CheckInputMode(IEM2020.FuelLeakDetectInput, ctl)
            Case "LSMConnected"
                ' Module connection indicators follow only the module-enabled flags in the
                ' active settings; the base rule is not consulted.
                ctl.Enabled = IEM2020.LoadSharingEnabled(activeCCD)
            Case "CEMConnected"
                ctl.Enabled = CEM.CemEnabled(activeCCD)
            Case "AEMConnected"
                ctl.Enabled = AEM.AemEnabled(activeCCD)
            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)
        End Select
    End Sub

    ''' <summary>
    ''' An input mode of None disables the control; any other mode defers to the base handler.
    ''' </summary>
    Private Sub CheckInputMode(ByVal mode As IIEM2020.InputModes, ByVal ctl As System.Windows.Forms.Control)
        If mode = IIEM2020.InputModes.None Then
            ctl.Enabled = False
        Else
            MyBase.SetCtlEnabledState_Handler(ctl)
        End If
    End Sub
#End Region

End Class
