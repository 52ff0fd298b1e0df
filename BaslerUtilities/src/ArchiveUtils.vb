' Loads a device's cached dataset from a gzip-compressed XML file under DeviceData. It returns the
' dataset only when the stored DateStamp matches the archive's last UTC write time. On a missing,
' unreadable or stale cache, it warns the user, starts the database editor with the device name so
' it can rebuild the cache, and returns Nothing; the caller must then retry.
Imports Basler
Imports System.Windows.Forms
Imports System.Data
Imports System.IO.Compression
Imports System.IO

Public Class ArchiveUtils

	''' ----- Archive Utils Class -----
	''' <summary> Public Methods dealing with Archive Files </summary>
	' ------------------------------------------------------------
#Region "Public Shared Functions"

	''' ----- GetDataSet -----
	''' <summary>Given a device name, return the BESTCOMPlus 6.0 dataset</summary>
	' ----------------------
	Public Shared Function GetDataSet(ByVal deviceName As String) As DataSet
		Dim moduleFileName As String = String.Format("DeviceData\{0}.tar.gz", deviceName)
		Dim datasetFileName As String = String.Format("DeviceData\{0}.derived", deviceName)

		If (File.Exists(datasetFileName)) AndAlso (File.Exists(datasetFileName)) Then
			Try
				Dim ds As New DataSet()
				Using outFile As New FileStream(datasetFileName, FileMode.Open, FileAccess.Read)
					Using Decompress As New GZipStream(outFile, CompressionMode.Decompress, False)
						ds.ReadXml(Decompress)
					End Using
				End Using
				' A mismatched stamp skips the return, and a missing FileInfo table or row throws
				' into the Catch; both lead to the rebuild prompt.
				If CStr(ds.Tables("FileInfo").Rows(0)("DateStamp")) = CStr(IO.File.GetLastWriteTimeUtc(moduleFileName)) Then
					Return ds
				End If
			Catch ex As Exception
				' Control still falls through to the rebuild prompt below.
				MessageBox.Show(String.Format("Could not read '{0}'.  Delete it & create a new file.", datasetFileName))
			End Try
		End If

		Dim errorMessage As String = String.Format("'{0}' Needs To Be Updated", datasetFileName)
		MessageBox.Show(String.Format("Click OK to open the Archive Tool. Then...{0}1) Wait while it parses the archive.{0}2) Close the tool.{0}3) Issue command again in IXSATROPlus.{0}(you only have to do this once)", vbNewLine), errorMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning)
		System.Diagnostics.Process.Start("IXSATROPlusDatabaseEditor.exe", deviceName)

		Return Nothing
	End Function

#End Region

End Class
