' Uploads a firmware package to the current application's device through the shared
' package-controller base. The constructor subscribes to the base's request for firmware-manager
' arguments before asking for them, so the base receives arguments with the version check
' suppressed. SendFirmware opens the package and keeps only files that carry an "UploadFirmware"
' executable. For each kept file it sets the login values and processes it, and finally disposes
' the controller. The instance is therefore usable for one send only.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.Utilities

Namespace DeviceLoader

    Friend Class HDPackageController
        Inherits BasePackageController2

        Private Const DEVICE_FIRMWARE_NAME As String = "DGC-2020HD Firmware"

        Private ReadOnly log As Logger = Logger.GetLogger("Basler.IXSATRO.DGC-2020HD.HDPackageController")
        Private _app As IApplication = Nothing

        Public Sub New(app As IApplication, Optional mode As BasePackageController2.PackageModes = BasePackageController2.PackageModes.Normal)
            MyBase.New(New PackageControllerHelper(app), mode, app.ProgramData.DeviceName, "", "")
            _app = app
            ' The handler must be attached before GetNewFMArgs, or the base's request for
            ' arguments would go unanswered.
            AddHandler MyBase.NewFMArgsRequested, AddressOf me_newFMArgsRequested
            MyBase.GetNewFMArgs()
        End Sub

        ''' <summary>
        ''' Supplies the arguments through the ByRef parameter, with SuppressVersionCheck set so the
        ''' device version is not checked before sending.
        ''' </summary>
        Private Sub me_newFMArgsRequested(ByRef FMArgs As IFirmwareManagerEventArgs2)
            FMArgs = New FirmwareManagerEventArgs2(_app) With {.SuppressVersionCheck = True}
        End Sub

        Public Overrides Sub Dispose()
            ' Detaches the handler added in the constructor before base cleanup; SendFirmware
            ' reaches this through its Finally block.
            RemoveHandler MyBase.NewFMArgsRequested, AddressOf me_newFMArgsRequested
            MyBase.Dispose()
        End Sub

        ''' <summary>
        ''' Returns the outcome of the last valid package file processed; files that are not valid
        ''' are skipped, and a package with no valid file returns False. The Finally block disposes
        ''' this instance.
        ''' </summary>
        Public Function SendFirmware(fileNameAndPath As String) As Boolean
            Using log.VerboseCall
                Dim result As Boolean = False
                Try
                    If OpenPackage(fileNameAndPath) Then
                        For Each pkg As BasePackageController2.PackageFile In PackageFiles
                            If IsValidPackageFile(pkg) Then
                                result = False
                                ' The login values are set again before every valid file, so each
                                ' ProcessPackage call sees them.
                                SetLoginInfo()
                                Dim status As IStatusView.StatusMessages = IStatusView.StatusMessages.None
                                Dim message As String = String.Empty
                                result = ProcessPackage(pkg, message) = IStatusView.StatusMessages.FirmwareSendSuccess
                                log.Verbose(status)
                            End If
                        Next
                    End If
                Catch ex As Exception
                    log.Error(ex)
                    result = False
                Finally
                    Dispose()
                End Try
                Return result
            End Using
        End Function

        ''' <summary>
        ''' An EXE qualifies when its ID is "UploadFirmware", compared case-insensitively. An
        ''' Archive qualifies when any of its sub-files is such an EXE. Any other file type is
        ''' rejected. For example, an archive holding only data files returns False.
        ''' </summary>
        Private Shared Function IsValidPackageFile(pkg As BasePackageController2.PackageFile) As Boolean
            Dim isValid As Boolean = False
            Select Case pkg.FileType
                Case BasePackageController2.PackageFileTypes.EXE
                    isValid = String.Compare(pkg.ID, "UploadFirmware", True) = 0
                Case BasePackageController2.PackageFileTypes.Archive
                    If pkg.HasSubFiles Then
                        For i As Integer = 0 To pkg.SubFiles.Count - 1
                            Dim subFile As BasePackageController2.PackageFile = DirectCast(pkg.SubFiles(i), BasePackageController2.PackageFile)
                            If subFile.FileType = BasePackageController2.PackageFileTypes.EXE AndAlso String.Compare(subFile.ID, "UploadFirmware", True) = 0 Then
                                isValid = True
                                Exit For
                            End If
                        Next
                    End If
            End Select
            Return isValid
        End Function

        Private Sub SetLoginInfo()
            ' Fixed user name and password assigned to the arguments used for the upload.
            FMArgs.UserName = "A"
            FMArgs.Password = "A"
        End Sub

    End Class

End Namespace
