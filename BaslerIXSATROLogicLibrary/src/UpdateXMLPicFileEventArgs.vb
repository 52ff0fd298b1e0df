''' <summary>
''' Carries a file name and a current version string to event handlers as read-only values. Success
''' starts False and is the only writable property, so a handler can set it and the code that raised
''' the event sees the change on the same object.
''' </summary>
Public Class UpdateXMLPicFileEventArgs
  Inherits System.EventArgs

  Private _currentVersion As String
  Private _fileName As String
  Private _success As Boolean

  Public ReadOnly Property CurrentVersion() As String
    Get
      Return _currentVersion
    End Get
  End Property
  Public ReadOnly Property FileName() As String
    Get
      Return _fileName
    End Get
  End Property
  Public Property Success() As Boolean
    Get
      Return _success
    End Get
    Set(ByVal value As Boolean)
      _success = value
    End Set
  End Property

  Public Sub New(ByVal fileName As String, ByVal currentVersion As String)
    _fileName = fileName
    _currentVersion = currentVersion
    _success = False
  End Sub

End Class
