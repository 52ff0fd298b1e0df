' Drives the synchronizer settings screen. It enables or disables controls for the selected sync
' type and relabels the match-level and group captions for generator or motor operation. It also
' raises the stored match level to the voltage window while synchronization is enabled. Initialize
' caches the application and the view before the base Initialize runs; after that,
' ControlsUpdated, the view's sync-type and sync-check events and a rule on the regulator offset
' box each call CheckSyncType or UpdateVoltageBand. The screen is disabled when the style number
' disables the synchronizer function.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class SyncSettingsController
    Inherits AppController

#Region " Members "
    ''' <summary>
    ''' Holds the application passed to Initialize, used to read the voltage window and the match
    ''' level.
    ''' </summary>
    Private _synchApp As ISynchronizerApp
#End Region

    ''' <summary>
    ''' The members take their default values, Anticipatory 0 and PhaseLockLoop 1, and CheckSyncType
    ''' compares uiSyncTypeSelect.SelectedIndex against them, so the order must match the combo's
    ''' item order.
    ''' </summary>
    Private Enum SyncTypes
        Anticipatory
        PhaseLockLoop
    End Enum

#Region " Properties "

    Protected WithEvents _view As SyncSettingsView

#End Region

#Region " Methods "
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _synchApp = CType(app, ISynchronizerApp)
        ' Assigning the WithEvents field hooks up the SyncTypeChanged and SyncCheckEnable handlers
        ' before the base Initialize runs.
        _view = CType(Me.View, SyncSettingsView)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        _view.uiTitle.Text = viewText

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.DECS_Synch)

    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim message As String = MLString.ml_string(4275, "This function is disabled by the current style number.")
        Me.View.ShowFunctionDisabledMessage(message, "", True)
    End Sub

    Private Sub _SyncSettingsController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        ' An edit of the regulator offset control re-runs UpdateVoltageBand, the same check the
        ' sync-enable event triggers.
        AddRule(CType(View.ControlTable("uiSyncRegOffset"), NumericTextBoxAndLabel).Name, AddressOf UpdateVoltageBand)
    End Sub

    Private Sub SyncSettingsController_ControlsUpdated() Handles MyBase.ControlsUpdated

        ' Toggle the wording of "Gen to Bus PT Match Level" between Gen and Motor, plus the wording of the groups
        CheckSyncType()
        With _view
            ' Any other operating group leaves the labels as they were.
            Select Case Decs250.OperatingGroup
                Case IDECS_250.OperatingGroupMode.Generator
                    .uiGenToBusPT.Description = MLString.ml_string(5088, "Gen to Bus PT Match Level")
                    .uiFgenGrtrFbusGroup.Text = MLString.ml_string(8485, "Fgen > Fbus")
                    .uiVgenGrtrVbusGroup.Text = MLString.ml_string(5107, "Vgen > Vbus")
                Case IDECS_250.OperatingGroupMode.Motor
                    .uiGenToBusPT.Description = MLString.ml_string(8713, "Motor to Bus PT Match Level")
                    .uiFgenGrtrFbusGroup.Text = MLString.ml_string(8714, "Fmotor > Fbus")
                    .uiVgenGrtrVbusGroup.Text = MLString.ml_string(8715, "Vmotor > Vbus")
            End Select
        End With
    End Sub

    Public Sub uiSyncTypeSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.SyncTypeChanged
        CheckSyncType()
    End Sub

    Public Sub uiSyncCheckEnable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _view.SyncCheckEnable
        UpdateVoltageBand()
    End Sub

    Private Sub UpdateVoltageBand()
        ' Example: with a window of 5.0 and a match level of 2.0, sync checked and the function
        ' not disabled by style, "5" is sent and saved, so the match level is not left below the
        ' window. With a match level of 6.0, nothing is sent.
        Dim syncVoltageWindow As Double = _synchApp.GetSyncVoltageWindow()
        Dim syncMatchLevel As Double = _synchApp.GetVoltageBand()
        If FunctionDisabledCheck() = False And _view.uiSyncEnable.Checked Then
            If syncMatchLevel < syncVoltageWindow Then
                SaveAndSendDataToDevice(CStr(syncVoltageWindow), "200050032", True, False)
            End If
        End If

    End Sub

    Private Sub CheckSyncType()
        With _view
            ' Any other index, such as -1 when nothing is selected, leaves every enabled state as
            ' it was.
            Select Case _view.uiSyncTypeSelect.SelectedIndex
                Case CInt(SyncTypes.Anticipatory)
                    .uiFgenGrtrFbusGroup.Enabled = True
                    .uiVgenGrtrVbusGroup.Enabled = True
                    .uiSyncSlipFreq.Enabled = True
                    .uiSyncSlipFreqMin.Enabled = False
                    .uiSyncSlipFreqMax.Enabled = False
                    .uiSyncRegOffset.Enabled = True
                    .uiSyncBrkrCloseAngl.Enabled = False
                    .uiSyncDly.Enabled = True
                    .uiSyncFailDly.Enabled = True


                ' Unlike anticipatory, this mode disables the Fgen > Fbus group and enables slip
                ' frequency min/max and the breaker close angle.
                Case CInt(SyncTypes.PhaseLockLoop)
                    .uiFgenGrtrFbusGroup.Enabled = False
                    .uiVgenGrtrVbusGroup.Enabled = True
                    .uiSyncSlipFreq.Enabled = True
                    .uiSyncSlipFreqMin.Enabled = True
                    .uiSyncSlipFreqMax.Enabled = True
                    .uiSyncRegOffset.Enabled = True
                    .uiSyncBrkrCloseAngl.Enabled = True
                    .uiSyncDly.Enabled = True
                    .uiSyncFailDly.Enabled = True

            End Select
        End With
    End Sub
#End Region
End Class
