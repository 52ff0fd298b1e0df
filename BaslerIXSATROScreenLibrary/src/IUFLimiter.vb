''' <summary>
''' Supplies one key string, UFLowLimiterKey, for the UF low limiter.
''' </summary>
Public Interface IUFLimiter

#Region " Properties "

  ReadOnly Property UFLowLimiterKey() As String

#End Region 'Properties

#Region " Methods "

#End Region 'Methods

End Interface
