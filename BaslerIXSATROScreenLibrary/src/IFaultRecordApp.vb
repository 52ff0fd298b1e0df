''' <summary>
''' Supplies setting keys for record count and cycles per record, plus a MaxSamples limit.
''' </summary>
Public Interface IFaultRecordApp
#Region " Properties "
  ReadOnly Property NumRecordKey() As String
  ReadOnly Property CyclesPerRecordKey() As String
  ReadOnly Property MaxSamples() As Integer
  ''' <summary>
  ''' Keys of the record's configuration and data files.
  ''' </summary>
  ReadOnly Property ConfigKey() As String
  ReadOnly Property DatKey() As String
#End Region 'Properties
End Interface
