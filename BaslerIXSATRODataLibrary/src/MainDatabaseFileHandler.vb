Imports System.IO

''' <summary>
''' Handles issues such as creating a copy of the database file from the file server to the local machine before processing
''' </summary>
Public Class MainDatabaseFileHandler : Implements IDisposable

    ''' <summary>
    ''' True if we're in edit mode and files are being saved to the P&amp;W file
    ''' False if we're in read default configuration, tracenode, VME2/3 mode
    ''' </summary>
    Private _inEditMode As Boolean

    ''' <summary>
    ''' Stores the original P&amp;W database file name and path
    ''' </summary>
    Private _originalDatabaeNamenPath As String

    ''' <summary>
    ''' Stores the database file name and path used to access the database file
    ''' </summary>
    Private _databaseNamenPath As String

    ''' <summary>
    ''' Time stamp of when the database file was opened
    ''' </summary>
    Private ReadOnly _databaseFileTimeStamp As String

    ''' <summary>
    ''' Returns the database file name and path
    ''' </summary>
    Public ReadOnly Property DatabaseNamenPath As String
        Get

            ' If the database file exists, return the current file name and path stored
            If File.Exists(_databaseNamenPath) Then
                ' Checked on every read. In read mode a missing temp copy is made again from the
                ' original, so the returned path can change. In edit mode the stored path is
                ' returned even if the file is gone.
                Return _databaseNamenPath
            End If

            ' The database file doesn't exist, need to re-create it or write a new one to a local file from the network
            If Not _inEditMode Then

                ' Not in edit mode so create a new temporary database file copy to read
                CreateTempDatabaseFile()

            End If

            ' Return the created file name and path
            Return _databaseNamenPath

        End Get
    End Property

    Public ReadOnly Property DatabaseFileTimeStamp As String
        Get
            Return _databaseFileTimeStamp
        End Get
    End Property

    Public Sub New(ByVal databaseNamenPath As String, ByVal inEditMode As Boolean)

        ' Set the original database file and path and type of access
        _originalDatabaeNamenPath = databaseNamenPath
        _inEditMode = inEditMode
        ' Taken once from the original file in UTC and formatted with the current culture; it is
        ' never refreshed. A missing path gives a fixed default time rather than an exception.
        _databaseFileTimeStamp = System.IO.File.GetLastWriteTimeUtc(databaseNamenPath).ToString

        ' If we're in edit mode, we use the same database provided and are not responsible for deleting it
        ' If we're not in edit mode, then we're reading the last saved file and are responsible for creating a temp file and deleting it
        If _inEditMode Then
            ' Set the database file name and path
            _databaseNamenPath = databaseNamenPath
        Else
            ' The copy is made now, so a missing or unreadable original makes the constructor
            ' throw.
            CreateTempDatabaseFile()
        End If

    End Sub

    ''' <summary>
    ''' GetTempFileName creates an empty file, which is why the copy must overwrite it.
    ''' </summary>
    Private Sub CreateTempDatabaseFile()

        ' Get a temporary file name
        _databaseNamenPath = IO.Path.GetTempFileName

        ' Copy the original to the temp file name, overwriting the get temp file name creation
        Try
            IO.File.Copy(_originalDatabaeNamenPath, _databaseNamenPath, True)
        Catch
            ' Remove the empty temp file if the copy could not be made
            File.Delete(_databaseNamenPath)
            Throw
        End Try

        ' Attributes to handle files that come out of PW with Read Only attributes
        Const readOnlyAttributePresent As FileAttributes = FileAttributes.ReadOnly
        ' The copy keeps the source's read-only flag; resetting to Normal lets the temp file be
        ' opened for writing and deleted later.
        If (File.GetAttributes(_databaseNamenPath) And readOnlyAttributePresent) = readOnlyAttributePresent Then
            File.SetAttributes(_databaseNamenPath, FileAttributes.Normal)
        End If

    End Sub

    ' To detect redundant calls
    Private disposedValue As Boolean

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' If we're not in edit mode, delete the database file because it is temporary
                If (Not _inEditMode) AndAlso (File.Exists(_databaseNamenPath)) Then
                    ' Only the temp copy is deleted; the original and any edit-mode file are never
                    ' touched.
                    File.Delete(_databaseNamenPath)
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

End Class
