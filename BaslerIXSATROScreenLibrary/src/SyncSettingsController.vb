' Drives the synchronous check settings view. Initialize casts the view before base initialization
' and then sets its title from the supplied text. The current style number can disable the
' function, and in that case a localized message is shown. Whenever the sync type selection
' changes, or the base controller reports that its controls were updated, CheckSyncType enables or
' disables the type-dependent controls.
Imports Basler.IXSATRO.MainLibrary

Public Class SyncSettingsController
    Inherits BaseSettingsController

#Region "Member Variables & Constructor"

    ''' <summary>
    ''' Declared WithEvents so that the view's SyncTypeChanged event can reach the handler below.
    ''' </summary>
    Protected WithEvents _view As SyncSettingsView

    Public Sub New()
        MyBase.New()
    End Sub

#End Region '/Member Variables & Constructor

#Region "Initialization Methods"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        'Cast the view object to our Synchronous Check Settings View class instance.
        _view = CType(Me.View, SyncSettingsView)

        'After we have created our settings controller instance, initialize the view.
        MyBase.Initialize(app, viewNameSuffix, viewText)

        _view.uiTitle.Text = viewText

    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The second optional argument is omitted, and only the Settings collection is checked for
        ' Synchronous_Check.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.Synchronous_Check, , SettingsCollection.SettingCollectionTypeEnum.Settings)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        Dim message As String = MLString.ml_string(4275, "This function is disabled by the current style number.")
        Me.View.ShowFunctionDisabledMessage(message, "", True)
    End Sub

#End Region '/Initialization Methods

#Region "Private Constants"

    ''' <summary>
    ''' These values are compared directly with uiSyncTypeSelect.SelectedIndex, so index 0 means
    ''' anticipatory and index 1 means phase lock loop.
    ''' </summary>
    Private Enum SyncTypes As Integer
        Anticipatory = 0
        PhaseLockLoop = 1
    End Enum

#End Region '/Private Constants

#Region "Control Events"

    Public Sub uiSyncTypeSelect_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _view.SyncTypeChanged
        CheckSyncType()
    End Sub

    Private Sub CheckSyncType()
        'Toggles controls for different Sync Check Types (Anticipatory or Phase Lock Loop).
        With _view
            'Toggle Control settings based on the selected type:
            Select Case .uiSyncTypeSelect.SelectedIndex
                ' Any other index, such as -1 when nothing is selected, matches neither case and
                ' leaves every control as it was.
                Case SyncTypes.Anticipatory
                    .uiFgenGrtrFbusGroup.Enabled = True
                    .uiVgenGrtrVbusGroup.Enabled = True
                    .uiSyncSlipFreq.Enabled = True
                    .uiSyncSlipFreqMin.Enabled = False
                    .uiSyncSlipFreqMax.Enabled = False
                    .uiSyncRegOffset.Enabled = True
                    .uiSyncBrkrCloseAngl.Enabled = False
                    .uiSyncDly.Enabled = True
                    .uiSyncFailDly.Enabled = True
                ' Compared with anticipatory, this type enables the slip frequency min/max and
                ' breaker close angle and disables the Fgen > Fbus group; the remaining controls
                ' are enabled for both types.
                Case SyncTypes.PhaseLockLoop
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

    ''' <summary>
    ''' Runs after each base controls update, so the enabled states match whatever sync type was
    ''' loaded.
    ''' </summary>
    Private Sub SyncSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckSyncType()

        If CType(_view, BaseView).ContainerSizeChanged Then
            CType(_view, BaseView).ContainerSizeChanged = False
        End If
    End Sub

#End Region '/Control Events

End Class
