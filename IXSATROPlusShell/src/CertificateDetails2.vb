Imports System.IO

''' <summary>
''' The device certificates the user has accepted, one entry per device as
''' "address;fingerprint;signature", kept one per line in AcceptedCertificates.txt in the user's
''' application data folder.
''' </summary>
Public Class CertificateDetails2

    Public Shared Property StoreFile As String = Path.Combine(
        Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Basler Electric", "IXSATROPlus", "AcceptedCertificates.txt")

    Public ReadOnly Property CertFingerPrints As New List(Of String)

    ''' <summary>Reads the stored entries; none when there is no store yet.</summary>
    Public Sub Initialize()
        CertFingerPrints.Clear()
        If File.Exists(StoreFile) Then
            CertFingerPrints.AddRange(File.ReadAllLines(StoreFile).Where(Function(l) l.Trim <> ""))
        End If
    End Sub

    ''' <summary>Writes the entries back; False when the store cannot be written.</summary>
    Public Function Save() As Boolean
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(StoreFile))
            File.WriteAllLines(StoreFile, CertFingerPrints)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
