''' <summary>
''' Shows a logic name beside Info, Select and View buttons, and turns a click on any of them into
''' one Click event that says which button was pressed and carries the item number held in the
''' control's Tag. Setting LabelText also resizes the whole control to fit the label.
''' </summary>
Public Class LogicLibraryInfo
    Public Event Click(ByVal sender As Object, ByVal e As LogicInfoEventArgs)

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.ComponentModel.Browsable(True), _
         System.ComponentModel.DefaultValue("Logic Name"), _
         System.ComponentModel.Category("Basler Properties"), _
         System.ComponentModel.Description("Logic Library logic name.")> _
    Public Property LabelText() As String
        Get
            Return Me.uiLogicName.Text
        End Get
        Set(ByVal value As String)
            Me.uiLogicName.Text = value
            AdjustControlWidth()
        End Set
    End Property

    Private Sub AdjustControlWidth()
        ' The control stays a fixed 162 pixels wider than the label, so a 100-pixel label gives a
        ' 262-pixel control.
        Me.Width = Me.uiLogicName.Width + 162
    End Sub

    Private Sub uiInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiInfo.Click
        Dim infoEventArgs As New LogicInfoEventArgs
        infoEventArgs.ButtonType = LogicInfoEventArgs.LogicInfoButtonType.Info
        ' Tag must hold a value that CInt can convert. Otherwise the click throws before any event
        ' is raised, and the other two button handlers follow the same rule.
        infoEventArgs.SelectedItem = CInt(Me.Tag)

        RaiseEvent Click(Me, infoEventArgs)
    End Sub

    Private Sub uiSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiSelect.Click
        Dim infoEventArgs As New LogicInfoEventArgs
        infoEventArgs.ButtonType = LogicInfoEventArgs.LogicInfoButtonType.Select
        infoEventArgs.SelectedItem = CInt(Me.Tag)

        RaiseEvent Click(Me, infoEventArgs)
    End Sub

    Private Sub uiView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiView.Click
        Dim infoEventArgs As New LogicInfoEventArgs
        infoEventArgs.ButtonType = LogicInfoEventArgs.LogicInfoButtonType.View
        infoEventArgs.SelectedItem = CInt(Me.Tag)

        RaiseEvent Click(Me, infoEventArgs)
    End Sub
End Class
