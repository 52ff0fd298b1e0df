''' <summary>
''' Read-only input and output labels, integer bit arrays for inputs and outputs, and separate
''' on-state and off-state labels for each.
''' </summary>
Public Interface IIoApp

#Region " Properties "

  ReadOnly Property OutputLabels() As String()

  ReadOnly Property InputLabels() As String()

  ReadOnly Property OutputBits() As Integer()

  ReadOnly Property InputBits() As Integer()

  ReadOnly Property InputOnLabels() As String()
  ReadOnly Property InputOffLabels() As String()
  ReadOnly Property OutputOnLabels() As String()
  ReadOnly Property OutputOffLabels() As String()

#End Region 'Properties

End Interface
