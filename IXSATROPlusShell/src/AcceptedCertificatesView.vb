' Shows the stored list of accepted certificate entries, each a semicolon-separated string in
' CertificateDetails2.CertFingerPrints, and lets the user remove all or selected entries. On load
' it creates and initializes the store, then fills the grid by splitting each entry into cells.
' Every removal asks for confirmation, edits the list, saves, and reloads the grid only when Save
' succeeds, otherwise showing an error. Exceptions in these handlers are logged, not raised.
Imports Basler.TracerX
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary

Public Class AcceptedCertificatesView

    Private log As Logger = Logger.GetLogger("Basler.IXSATROPlusShell.AcceptedCertificatesView")
    Private _certs As CertificateDetails2
    Private Sub AcceptedCertificatesView_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            _certs = New CertificateDetails2
            _certs.Initialize()
            LoadCertData()
        Catch ex As Exception
            log.Error(ex)
        End Try

    End Sub

    Private Sub uiClearAllBtn_Click(sender As Object, e As EventArgs) Handles uiClearAllBtn.Click
        Try
            ' Acts only when the grid has rows, and copies the entries first so they can be put
            ' back if Save fails.
            If uiAcceptedCertsList.RowCount > 0 AndAlso Confirm() Then
                Dim previousCerts As New List(Of String)
                For Each cert As String In _certs.CertFingerPrints
                    previousCerts.Add(cert)
                Next
                _certs.CertFingerPrints.Clear()
                If _certs.Save() Then
                    LoadCertData()
                Else
                    ' Restores the copied entries so a failed save does not leave the in-memory
                    ' list empty.
                    For Each cert As String In previousCerts
                        _certs.CertFingerPrints.Add(cert)
                    Next
                    ShowErrorMessage()
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try


    End Sub

    Private Sub uiDeleteSelected_Click(sender As Object, e As EventArgs) Handles uiDeleteSelected.Click
        Try
            If uiAcceptedCertsList.SelectedRows.Count > 0 AndAlso Confirm() Then
                For Each row As DataGridViewRow In uiAcceptedCertsList.SelectedRows
                    ' Rejoins the row's first three cells with semicolons to rebuild the stored
                    ' text, e.g. cells A, B, C give "A;B;C", which must equal an entry for Remove
                    ' to find it.
                    Dim certLine As String = String.Format("{0};{1};{2}", row.Cells(0).Value, row.Cells(1).Value, row.Cells(2).Value)
                    _certs.CertFingerPrints.Remove(certLine)
                Next
                If _certs.Save() Then
                    LoadCertData()
                Else
                    ShowErrorMessage()
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Private Function Confirm() As Boolean
        ' Callers go ahead only when the user answers Yes.
        Return MessageBox.Show(ml_string(1055, "Are you sure you would like to remove the selected devices?"), ml_string(1056, "Remove Devices"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes
    End Function

    Private Sub LoadCertData()
        ' Clearing first keeps each reload from duplicating rows; a Nothing store or list leaves
        ' the grid empty.
        uiAcceptedCertsList.Rows.Clear()
        If _certs IsNot Nothing AndAlso _certs.CertFingerPrints IsNot Nothing Then
            For Each cert As String In _certs.CertFingerPrints
                ' One cell per field, so "A;B;C" fills three columns.
                Dim certArray As String() = cert.Split(";")
                uiAcceptedCertsList.Rows.Add(certArray)
            Next
        End If
    End Sub

    Private Sub ShowErrorMessage()
        MessageBox.Show(ml_string(1057, "There was an error saving the requested changes."))
    End Sub

    Private Sub uiCloseBtn_Click(sender As Object, e As EventArgs) Handles uiCloseBtn.Click
        Me.Close()
    End Sub
End Class
