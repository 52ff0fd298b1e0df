' Lets each device supply the fault-record logic that the shared screens call. This covers the
' file-name form mode, whether summary, SOE and custom summary files exist, and how to set up the
' fault view and fill it from a raw byte buffer. It also covers base file names, the OSC record
' count and custom report text. Finally, it supplies the device keys used to trigger, reset,
' select, download, list and identify records.
Imports System.Text

Public Interface IFaultRecordProcessor

#Region " Properties "

  ReadOnly Property GetFileNameFormMode() As FaultFileNamesView.FormModeEnum

  ReadOnly Property HasSummaryFile() As Boolean

  ReadOnly Property HasSOEFile() As Boolean

  ReadOnly Property HasCustomSummaryFile() As Boolean

#End Region 'Properties

#Region " Methods "

  Function GenerateCustomReport(data() As Communications.SendDataEventArgs.DeviceData) As StringBuilder

  Sub SetupFaultView(view As FaultRecordingView)

  Sub HandleFaultListData(view As FaultRecordingView, buffer() As Byte)

  Function GetBaseFileName(faultNumber As String) As String

  Function GetNumberOfOSCRecords(faultRecords As System.Windows.Forms.ListView) As Integer

  ''' <summary>
  ''' Each key getter returns a KeyDetails, so the caller gets both the key string and the
  ''' DeviceDataType it must be read or written as.
  ''' </summary>
  Function GetTriggerRecordKey(app As MainLibrary.IApplication) As KeyDetails
  Function GetResetRecordsKey(app As MainLibrary.IApplication) As KeyDetails
  Function GetRecordSelectionKey(app As MainLibrary.IApplication) As KeyDetails

  ''' <summary>
  ''' Gets the OSC download keys.
  ''' </summary>
  Function GetOSCDownloadKeys(app As MainLibrary.IApplication) As OSCDownloadKeys
  ''' <summary>
  ''' Gets the report list (SOE or Detailed) key.
  ''' </summary>
  Function GetReportListKey(app As MainLibrary.IApplication, _
                            viewAllRadioControl As CustomControls.BaslerRadioControl) As String
  ''' <summary>
  ''' Gets the type of the report.
  ''' </summary>
  Function GetReportType(app As MainLibrary.IApplication, _
                          faultRadioControl As CustomControls.BaslerRadioControl) _
                          As IFaultRecordProcessor.FaultReportTypes

  Function GetLatestFaultIDKey(app As MainLibrary.IApplication) As KeyDetails

  ''' <summary>
  ''' Returns nothing: the caller passes in both lists, and this fills them in place.
  ''' </summary>
  Sub GetCustomReportKeys(app As MainLibrary.IApplication, keys As List(Of String), keyTypes As List(Of Utilities.DeviceDataType))

#End Region 'Methods

#Region " Enumerations "

  Enum FaultReportTypes
    Details
    SequenceOfEvents
  End Enum

#End Region 'Enumerations

#Region " Structures "

  ''' <summary>
  ''' Groups one OSC download's keys: a selection key with its data type, and separate read keys for
  ''' the record's configuration, data and header.
  ''' </summary>
  Structure OSCDownloadKeys

    Dim OscReportSelectionKey As String
    Dim OscReportSelectionType As Utilities.DeviceDataType
    Dim OscReportReadConfigKey As String
    Dim OscReportReadDataKey As String
    Dim OscReportReadHeaderKey As String

  End Structure

  Structure KeyDetails

    Dim KeyValue As String
    Dim KeyType As Utilities.DeviceDataType

  End Structure
#End Region 'Structures

End Interface
