' Sets up the front panel settings tree so sub-nodes can be selected, its height is capped and it
' cannot be resized, and it toggles dependent controls after each update. The device-specific
' plugin interface is captured at initialization and read whenever the controls update. The screen
' is blocked with a style notice when the edited style disables the logic function.
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class FrontPanelSettingsController
    Inherits ScreenLibrary.FrontPanelSettingsController
Private _plugin As IDGC2020HD

    #Region " Base Class Overrides "
    
    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        ' Set before the base initialization because the ControlsUpdated handler reads it; CType
        ' throws if app does not implement IDGC2020HD.
        _plugin = CType(app, IDGC2020HD)

        MyBase.Initialize(app, viewNameSuffix, viewText)
        
    End Sub

    
    Public Overrides Function AllowSubNodeSelect() As Boolean

        Return True
    End Function

    
    Protected Overrides Function GetTreeHeight() As Integer

        ' Caps the height at 450, so a base height of 600 yields 450 and 300 stays 300.
        Return Math.Min(450, MyBase.GetTreeHeight())
    End Function

    
    Protected Overrides Sub InitializeTreeView(tree As HMICheckedTreeView)

        MyBase.InitializeTreeView(tree)
        
    End Sub

    
    Protected Overrides Function IsTreeResizable() As Boolean

        Return False
    End Function

    #End Region

    #Region " Private Methods "

    Private Sub FrontPanelSettingsController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated

        SetEnabled("TouchScreenGroup", _plugin.IsTouchscreenEnabled(SettingsCollection.SettingCollectionTypeEnum.Edited))
        ' Charger parameters are editable only at NFPA level 0 or below; for example, level 1
        ' disables them.
        SetEnabled("BattChargerParamsEnable", _plugin.NfpaLevel <= 0)
    End Sub

    
    Protected Overrides Sub DisplayFunctionDisabledMessage()

        View.ShowFunctionDisabledMessage(GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    
    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledByStyle(FunctionListEnum.Logic, "", SettingsCollection.SettingCollectionTypeEnum.Edited)
    End Function

    
    Private Shared Function GetDisabledByStyleMessage() As String

        Return MLString.ml_string(5195, "This function is disabled by the current style number.")
    End Function

    #End Region

End Class
