''' <summary>
''' Modal dialog that is opened when downloading Firmware
''' to the meter.
''' </summary>
Public Class FirmwareUploadVersionPrompt

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        uiVersionNumber.Items.Add(1)
        uiVersionNumber.Items.Add(2)
        uiVersionNumber.Items.Add(3)
        ' Preselect the first version so OK always returns a value; the list is drop-down only, so
        ' nothing else can be typed.
        uiVersionNumber.SelectedIndex = 0

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close so ShowDialog returns OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
