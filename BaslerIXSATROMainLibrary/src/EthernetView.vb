' A settings form for Ethernet addressing that checks input and hands each user action to
' subscribers through its events instead of acting on it. Address controls show or clear one
' shared error icon as each section validates. Send checks the first octet of the address and
' gateway only when DHCP is off, and Download restores the full octet range before notifying.
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls

Public Class EthernetView
#Region "Events"
    Public Event UseDhcpCheckedChanged()
    Public Event SendClick()
    Public Event DownloadClick()
#End Region
    ''' <summary>
    ''' Shared by all three address controls and disposed with the form.
    ''' </summary>
    Private ReadOnly _errorProvider As New ErrorProvider()
    Private Sub IpAddressControl_SectionValidated(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiIpAddr.SectionValidated, uiSubnet.SectionValidated, uiGateway.SectionValidated
        Dim ctl As Control = DirectCast(sender, Control)
        If (Not e.Cancel) Then
            ControlHelpers.ShowErrorProvider(ctl, String.Empty, _errorProvider)
        Else
            ControlHelpers.ShowErrorTypeMessage(ctl, _errorProvider)
        End If
    End Sub

    Private Sub uiUseDhcp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUseDhcp.CheckedChanged
        RaiseEvent UseDhcpCheckedChanged()
    End Sub

    Private Sub EthernetView_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        _errorProvider.Dispose()
    End Sub

    Private Sub uiSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSend.Click
        Dim ok As Boolean = True

        If Not uiUseDhcp.Checked Then
            ' AndAlso stops at the first failure, so the gateway is skipped and focus stays on the
            ' address. The subnet is never checked here.
            ok = ok AndAlso ValidateIpAddress(uiIpAddr)
            ok = ok AndAlso ValidateIpAddress(uiGateway)
        End If

        If ok Then
            RaiseEvent SendClick()
        End If
    End Sub

    Private Sub uiDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiDownload.Click
        ' ValidateIpAddress leaves its tighter limits in place, so these calls reopen the first
        ' octet to 0–255 before the event is raised.
        ResetMinMaxes()
        RaiseEvent DownloadClick()
    End Sub

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub ResetMinMaxes()
        uiIpAddr.uiIP1.DeviceNumMin = "0"
        uiIpAddr.uiIP1.DeviceNumMax = "255"
        uiGateway.uiIP1.DeviceNumMin = "0"
        uiGateway.uiIP1.DeviceNumMax = "255"
    End Sub

    Private Function ValidateIpAddress(ByVal ctl As IpAddressControl) As Boolean
        Dim ok As Boolean

        ' Only the device address gets a minimum of 1, while the gateway keeps its current minimum
        ' (0 after Download). For example, 224 fails on either control.
        If ctl.Name = "uiIpAddr" Then
            ctl.uiIP1.DeviceNumMin = "1"
        End If
        ctl.uiIP1.DeviceNumMax = "223"
        If ctl.ValidateSection(ctl.uiIP1) Then
            ControlHelpers.ShowErrorProvider(ctl, String.Empty, _errorProvider)
            ok = True
        Else
            ControlHelpers.ShowErrorTypeMessage(ctl, _errorProvider)
            ctl.Focus()
            ok = False
        End If

        Return ok
    End Function
End Class
