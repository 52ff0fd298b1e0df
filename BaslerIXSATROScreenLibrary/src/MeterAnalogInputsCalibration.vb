''' <summary>
''' A calibration form that does no calibration work itself: button clicks and the Validating events
''' of the RTD and thermocouple boxes are forwarded as Friend events, so handlers in the same
''' assembly do the upload, validation and reset.
''' </summary>
Public Class MeterAnalogInputsCalibration

#Region "Public Events Objects"


    Friend Event UploadDataClicked()
    Friend Event NumericTextBoxValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Friend Event ResetSelectedCalibration(sender As Object, e As EventArgs)
    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub uiUploadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUploadData.Click
        RaiseEvent UploadDataClicked()
    End Sub

    ''' <summary>
    ''' The same CancelEventArgs is passed on, so a handler that sets Cancel keeps focus in the box
    ''' that failed.
    ''' </summary>
    Private Sub NumericTextBoxAndLabel_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiRTD1.Validating, uiRTD2.Validating, uiRTD3.Validating, uiRTD4.Validating, uiRTD5.Validating, uiRTD6.Validating, uiRTD7.Validating, uiRTD8.Validating, uiThermo1.Validating, uiThermo2.Validating
        RaiseEvent NumericTextBoxValidating(sender, e)
    End Sub

    Private Sub uiResetCalibration_Click(sender As Object, e As EventArgs) Handles uiResetCalibration.Click
        ' The form, not the clicked button, is sent as sender.
        RaiseEvent ResetSelectedCalibration(Me, e)
    End Sub


#End Region

End Class
