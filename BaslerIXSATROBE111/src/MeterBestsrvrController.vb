' Drives a status screen for two server connections. Each time the base controller raises
' ControlsUpdated, certificate and key status fields are refreshed, both handshake error lists are
' rebuilt and both connection LEDs are set, all from real-time setting values. The certificate
' fields and lists are only touched while connected. The LEDs are updated on every pass, and
' UpdateLEDStatus itself handles the offline case.
Imports System.Drawing
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.Communications

Public Class MeterBestsrvrController
    Inherits BaseMeterController

#Region "Variables"
    Private _view As MeterBestsrvrView
#End Region

#Region "Methods"
#Region "Constructors"
    Public Sub New()

        MyBase.New()
    End Sub
#End Region

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' _view has to be set before the two Add calls below, because they read the list controls
        ' from it.
        _view = CType(Me.View, MeterBestsrvrView)

        'The lists will have the ImperialRefresh property set on the overall group control so
        'they get controlled by the IXSATRO Options as to whether to refresh them with hardware
        'but when the best code -update is applied, it wants to reset the lists 
        'so add them to the ignore list of the group
        Me.IgnoredRefreshControls.Add(_view.uiHandShakeErrorsList1.Name)
        Me.IgnoredRefreshControls.Add(_view.uiHandShakeErrorsList2.Name)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Private Sub MeterBestsrvrController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' While disconnected the certificate values and error lists keep whatever they last
        ' showed.
        If Me.App.IsConnected Then
            Dim ctl As BaslerMeterValue = CType(Me.View.ControlTable("uiCertFileStatus"), BaslerMeterValue)
            UpdateCertificateStatus(ctl, "LDAPSSLClient.TLSCertificateFileStatus")

            ctl = CType(Me.View.ControlTable("uiPrivateKeyStatus"), BaslerMeterValue)
            UpdateCertificateStatus(ctl, "LDAPSSLClient.TLSPrivateKeyStatus")

            ctl = CType(Me.View.ControlTable("uiCA1Status"), BaslerMeterValue)
            UpdateCertificateStatus(ctl, "LDAPSSLClient.TLSCA1Status_GG")

            ctl = CType(Me.View.ControlTable("uiCA2Status"), BaslerMeterValue)
            UpdateCertificateStatus(ctl, "LDAPSSLClient.TLSCA2Status_GG")

            Dim edit As BaslerMeterListBox = CType(Me.View.ControlTable("uiHandShakeErrorsList1"), BaslerMeterListBox)
            UpdateHandshakeErrorStatus(edit)

            edit = CType(Me.View.ControlTable("uiHandShakeErrorsList2"), BaslerMeterListBox)
            UpdateHandshakeErrorStatus(edit)
        End If

        ' This runs outside the IsConnected check, so the LEDs switch to Offline once the
        ' connection drops.
        Dim connLED As BaslerLEDAndLabel = CType(Me.View.ControlTable("uiConnectionStatus1"), BaslerLEDAndLabel)
        UpdateLEDStatus(connLED, "LocalConnect.BESTsrvr1TunConnStatus_GG")

        connLED = CType(Me.View.ControlTable("uiConnectionStatus2"), BaslerLEDAndLabel)
        UpdateLEDStatus(connLED, "LocalConnect.BESTsrvr2TunConnStatus_GG")

    End Sub

    Private Sub UpdateLEDStatus(ByVal ctl As BaslerLEDAndLabel, ByVal settingName As String)
        If Me.App.IsConnected Then
            ' A setting value of 0 means Unhealthy and any other integer means Healthy. A value
            ' that is not an integer makes CInt throw here.
            If CInt(Me.App.GetRTSettingValue(settingName)) = 0 Then
                ctl.SetLEDState(BaslerLEDAndLabel.LEDStateEnum.Unhealthy, True)
            Else
                ctl.SetLEDState(BaslerLEDAndLabel.LEDStateEnum.Healthy, True)
            End If
        Else
            ctl.SetLEDState(BaslerLEDAndLabel.LEDStateEnum.Offline, True)

        End If
    End Sub

    Private Sub UpdateCertificateStatus(ByVal ctl As BaslerMeterValue, ByVal settingName As String)
        Dim value As String = Me.App.GetRTSettingValue(settingName)
        ' Only a value equal to the single null character counts as Valid; every other value,
        ' including an empty string, shows Invalid.
        If value = vbNullChar Then
            ctl.SetValidTextColor()
            ctl.Value = "Valid"
        Else
            ctl.SetInvalidTextColor()
            ctl.Value = "Invalid"

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the list from a bit-field setting. Each ListMapping whose EnumValue names a set bit
    ''' adds its Description. Exceptions are logged rather than thrown, so a failure leaves the list
    ''' cleared or partly filled.
    ''' </summary>
    Public Sub UpdateHandshakeErrorStatus(ByVal ctl As BaslerMeterListBox)
        Dim objdata As ScreenObjectCollection.ScreenObjectItem = Nothing

        Try
            ' The list is cleared first, so stale errors disappear even when the value is 0 or a
            ' later step fails.
            ctl.Items.Clear()

            objdata = Me.App.GetScreenObject(Me.View, ctl, _
                SettingsCollection.SettingCollectionTypeEnum.BestSrvr)

            If objdata.ListMappings IsNot Nothing AndAlso _
            objdata.ListMappings.Length > 0 Then
                Dim valueStr As String = Me.App.GetRTSettingValue(objdata.SettingName)
                ctl.AutoSize = True

                ' A value of 0 or less adds no items and leaves ForeColor as it was before.
                If CInt(valueStr) > 0 Then

                    Dim data() As Byte = BinaryUtils.UInt32ToByteArray( _
                                                         CUInt(valueStr), False)
                    ctl.ForeColor = System.Drawing.Color.Red

                    For Each mapping As ListMapping In objdata.ListMappings
                        ' EnumValue is used as the bit index into the bytes built from the value,
                        ' counted with bit 0 on the left as BinaryUtils defines it.
                        If BinaryUtils.GetBitFromByteArray(data, CInt(mapping.EnumValue), _
                                BinaryUtils.BitOrderingEnum.Bit0LocationOnLeft) Then
                            ctl.Items.Add(mapping.Description)
                        End If
                    Next
                End If
            End If


        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub
#End Region
End Class
