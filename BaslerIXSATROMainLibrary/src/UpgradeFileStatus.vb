Imports System.IO
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Looks for a device upgrade file beside the main database: Data\&lt;device name&gt;_Upgrade.dat, a
''' database with the tables UpgradeInfo(ProgramCC, DataFileVersion) and
''' UpgradeDevices(DeviceRangeDisplay, CCValue). It applies when its ProgramCC is newer than the
''' program's.
''' </summary>
Public Class UpgradeFileStatus

    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("MainLibrary.UpgradeFileStatus")

    Public Property UpgradeFileNameAndPath As String = String.Empty
    Public Property UpgradeDataFileVersion As String = String.Empty

    ''' <summary>The folder searched; by default the Data folder under the program folder.</summary>
    Public Property UpgradeFolder As String = Path.Combine(Application.StartupPath, "Data")

    Public Function CheckForUpgradeFiles(ByVal deviceName As String, ByVal programCC As Integer) As Boolean
        Dim fileName As String = Path.Combine(UpgradeFolder, String.Format("{0}_Upgrade.dat", deviceName))
        If Not File.Exists(fileName) Then Return False
        Try
            Using db As New MainDatabase(fileName)
                If Not db.CheckIfTableExists("UpgradeInfo") Then Return False
                Using reader As IDataReader = db.ReadData(db.ReadAllDataFromTableCommand("UpgradeInfo"))
                    If reader.Read() AndAlso CInt(reader("ProgramCC")) > programCC Then
                        UpgradeFileNameAndPath = fileName
                        UpgradeDataFileVersion = reader("DataFileVersion").ToString()
                        Return True
                    End If
                End Using
            End Using
        Catch ex As Exception
            log.Error(ex)
        End Try
        Return False
    End Function

    ''' <summary>The device ranges the upgrade file covers, marked as coming from it.</summary>
    Public Function GetUpgradeDeviceData(ByVal fileName As String, ByVal programCC As String) As DeviceRangeInfoCollection
        Dim ranges As New DeviceRangeInfoCollection
        Try
            Using db As New MainDatabase(fileName)
                If db.CheckIfTableExists("UpgradeDevices") Then
                    Using reader As IDataReader = db.ReadData(db.ReadAllDataFromTableCommand("UpgradeDevices"))
                        While reader.Read()
                            ranges.Add(reader("DeviceRangeDisplay").ToString(), reader("CCValue").ToString(), True)
                        End While
                    End Using
                End If
            End Using
        Catch ex As Exception
            log.Error(ex)
        End Try
        Return ranges
    End Function

End Class
