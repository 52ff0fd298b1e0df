Public Interface ILoadProfileApp
  Inherits IFaultRecordApp
#Region " Properties "

  ' ConfigKey and DatKey come from IFaultRecordApp.

  ''' <summary>
  ''' A fixed point count, separate from the config and data file keys.
  ''' </summary>
  ReadOnly Property TotalLogDataPoints() As Integer

#End Region '##

End Interface
