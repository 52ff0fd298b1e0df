''' <summary>
''' A single read-only label array. IConfigElement has the same shape.
''' </summary>
Public Interface IConfigProtect

#Region " Properties "

  ''' <remarks>a read-only property that returns the string array of configurable protection elements</remarks>
  ReadOnly Property ConfigurableProtectionLabels() As String()

#End Region 'Properties

End Interface
