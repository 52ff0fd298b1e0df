''' <summary>
''' Supplies the single device key for scroll-metering data.
''' </summary>
Public Interface IScrollMeteringApp
#Region " Properties "
  ReadOnly Property ScrollMeteringDataKey() As String
#End Region '##
End Interface
