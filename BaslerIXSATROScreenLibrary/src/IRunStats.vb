''' <summary>
''' Every run statistic here is passed and returned as String, so any parsing or formatting is
''' left to caller or implementer.
''' </summary>
Public Interface IRunStats

  ''' <summary>
  ''' Sends data to the screens.
  ''' </summary>
  Sub UploadRunStatsData(loadedMins As String, totalMins As String, numOfStarts As String, _
                         totalKw As String, hoursTilMaintenance As String)

  ''' <summary>
  ''' Returns the numOfStarts screen object generator item. 
  ''' </summary>
  Function GetNumOfStartsScreenObject() As MainLibrary.ScreenObjectCollection.ScreenObjectItem

  ''' <summary>
  ''' Returns the hrsTilMaintenance screen object generator item. 
  ''' </summary>
  Function GetHrsTilMaintenanceScreenObject() As MainLibrary.ScreenObjectCollection.ScreenObjectItem

  ''' <summary>
  ''' Returns the totalKw screen object generator item. 
  ''' </summary>
  Function GetTotalKwhScreenObject() As MainLibrary.ScreenObjectCollection.ScreenObjectItem

  ''' <summary>
  ''' Returns the loadedMins screen object generator item. 
  ''' </summary>
  Function GetLoadedMinsScreenObject() As MainLibrary.ScreenObjectCollection.ScreenObjectItem

  ''' <summary>
  ''' Returns the unloadedMins screen object generator item.
  ''' </summary>
  Function GetUnloadedMinsScreenObject() As MainLibrary.ScreenObjectCollection.ScreenObjectItem

  ''' <summary>
  ''' The commission date arrives as three separate strings for year, month and day.
  ''' </summary>
  Sub UploadCommissionData(year As String, month As String, day As String)

  ''' <summary>
  ''' Cumulative and session values have separate getters, each split into total, loaded and
  ''' unloaded minutes.
  ''' </summary>
  Function GetCummTotalMins() As String

  Function GetCummLoadedMins() As String

  Function GetCummUnloadedMins() As String

  Function GetSessionTotalMins() As String

  Function GetSessionLoadedMins() As String

  Function GetSessionUnloadedMins() As String

End Interface
