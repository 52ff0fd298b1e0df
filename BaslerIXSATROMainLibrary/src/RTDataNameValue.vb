Imports System.Xml.Serialization

'***************************************************************************************************
'*  Auto generated class for RTDataNameValue
'***************************************************************************************************
'*
'*
' 8/1/2014 Be1-851J Project
Public Class RTDataNameValue
  ''' <summary>
  ''' Public fields are serialized as XML elements. There is no validation, and either value may
  ''' be Nothing.
  ''' </summary>
  Public Name As String
  Public Value As String
End Class ' RTDataNameValue
