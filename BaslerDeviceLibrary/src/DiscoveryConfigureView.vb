' A modal dialog shows a device's network settings: IP, gateway, subnet, DHCP flag, device ID and
' an optional device address. It passes a send request on to a controller. Initiaize fills the
' controls from the caller's values and then blocks in ShowDialog until the dialog closes. Send
' checks the IP and gateway only when DHCP is off, and calls SendClicked only if both checks pass.
' All three address controls report errors through one shared ErrorProvider, which is disposed
' with the form.
Imports System.ComponentModel
Imports System.Net
Imports Basler.IXSATRO.CustomControls

Public Class DiscoveryConfigureView
    Private _controller As DiscoveryConfigureController

    ' Error provider for data validations.
    Private ReadOnly _errorProvider As New ErrorProvider()

    ''' <summary>
    ''' Initiaize
    ''' </summary>
    ''' <param name="controller"></param>
    ''' <param name="ip"></param>
    ''' <param name="gateWay"></param>
    ''' <param name="subnet"></param>
    ''' <param name="dhcp"></param>
    ''' <param name="deviceID"></param>
    ''' <param name="showDeviceAddress"></param>
    Public Sub Initiaize(controller As DiscoveryConfigureController, ip As IPAddress, gateWay As IPAddress, subnet As IPAddress, dhcp As Boolean, deviceID As String, Optional showDeviceAddress As Boolean = False, Optional deviceAddr As Integer = 1)

        ' Stored before ShowDialog because uiSend_Click calls the controller while the dialog is
        ' open.
        _controller = controller

        'show device addr for esp
        uiDeviceAddrGroup.Enabled = showDeviceAddress
        'Add 8 to the form's width for the right and left borders
        Me.Width = uiMainPanel.Width + 8

        uiDeviceID.MaxLength = 19
        uiDeviceID.IsValidObject = True
        uiDeviceID.DeviceData = deviceID
        uiDeviceID.ResetControlDataDirty()

        ' The device address accepts whole numbers from 1 to 255 in steps of 1, and zero is
        ' rejected.
        uiDeviceAddr.DeviceNumMin = 1.ToString()
        uiDeviceAddr.DeviceNumMax = 255.ToString()
        uiDeviceAddr.DeviceNumIncrement = 1.ToString()
        uiDeviceAddr.DeviceFormat = "#0"
        uiDeviceAddr.DeviceNumZeroAllowed = False
        uiDeviceAddr.IsValidObject = True
        uiDeviceAddr.DeviceData = deviceAddr.ToString()
        uiDeviceAddr.ResetControlDataDirty()

        uiIpAddr.uiIP1.Text = ip.ToString.Split(CChar("."))(0)
        uiIpAddr.uiIP2.Text = ip.ToString.Split(CChar("."))(1)
        uiIpAddr.uiIP3.Text = ip.ToString.Split(CChar("."))(2)
        uiIpAddr.uiIP4.Text = ip.ToString.Split(CChar("."))(3)
        uiIpAddr.ValidateChildren()

        uiGateway.uiIP1.Text = gateWay.ToString.Split(CChar("."))(0)
        uiGateway.uiIP2.Text = gateWay.ToString.Split(CChar("."))(1)
        uiGateway.uiIP3.Text = gateWay.ToString.Split(CChar("."))(2)
        uiGateway.uiIP4.Text = gateWay.ToString.Split(CChar("."))(3)
        uiGateway.ValidateChildren()

        uiSubnet.uiIP1.Text = subnet.ToString.Split(CChar("."))(0)
        uiSubnet.uiIP2.Text = subnet.ToString.Split(CChar("."))(1)
        uiSubnet.uiIP3.Text = subnet.ToString.Split(CChar("."))(2)
        uiSubnet.uiIP4.Text = subnet.ToString.Split(CChar("."))(3)
        uiSubnet.ValidateChildren()

        uiUseDhcp.Checked = dhcp

        ' ShowDialog blocks, so Initiaize returns only after the user closes the dialog.
        Me.ShowDialog()

    End Sub
    ''' <summary>
    ''' error validator ip address control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub IpAddressControl_SectionValidated(sender As Object, e As CancelEventArgs) Handles uiIpAddr.SectionValidated, uiSubnet.SectionValidated, uiGateway.SectionValidated
        Dim ctl As Control = DirectCast(sender, Control)
        ' A cancelled section means it failed validation; otherwise an empty message clears any
        ' earlier error on that control.
        If Not e.Cancel Then

            ControlHelpers.ShowErrorProvider(ctl, String.Empty, _errorProvider)
        Else

            ControlHelpers.ShowErrorTypeMessage(ctl, _errorProvider)
        End If
    End Sub

    Private Sub uiClose_Click(sender As Object, e As EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub DiscoveryConfigureView_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        _errorProvider.Dispose()
    End Sub

    Private Sub uiSend_Click(sender As Object, e As EventArgs) Handles uiSend.Click
        Dim isValid As Boolean = True
        ' With DHCP checked, no address is checked, and the subnet is never checked here. AndAlso
        ' skips the gateway once the IP fails, so only the first bad control gets focus.
        If Not uiUseDhcp.Checked Then
            isValid = isValid AndAlso ValidateIpAddress(uiIpAddr)
            isValid = isValid AndAlso ValidateIpAddress(uiGateway)
        End If
        If isValid Then
            _controller.SendClicked()
        End If
    End Sub

    Private Function ValidateIpAddress(ctl As IpAddressControl) As Boolean
        If ctl.Name = "uiIpAddr" Then
            ctl.uiIP1.DeviceNumMin = "1"
        End If
        ctl.uiIP1.DeviceNumMax = "223"
        If ctl.ValidateSection(ctl.uiIP1) Then
            ControlHelpers.ShowErrorProvider(ctl, String.Empty, _errorProvider)
            Return True
        Else
            ControlHelpers.ShowErrorTypeMessage(ctl, _errorProvider)
            ' Focus moves to the failing control so the user can correct it.
            ctl.Focus()
            Return False
        End If
    End Function

End Class
