Imports Basler.IXSATRO.MainLibrary

Public Class SenderFailSettingsController
    Inherits BaseSettingsController

#Region " Fields "
    Private _plugin As IDGC2020HD
#End Region

#Region " Overridden Methods "
    ''' <summary>
    ''' Overrides NewBaseController.Initialize.  Calls NewBaseController.Initialize to setup objects
    ''' shared between both publc and private sub routines.
    ''' </summary>
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Assigned before the base call so that _plugin is not Nothing if AutoGenControlsAdded is
        ' raised during base initialization.
        _plugin = CType(app, IDGC2020HD)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Override to check FunctionDisabled
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.TieBreakerDisable)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)
    End Sub

#End Region

#Region " Private Methods"

    ''' <summary>
    ''' If the Fuel Level Function is not Fuel Level, we need to disable the FuelLevel control.
    ''' </summary>
    Private Sub AddedAutoGenControls() Handles MyBase.AutoGenControlsAdded
        CheckFuelLevelFunction()
    End Sub

    ''' <summary>
    ''' If the Fuel Level Function is not Fuel Level, we need to disable the FuelLevel control.
    ''' </summary>
    Private Sub CheckFuelLevelFunction()
        ' FuelLevel stays editable only when the fuel level function is Fuel_Level; any other
        ' function disables it.
        Dim enable As Boolean = (_plugin.FuelLevelFunction() = IDGC2020HD.FuelLevelFunctions.Fuel_Level)
        SetEnabled("FuelLevel", enable)
    End Sub

#End Region

End Class
