' Drives the Ethernet settings subform for two interfaces and passes checkbox changes and
' Send/Download clicks on to listeners through its own events. All address controls report errors
' through one shared ErrorProvider, which is disposed along with the form. Send first narrows the
' allowed range of the first octet and validates the IP and gateway of each interface that is not
' using DHCP. It raises SendClick only if every check passes. Download first restores the full
' 0–255 range and then raises DownloadClick.
#Region "Using Statements"
Imports System.ComponentModel
Imports Basler.IXSATRO.CustomControls
#End Region

''' <summary>
''' Ethernet Configuration SubForm
''' </summary>
Partial Public Class EthernetConfigurationView

#Region "Private Constants"

    ''' <summary>
    ''' These are compared with the control Name in ValidateIpAddress, so renaming either IP control
    ''' silently drops its minimum of 1.
    ''' </summary>
    Private Const IP_ADDRESS_ETH0 As String = "uiEth0IpAddr"
    Private Const IP_ADDRESS_ETH1 As String = "uiEth1IpAddr"

#End Region

#Region " Members "

    Private ReadOnly _errorProvider As New ErrorProvider

#End Region

#Region " Events "
    Public Event UseDhcpCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SendClick()
    Public Event DownloadClick()
    Public Event RedundantEthernetCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' e.Cancel comes from the control's own section check: false clears the error icon, true shows
    ''' the error message.
    ''' </summary>
    Private Sub IpAddressControl_SectionValidated(ByVal sender As Object, ByVal e As CancelEventArgs) Handles uiEth0IpAddr.SectionValidated, uiEth0Gateway.SectionValidated, uiEth0Subnet.SectionValidated, uiEth1IpAddr.SectionValidated, uiEth1Gateway.SectionValidated, uiEth1Subnet.SectionValidated

        Dim ctl As Control = CType(sender, Control)
        If Not e.Cancel Then
            ControlHelpers.ShowErrorProvider(ctl, String.Empty, _errorProvider)
        Else
            ControlHelpers.ShowErrorTypeMessage(ctl, _errorProvider)
        End If

    End Sub

    Private Sub uiUseDhcp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiEth0UseDhcp.CheckedChanged, uiEth1UseDhcp.CheckedChanged
        RaiseEvent UseDhcpCheckedChanged(sender, e)
    End Sub

    Private Sub EthernetConfigurationView_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        _errorProvider.Dispose()
    End Sub

    Private Sub uiSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiSend.Click
        Dim result As Boolean = True
        ' AndAlso stops at the first failure, so only that control is flagged and focused. For
        ' example, if the eth0 IP fails, its gateway and eth1 are not checked.
        If Not uiEth0UseDhcp.Checked Then
            result = result AndAlso ValidateIpAddress(uiEth0IpAddr)
            result = result AndAlso ValidateIpAddress(uiEth0Gateway)
        End If

        If Not uiEth1UseDhcp.Checked Then
            result = result AndAlso ValidateIpAddress(uiEth1IpAddr)
            result = result AndAlso ValidateIpAddress(uiEth1Gateway)
        End If

        If result Then RaiseEvent SendClick()
    End Sub

    Private Sub uiDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiDownload.Click
        ' Undoes the narrowed limits left by ValidateIpAddress, so first octets like 0 or 224 can
        ' still pass section validation after a download.
        ResetMinMaxes()
        RaiseEvent DownloadClick()
    End Sub

    Private Sub uiClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiClose.Click
        Close()
    End Sub

    Private Sub uiRedundantEthernet_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uiRedundantEthernet.CheckedChanged
        RaiseEvent RedundantEthernetCheckedChanged(sender, e)
    End Sub

#End Region

#Region "Methods and Subs"

    Private Sub ResetMinMaxes()
        uiEth0IpAddr.uiIP1.DeviceNumMin = "0"
        uiEth0IpAddr.uiIP1.DeviceNumMax = "255"

        uiEth1IpAddr.uiIP1.DeviceNumMin = "0"
        uiEth1IpAddr.uiIP1.DeviceNumMax = "255"

        uiEth0Gateway.uiIP1.DeviceNumMin = "0"
        uiEth0Gateway.uiIP1.DeviceNumMax = "255"

        uiEth1Gateway.uiIP1.DeviceNumMin = "0"
        uiEth1Gateway.uiIP1.DeviceNumMax = "255"
    End Sub

    ''' <summary>
    ''' The first octet of an IP must be 1–223 and a gateway's at most 223, with its existing
    ''' minimum kept. For example, 224 fails and 223 passes. Subnets are not checked here.
    ''' </summary>
    Private Function ValidateIpAddress(ByVal ctl As IpAddressControl) As Boolean
        If ctl.Name = IP_ADDRESS_ETH0 OrElse ctl.Name = IP_ADDRESS_ETH1 Then
            ctl.uiIP1.DeviceNumMin = "1"
        End If

        ctl.uiIP1.DeviceNumMax = "223"

        If ctl.ValidateSection(ctl.uiIP1) Then
            ControlHelpers.ShowErrorProvider(CType(ctl, Control), String.Empty, _errorProvider)
            Return True
        Else
            ControlHelpers.ShowErrorTypeMessage(CType(ctl, Control), _errorProvider)
            ctl.Focus()
            Return False
        End If

    End Function

#End Region

End Class
