''' <summary>
''' A settings form that does no checking or uploading itself: the upload click and each numeric
''' field's Validating are passed on as events for the owner to handle, and Close only closes the
''' form.
''' </summary>
Public Class MeterRunStatisticsEditor
    Inherits Basler.IXSATRO.MainLibrary.BaseSettingsView

#Region "Class Variables"

#Region "Constructors"

    Public Sub New()
        ' The Handles clauses below attach only once this assigns the controls, so it must run
        ' first.
        Me.InitializeComponent()
    End Sub

#End Region

#End Region

#Region "Events"

    Public Event UploadData_Click()
    Public Event NumericTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Public Event NumericTextBoxAndLabel_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

#End Region

#Region "Subroutines"

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub uiUploadData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiUploadData.Click
        ' If nothing has subscribed, RaiseEvent does nothing and the click has no effect.
        RaiseEvent UploadData_Click()
    End Sub

    Private Sub NumericTxtBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiLoadedTimeHr.Validating, uiLoadedTimeMin.Validating, uiUnloadedTimeHr.Validating, uiUnloadedTimeMin.Validating
        ' The same CancelEventArgs is passed on, so a listener that sets Cancel keeps focus on the
        ' invalid box.
        RaiseEvent NumericTextBox_Validating(sender, e)
    End Sub

    Private Sub NumericTxtBoxAndLbl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiHrsTilMntnce.Validating, uiNumberOfStarts.Validating, uiTotalKwh.Validating
        RaiseEvent NumericTextBoxAndLabel_Validating(sender, e)
    End Sub

#End Region

End Class
