Imports System.Collections
Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' Dialog that edits the commissioning date of the run statistics and sends its day, month and
''' year to the connected unit.
''' </summary>
Public Class MeterComDateEditor
    Inherits BaseSettingsView

    Private _app As IApplication
    Friend WithEvents uiComDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(12, 12), .Width = 200}
    Friend WithEvents uiUploadData As New Button With {.Location = New Point(12, 48), .Width = 95}
    Friend WithEvents uiClose As New Button With {.Location = New Point(117, 48), .Width = 95, .DialogResult = DialogResult.Cancel}

    Public Sub New()
        MyBase.New()
        Text = MLString.ml_string(437, "Commission Date")
        uiUploadData.Text = "Send to Device"
        uiClose.Text = MLString.ml_string(101, "Close")
        ClientSize = New Size(224, 84)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        Controls.AddRange(New Control() {uiComDate, uiUploadData, uiClose})
        CancelButton = uiClose
    End Sub

    ''' <summary>
    ''' Shows the given date; a date that does not exist shows 1 January 2006.
    ''' </summary>
    Public Overloads Sub Initialize(ByVal day As Integer, ByVal month As Integer, ByVal year As Integer, ByVal app As IApplication)
        _app = app
        Try
            uiComDate.Value = New DateTime(year, month, day)
        Catch ex As ArgumentOutOfRangeException
            uiComDate.Value = New DateTime(2006, 1, 1)
        End Try
    End Sub

    ''' <summary>
    ''' The date goes to the unit as its month, day and year keys in one request.
    ''' </summary>
    Private Sub uiUploadData_Click(sender As Object, e As EventArgs) Handles uiUploadData.Click
        Dim values As New ArrayList From {uiComDate.Value.Month.ToString, uiComDate.Value.Day.ToString, uiComDate.Value.Year.ToString}
        Dim keys As New ArrayList From {AppCommonKeys.CommissionDateMonth, AppCommonKeys.CommissionDateDay, AppCommonKeys.CommissionDateYear}
        If Not _app.SaveAndSendDataToDevice(values, keys, Me, MLString.ml_string(1207, "Sending Setting to Device, Please Wait..."), True, False, False, True, True, False) Then
            MessageBox.Show(Me, MLString.ml_string(1202, "An error occur while trying to upload settings"), MLString.ml_string(1203, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Close()
        End If
    End Sub

End Class
