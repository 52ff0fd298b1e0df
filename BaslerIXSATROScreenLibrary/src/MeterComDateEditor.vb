Imports Basler.IXSATRO.MainLibrary
Imports Basler.Communications
Imports Basler.IXSATRO

Public Class MeterComDateEditor
    Inherits System.Windows.Forms.Form

    Dim _app As IApplication
    Dim _runStatsApp As IRunStats
    Dim _trans As New Transaction(False)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Arguments come in day, month, year order, the reverse of the Date constructor below.
    ''' </summary>
    Public Sub Initialize(ByVal day As Integer, ByVal month As Integer, ByVal year As Integer, ByVal app As IApplication)
        Try
            _runStatsApp = app
            _app = app
            ' A date that does not exist, or one outside the picker's 1900 to 2099 range, throws
            ' here, and the picker keeps its previous date.
            uiComDate.Value = New Date(year, month, day)

        Catch ex As Exception
            Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
            ' The Exception is caught and added to the EventLog, the program can continue execution
        End Try
    End Sub

    Private Sub uiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiClose.Click
        Me.Close()
    End Sub

    Private Sub uiUploadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles uiUploadData.Click
        Try
            Dim year As String
            Dim month As String
            Dim day As String

            Try
                If _app.IsConnected Then
                    ' Only the year is zero-padded: 2024-03-05 is sent as "24", "3", "5".
                    year = Format(uiComDate.Value, "yy")
                    month = uiComDate.Value.Month.ToString
                    day = uiComDate.Value.Day.ToString

                    _runStatsApp.UploadCommissionData(year, month, day)

                Else
                    MessageBox.Show(MLString.ml_string(535, "Settings cannot be uploaded because the connection with the device has been lost."), MLString.ml_string(534, "Upload Failed"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            Catch ex As Exception
                Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, True)
            End Try
        Finally
        End Try
    End Sub
End Class
