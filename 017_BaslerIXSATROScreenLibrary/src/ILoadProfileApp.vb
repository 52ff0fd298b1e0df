Public Interface ILoadProfileApp
#Region " Properties "

  ReadOnly Property ConfigKey() As String

  ReadOnly Property DatKey() As String

  ''' <summary>
  ''' A fixed point count, separate from the config and data file keys.
  ''' </summary>
  ReadOnly Property TotalLogDataPoints() As Integer

#End Region '##

End Interface
