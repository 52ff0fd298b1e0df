''' <summary>
''' Supplies the device keys report screens read: SOE read-all, data-log summary, ID, configuration
''' and data files, active and previous DTC reads, and an MDEC read.
''' </summary>
Public Interface IReportApp

#Region " Properties "

  ReadOnly Property SoeReadAllKey() As String

  ReadOnly Property DataLogSummary As String
  ReadOnly Property DataLogIDKey As String
  ReadOnly Property DataLogCfgFileKey As String
  ReadOnly Property DataLogDatFileKey As String

  ReadOnly Property DtcActiveReadKey As String
  ReadOnly Property DtcPreviousReadKey As String

  ReadOnly Property MdecReadKey As String

#End Region 'Properties


End Interface
