' Fills the device information meter screen. On each controls update it writes the style number
' and device name and reformats the version readouts. It also decides whether the CEM and AEM
' groups are enabled. Initialize fixes from the program's test mode whether versions are shown in
' full, and FormatVersion applies that choice to each version control. Module versions are
' reformatted only when the matching module reports enabled in the online settings.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterDeviceInfoController
    Inherits AppMeterController

#Region "Members"

    ''' <summary>If TRUE, show the full version number. If FALSE, truncate the build number.</summary>
    Private _showFullVersion As Boolean

#End Region

#Region "Methods"

    ''' <summary>
    ''' The test-mode flag is read once here, so a later change to test mode does not alter how
    ''' versions are formatted on this screen.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' See if we should show the full version number.
        _showFullVersion = app.ProgramData.InTestMode
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' Causes CEM DatSets to be enabled.
    ''' </summary>
    ''' <param name="ctl"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub SetCtlEnabledState_Handler(ByVal ctl As Control)
        ' Both group checks use the online settings collection; any other control falls through to
        ' the base handler.
        Dim dataType As DataLibrary.SettingsCollection.SettingCollectionTypeEnum = DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Online
        Select Case ctl.Name
            Case "CEMGroup"
                ctl.Enabled = CEM.CemEnabled(dataType)

            Case "AEMGroup"
                ctl.Enabled = AEM.AemEnabled(dataType)

            Case Else
                MyBase.SetCtlEnabledState_Handler(ctl)

        End Select
    End Sub

    Private Sub MeterDeviceInfoController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        DirectCast(View.ControlTable.Item("StyleNumber"), BaslerMeterValue).Value = App.StyleNumber(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Online)
        View.ControlTable.Item("DeviceID").Text = App.GetRTSettingValue("DeviceName")

        ' Format version numbers.
        FormatVersion(DirectCast(View.ControlTable.Item("AppVersion"), BaslerMeterValue))
        FormatVersion(DirectCast(View.ControlTable.Item("BootCodeVersion"), BaslerMeterValue))

        ' Show AEM versions.
        If AEM.AemEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Online) Then
            FormatVersion(DirectCast(View.ControlTable.Item("AemAppVersion"), BaslerMeterValue))
            FormatVersion(DirectCast(View.ControlTable.Item("AemBootVersion"), BaslerMeterValue))
        End If

        ' Show CEM versions.
        If CEM.CemEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.Online) Then
            FormatVersion(DirectCast(View.ControlTable.Item("CemAppVersion"), BaslerMeterValue))
            FormatVersion(DirectCast(View.ControlTable.Item("CemBootVersion"), BaslerMeterValue))
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the control's current value in place with the formatted version, using
    ''' _showFullVersion to pick the full or shortened form.
    ''' </summary>
    Private Sub FormatVersion(ByVal ctl As BaslerMeterValue)
        ctl.Value = Basler.Utilities.VersionUtils.FormatVerForBasler(ctl.Value, _showFullVersion)
  End Sub

#End Region

  End Class
