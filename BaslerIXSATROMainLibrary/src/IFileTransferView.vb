' Lets a FileTransferManager work with its transfer form. Initialize hands the form the manager
' and the transfer type, and ShowView displays it, optionally owned. The other members expose the
' file name, key and metadata, the progress bar, two status lines, the three button states and a
' writable CancelTransfer flag.
Imports Basler.Utilities

''' <summary>The view FileTransferManager drives while a file goes to or from the device.</summary>
Public Interface IFileTransferView
    Sub Initialize(ByVal controller As FileTransferManager, ByVal transferType As FileTransferManager.FileTransferType)
    Sub ShowView(Optional ByVal owner As ContainerControl = Nothing)
    Sub RefreshView()
    Sub SetButtonStates(ByVal closeState As Boolean, ByVal cancelState As Boolean , ByVal sendFileState As Boolean)
    ReadOnly Property StatusView As IStatusView
    ReadOnly Property ThisForm As Form
    Property CancelTransfer As Boolean
    ReadOnly Property FileName As String
    ReadOnly Property FileKey As String
    ReadOnly Property TransferType As FileTransferManager.FileTransferType
    ReadOnly Property FileInfo As FileTransferManager.FileMetaData
    ReadOnly Property ProgressCtl As ProgressBar
    Property StatusMessage1 As String
    Property StatusMessage2 As String
End Interface
