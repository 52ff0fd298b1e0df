Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary

Public Class RemoteSetupController
    Inherits AppController


#Region "Control Functions"

    Private Sub CheckEnableAEM()

        ' If the plugin does not implement IAEMex, TryCast leaves app as Nothing and no AEM
        ' control is touched.
        Dim app = TryCast(Plugin, IAEMex)
        If app IsNot Nothing Then
            SetEnabled("Aem1", app.CanEnableAem(IAEMex.AemModules.Aem1))
            SetEnabled("Aem2", app.CanEnableAem(IAEMex.AemModules.Aem2))
            SetEnabled("Aem3", app.CanEnableAem(IAEMex.AemModules.Aem3))
            SetEnabled("Aem4", app.CanEnableAem(IAEMex.AemModules.Aem4))

        End If

    End Sub
#End Region

#Region "Controller Events"
    Private Sub SetAem1Enabled()
        ' The interface's default property, indexed by module, supplies the enabled flag.
        ' DirectCast throws if the plugin lacks IAEMex, unlike the TryCast in CheckEnableAEM.
        SetEnabled(New String() {"Aem1J1939Addr", "Aem1ExpSerialNum"}, DirectCast(Plugin, IAEMex)(IAEMex.AemModules.Aem1))
    End Sub
    Private Sub SetAem2Enabled()
        SetEnabled(New String() {"Aem2J1939Addr", "Aem2ExpSerialNum"}, DirectCast(Plugin, IAEMex)(IAEMex.AemModules.Aem2))
    End Sub
    Private Sub SetAem3Enabled()
        SetEnabled(New String() {"Aem3J1939Addr", "Aem3ExpSerialNum"}, DirectCast(Plugin, IAEMex)(IAEMex.AemModules.Aem3))
    End Sub
    Private Sub SetAem4Enabled()
        SetEnabled(New String() {"Aem4J1939Addr", "Aem4ExpSerialNum"}, DirectCast(Plugin, IAEMex)(IAEMex.AemModules.Aem4))
    End Sub
    Private Sub SetCem1Enabled()
        ' CEM modules also have an outputs control, so three fields follow the module's enabled
        ' state here instead of two.
        SetEnabled(New String() {"Cem1J1939Addr", "Cem1Outputs", "Cem1ExpSerialNum"}, CType(Plugin, ICEMex)(ICEMex.CemModules.Cem1))
    End Sub

    Private Sub SetCem2Enabled()
        SetEnabled(New String() {"Cem2J1939Addr", "Cem2Outputs", "Cem2ExpSerialNum"}, CType(Plugin, ICEMex)(ICEMex.CemModules.Cem2))
    End Sub

    Private Sub SetCem3Enabled()
        SetEnabled(New String() {"Cem3J1939Addr", "Cem3Outputs", "Cem3ExpSerialNum"}, CType(Plugin, ICEMex)(ICEMex.CemModules.Cem3))
    End Sub

    Private Sub SetCem4Enabled()
        SetEnabled(New String() {"Cem4J1939Addr", "Cem4Outputs", "Cem4ExpSerialNum"}, CType(Plugin, ICEMex)(ICEMex.CemModules.Cem4))
    End Sub

    Private Sub SetVrm1Enabled()
        SetEnabled(New String() {"Vrm1J1939Addr"}, CType(Plugin, IVRMex).VrmEnabled(IVRMex.VrmModules.Vrm1))
    End Sub
    ''' <summary>
    ''' Each key is the name of the control whose value decides the matching module's fields.
    ''' </summary>
    Private Sub RemoteSetupController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        AddRule("Aem1Aem", AddressOf SetAem1Enabled)
        AddRule("Aem2Aem", AddressOf SetAem2Enabled)
        AddRule("Aem3Aem", AddressOf SetAem3Enabled)
        AddRule("Aem4Aem", AddressOf SetAem4Enabled)

        AddRule("Cem1Cem", AddressOf SetCem1Enabled)
        AddRule("Cem2Cem", AddressOf SetCem2Enabled)
        AddRule("Cem3Cem", AddressOf SetCem3Enabled)
        AddRule("Cem4Cem", AddressOf SetCem4Enabled)

        AddRule("Vrm1Vrm", AddressOf SetVrm1Enabled)

    End Sub

    Private Sub RemoteSetupController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        CheckEnableAEM()
    End Sub

    ''' <summary>
    ''' The base save handling runs first, and only then is the VRM follow-up applied.
    ''' </summary>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSaved(sender, e)

        ' This code should update all the modules if the Vrm1 module is enabled 
        ' If VRM is enabled the ExpansionModule serial number is hidden and
        ' pre-populated with the fixed serial number of 3000.
        ' But this control is disabled so it doesn not send a value change event to the
        ' Controller
        Dim ctl = DirectCast(sender, Control)
        If ctl IsNot Nothing Then
            If ctl.Name = "Vrm1Vrm" Then
                UpdateChildControls(View.ControlTable("Aem1"))
                UpdateChildControls(View.ControlTable("Aem2"))
                UpdateChildControls(View.ControlTable("Aem3"))
                UpdateChildControls(View.ControlTable("Aem4"))
                ' This runs after the child updates so the AEM enable controls reflect the VRM
                ' change that was just saved.
                CheckEnableAEM()
            End If
        End If

    End Sub


#End Region

End Class
