''' <summary>
''' Dialog that asks how one graph axis is scaled: automatically, or from a minimum to a maximum
''' the user types. OK is accepted only when a manual range holds two numbers with min below max.
''' </summary>
Public Class ZGphAxisScale
    Inherits Form

    Public Enum ScalingOption
        Automatic
        Manual
    End Enum

    ''' <summary>
    ''' Both radio buttons sit directly on the form, so Windows Forms keeps them mutually exclusive,
    ''' and checking one clears the other.
    ''' </summary>
    Private WithEvents uiAutomatic As New RadioButton With {.Text = "Automatic", .Location = New Point(12, 12), .AutoSize = True}
    Private WithEvents uiManual As New RadioButton With {.Text = "Manual", .Location = New Point(12, 38), .AutoSize = True}
    Private uiMinLabel As New Label With {.Text = "Minimum", .Location = New Point(30, 68), .AutoSize = True}
    Private uiMin As New TextBox With {.Location = New Point(110, 65), .Width = 100}
    Private uiMaxLabel As New Label With {.Text = "Maximum", .Location = New Point(30, 96), .AutoSize = True}
    Private uiMax As New TextBox With {.Location = New Point(110, 93), .Width = 100}
    Private WithEvents uiOK As New Button With {.Text = "OK", .Location = New Point(54, 130)}
    ''' <summary>
    ''' Cancel closes through its DialogResult without reaching the range check in uiOK_Click.
    ''' </summary>
    Private uiCancel As New Button With {.Text = "Cancel", .Location = New Point(135, 130), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Axis Scale"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(230, 165)
        Controls.AddRange(New Control() {uiAutomatic, uiManual, uiMinLabel, uiMin, uiMaxLabel, uiMax, uiOK, uiCancel})
        ' Enter clicks uiOK, so pressing it goes through the same range check as the button.
        AcceptButton = uiOK
        CancelButton = uiCancel
    End Sub

    Public ReadOnly Property ScalingOptionResult As ScalingOption
        Get
            ' Any state other than Automatic checked reports Manual, including neither button
            ' checked.
            Return If(uiAutomatic.Checked, ScalingOption.Automatic, ScalingOption.Manual)
        End Get
    End Property

    Public ReadOnly Property MinResult As String
        Get
            Return uiMin.Text
        End Get
    End Property

    Public ReadOnly Property MaxResult As String
        Get
            Return uiMax.Text
        End Get
    End Property

    Public Sub Init(ByVal scaling As ScalingOption, ByVal min As String, ByVal max As String)
        uiAutomatic.Checked = (scaling = ScalingOption.Automatic)
        uiManual.Checked = Not uiAutomatic.Checked
        uiMin.Text = min
        uiMax.Text = max
        ' Called directly because CheckedChanged fires only on a change: on a new dialog uiManual
        ' starts unchecked, so Init with Automatic leaves it unchanged and the boxes would stay
        ' enabled.
        UpdateRangeEnabled()
    End Sub

    ''' <summary>
    ''' One handler covers both buttons, since uiManual changes whenever uiAutomatic does.
    ''' </summary>
    Private Sub UpdateRangeEnabled() Handles uiManual.CheckedChanged
        uiMin.Enabled = uiManual.Checked
        uiMax.Enabled = uiManual.Checked
    End Sub

    Private Sub uiOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uiOK.Click
        Dim min, max As Double
        ' Automatic skips the check; TryParse uses the current culture and AndAlso stops at the
        ' first failure, so min 5 with max 5 is refused because 5 < 5 is False.
        If uiManual.Checked AndAlso Not (Double.TryParse(uiMin.Text, min) AndAlso Double.TryParse(uiMax.Text, max) AndAlso min < max) Then
            MessageBox.Show(Me, "Enter a minimum below the maximum.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' uiOK has no DialogResult of its own, so only this line closes the dialog with OK.
        DialogResult = DialogResult.OK
    End Sub

End Class
