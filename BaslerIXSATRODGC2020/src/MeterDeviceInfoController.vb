' Drives the device information screen. Optional module groups are enabled only when that module
' is enabled in the active settings group. On each controls update the screen fills in the style
' number and device ID and reformats the version strings shown. Whether versions appear in full is
' fixed at initialization from test mode.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports System.Windows.Forms

Public Class MeterDeviceInfoController
    Inherits AppMeterController

    Private _showFullVersion As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(app As IApplication,
                                       viewNameSuffix As String,
                                       viewText As String)

        ' This is captured only here, and FormatVersion reads it on every update, so a later
        ' change of test mode does not change the formatting.
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub SetCtlEnabledState_Handler(ctl As Control)

        ' Enable states are judged against the active settings group, while ControlsUpdated below
        ' calls the same checks without a group argument.
        Dim type As SettingsCollection.SettingCollectionTypeEnum = SettingCollectionTypeEnum.ActiveSg


        Select Case ctl.Name
            Case "LSMGroup" 'Load Sharing
                ctl.Enabled = DGC2020.LoadSharingEnabled(type)

            Case "CEMGroup" 'CEM
                ctl.Enabled = CEM.CemEnabled(type)

            Case "AEMGroup" 'AEM
                ctl.Enabled = AEM.AemEnabled(type)

            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)

        End Select


    End Sub

    Private Sub MeterDeviceInfoController_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' StyleNumber and DeviceID are overwritten on every update. DeviceID comes straight from
        ' the real-time unit name setting.
        CType(View.ControlTable("StyleNumber"), BaslerMeterValue).Value = App.StyleNumber
        View.ControlTable("DeviceID").Text = App.GetRTSettingValue("systemActionGroup.unitNameData")

        FormatVersion(CType(View.ControlTable("AppVersion"), BaslerMeterValue))
        FormatVersion(CType(View.ControlTable("BootCodeVersion"), BaslerMeterValue))
        FormatVersion(CType(View.ControlTable("LangModuleVersion"), BaslerMeterValue))

        ' Module version fields are reformatted only when that module is enabled, and the values
        ' of disabled modules are left as they are.
        If AEM.AemEnabled Then
            FormatVersion(CType(View.ControlTable("AemAppVersion"), BaslerMeterValue))
            FormatVersion(CType(View.ControlTable("AemBootVersion"), BaslerMeterValue))
        End If

        If CEM.CemEnabled Then
            FormatVersion(CType(View.ControlTable("CemAppVersion"), BaslerMeterValue))
            FormatVersion(CType(View.ControlTable("CemBootVersion"), BaslerMeterValue))
        End If

        If DGC2020.LoadSharingEnabled Then
            FormatVersion(CType(View.ControlTable("LsmAppVersion"), BaslerMeterValue))
            FormatVersion(CType(View.ControlTable("LsmBootVersion"), BaslerMeterValue))
        End If

    End Sub


    Private Sub FormatVersion(ByVal ctl As BaslerMeterValue)

        ' Rewrites the control's own value in place, so the field must already hold the version
        ' text when this runs.
        ctl.Value = VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)

    End Sub

End Class
