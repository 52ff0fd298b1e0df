Public Class DiscoveryDetails
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public Sub New(ByVal sn As String, ByVal mac As String, ByVal ip As String, ByVal port As String, ByVal deviceID As String, ByVal appVer As String, ByVal bootCode As String, ByVal modelNum As String, ByVal styleNum As String, ByVal network As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Controls exist only after InitializeComponent, so these assignments must follow it.
        Me.uiSN.Text = sn
        Me.uiMac.Text = mac
        Me.uiIP.Text = ip
        Me.uiDeviceID.Text = deviceID
        Me.uiAppVer.Text = appVer
        Me.uiBoot.Text = bootCode
        Me.uiPort.Text = port
        Me.uiModelNum.Text = modelNum
        Me.uiStyleNum.Text = styleNum
        Me.uiNetwork.Text = network
    End Sub

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        ' Escape also lands here; Close covers modeless display, where the button's DialogResult
        ' alone leaves the form open.
        Me.Close()
    End Sub
End Class
