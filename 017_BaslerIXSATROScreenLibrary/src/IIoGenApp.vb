Public Interface IIoGenApp

#Region " Properties "

  ReadOnly Property InputLabels() As String()
  ''' <summary>
  ''' Counts are separate from the label arrays, and nothing here requires them to match in
  ''' length.
  ''' </summary>
  ReadOnly Property NumInputs() As Integer
  ReadOnly Property OutputLabels() As String()
  ReadOnly Property NumOutputs() As Integer

#End Region 'Properties

End Interface
