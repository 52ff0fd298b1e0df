' Dialog for picking which Bode outputs to save; callers read three flags, each the live Checked
' state of its checkbox, after OK hides and closes the form.
Partial Friend Class BodeSaveOptions

    Public Sub New()
        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public ReadOnly Property SaveData() As Boolean
        Get
            Return uiSaveData.Checked
        End Get
    End Property

    Public ReadOnly Property SaveMagnitudeImage() As Boolean
        Get
            Return uiSaveMagnitudeImage.Checked
        End Get
    End Property

    Public ReadOnly Property SavePhaseImage() As Boolean
        Get
            Return uiSavePhaseImage.Checked
        End Get
    End Property

    ''' <summary>
    ''' OK accepts any mix of checkboxes, including none checked.
    ''' </summary>
    Private Sub uiOK_Click(sender As System.Object, e As System.EventArgs) Handles uiOK.Click
        Me.Hide()
        Me.Close()
    End Sub
End Class
