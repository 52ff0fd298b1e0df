Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' PSS metering screen. It shows the PSS active state, and its availability depends only on the
''' style number.
''' </summary>
Public Class MeterPSSController
    Inherits MainLibrary.BaseMeterController

    ''' <summary>
    ''' Binary point index for the PSS active flag, set once in Initialize.
    ''' </summary>
    Private _PSSActiveBpi As Integer

    ''' <summary>
    ''' Call base, initialize BPIs
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, _
            ByVal viewNameSuffix As String, _
            ByVal viewText As String)
        ' Initialize the BPIs
        _PSSActiveBpi = app.Dac.BinaryPoints.GetBPI("DECSPSSMETER_DECS_PSS_ACTIVE")
        ' The bit is looked up before base initialization, so it is already set for the first
        ' status update.
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Update PSS Screen
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlViewController_ControlsUpdated() Handles Me.ControlsUpdated
        ' Set the PSS Active status to either "On" or "Off"
        UpdateBpiMeterStatus(DirectCast(AutoGenView.ControlTable.Item("ActiveStatus"), BaslerMeterValue), _
                _PSSActiveBpi, MLString.ml_string(7331, "On"), MLString.ml_string(7307, "Off"))
    End Sub

    ''' <summary>
    ''' DECS-250 has PSS status dependent only on Style Number
    ''' </summary>
    ''' <param name="dataType">Type of settings collection to check</param>
    ''' <returns>True if the function is disabled.</returns>
    ''' <remarks></remarks>
    Protected Overrides Function FunctionDisabledCheck( _
            ByVal dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum) _
            As Boolean
        ' Only the style number decides whether PSS metering is disabled. No setting value is
        ' consulted.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PSS, String.Empty, dataType)
    End Function

    ''' <summary>
    ''' Override to actually display the "disabled" message and disable all functions
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' Overriding this is what makes the disabled message appear. The text names the style
        ' number as the cause.
        Dim message As String = MLString.ml_string(7927, "This metering view is not available due to the style number in the device.")
        View.ShowFunctionDisabledMessage(message, "", False)
    End Sub
End Class
