''' <summary>
''' Supplies setting keys for record count and cycles per record, plus a MaxSamples limit.
''' </summary>
Public Interface IFaultRecordApp
#Region " Properties "
  ReadOnly Property NumRecordKey() As String
  ReadOnly Property CyclesPerRecordKey() As String
  ReadOnly Property MaxSamples() As Integer
#End Region 'Properties
End Interface
