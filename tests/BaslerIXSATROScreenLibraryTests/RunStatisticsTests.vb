''' <summary>
''' The commissioning date editor of the run statistics screen: the date it shows is sent to the
''' device through the application's run statistics upload.
''' </summary>
Public Class RunStatisticsTests
    Implements IDisposable

    ''' <summary>
    ''' Created inside the test rather than in a constructor. DirectoryNotFoundException derives
    ''' from IOException, so Dispose also ignores the case where the folder was never made.
    ''' </summary>
    Private ReadOnly _folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "screenlib-" & Guid.NewGuid().ToString("N"))

    ''' <summary>A connected device application that records the commissioning date it is sent.</summary>
    Private Class RunStatsDomain
        Inherits ScreenDomain
        Implements IApplication, IRunStats

        ''' <summary>
        ''' Holds year, month and day from the last commissioning upload; it stays Nothing until
        ''' UploadCommissionData runs.
        ''' </summary>
        Public Sent As String()

        Public Sub New(ByVal databaseFile As String)
            MyBase.New(databaseFile)
        End Sub

        ''' <summary>
        ''' Implements IApplication.IsConnected, so callers using the interface see a connected
        ''' device. Because it is Shadows, calls through a ScreenDomain reference reach the base
        ''' member instead.
        ''' </summary>
        Public Shadows ReadOnly Property IsConnected As Boolean Implements IApplication.IsConnected
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Only records the strings it is given; nothing is sent anywhere.
        ''' </summary>
        Public Sub UploadCommissionData(year As String, month As String, day As String) Implements IRunStats.UploadCommissionData
            Sent = {year, month, day}
        End Sub

        ''' <summary>
        ''' This and the members below are empty stubs returning Nothing or "", as the date editor
        ''' test uses only UploadCommissionData.
        ''' </summary>
        Public Sub UploadRunStatsData(loadedMins As String, totalMins As String, numOfStarts As String, totalKw As String, hoursTilMaintenance As String) Implements IRunStats.UploadRunStatsData
        End Sub
        Public Function GetNumOfStartsScreenObject() As ScreenObjectCollection.ScreenObjectItem Implements IRunStats.GetNumOfStartsScreenObject
            Return Nothing
        End Function
        Public Function GetHrsTilMaintenanceScreenObject() As ScreenObjectCollection.ScreenObjectItem Implements IRunStats.GetHrsTilMaintenanceScreenObject
            Return Nothing
        End Function
        Public Function GetTotalKwhScreenObject() As ScreenObjectCollection.ScreenObjectItem Implements IRunStats.GetTotalKwhScreenObject
            Return Nothing
        End Function
        Public Function GetLoadedMinsScreenObject() As ScreenObjectCollection.ScreenObjectItem Implements IRunStats.GetLoadedMinsScreenObject
            Return Nothing
        End Function
        Public Function GetUnloadedMinsScreenObject() As ScreenObjectCollection.ScreenObjectItem Implements IRunStats.GetUnloadedMinsScreenObject
            Return Nothing
        End Function
        Public Function GetCummTotalMins() As String Implements IRunStats.GetCummTotalMins
            Return ""
        End Function
        Public Function GetCummLoadedMins() As String Implements IRunStats.GetCummLoadedMins
            Return ""
        End Function
        Public Function GetCummUnloadedMins() As String Implements IRunStats.GetCummUnloadedMins
            Return ""
        End Function
        Public Function GetSessionTotalMins() As String Implements IRunStats.GetSessionTotalMins
            Return ""
        End Function
        Public Function GetSessionLoadedMins() As String Implements IRunStats.GetSessionLoadedMins
            Return ""
        End Function
        Public Function GetSessionUnloadedMins() As String Implements IRunStats.GetSessionUnloadedMins
            Return ""
        End Function
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            IO.Directory.Delete(_folder, True)
        Catch ex As IO.IOException
        End Try
    End Sub

    <Fact>
    Public Sub ADateEnteredAfterAnInvalidDeviceDateIsUploaded()
        IO.Directory.CreateDirectory(_folder)
        Dim database As String = IO.Path.Combine(_folder, "Test.dat")
        ' Built with no setting rows; the editor needs only the domain's database, not any
        ' setting.
        TestDomain.CreateDatabase(database)
        Dim app As New RunStatsDomain(database)
        Using editor As New MeterComDateEditor()
            ' A date that does not exist (all zeros).
            editor.Initialize(0, 0, 0, app)
            ' Show lets the editor's controls finish loading before the date picker is set.
            editor.Show()
            ' Sets the picker directly to 5 March 2024, replacing the invalid device date.
            editor.uiComDate.Value = New Date(2024, 3, 5)

            editor.uiUploadData.PerformClick()

            ' The year is sent as its last two digits and the month and day without leading zeros:
            ' 2024 gives "24", March gives "3", and the 5th gives "5".
            Assert.Equal(New String() {"24", "3", "5"}, app.Sent)
        End Using
    End Sub

End Class
