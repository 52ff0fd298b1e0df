Imports System.Xml.Serialization

'***************************************************************************************************
'*  Auto generated class for RTData
'***************************************************************************************************
'*
'*
' 9/19/2011 Meterterm Functions with Useful Derived Quantities 
Public Class RTData

  ''' <summary>
  ''' Key defaults to 0, and Label and Value default to Nothing when not set.
  ''' </summary>
  Public Key As Integer
  Public Label As String
  Public Value As String
  ''' <summary>
  ''' Fmt starts as an empty string rather than Nothing.
  ''' </summary>
  Public Fmt As String = String.Empty

  ''' <summary>
  ''' XmlIgnore fields are excluded from XML serialization, so they stay at their defaults after
  ''' deserialization.
  ''' </summary>
  <XmlIgnore()> Public Values As Object

  ' 11/26/2013  Improved Device Setting updates 
  <XmlIgnore()> Public Ctrl As Object

  <XmlIgnore()> Public UserObject As Object

  <XmlIgnore()> Public DataEx As DataExchangeDelegate = Nothing

End Class ' RTData
