' Changes a connected device's style number, using an upgrade file, while a modal progress dialog
' is shown. UpgradeStyleNumber opens the dialog, and its callback DoStyleNumberUpgrade runs
' UpgradeStyleNumberTask and then closes it. The task connects and logs in. It reads the version,
' serial and style number, checks the serial against the file's encrypted list and derives the new
' style through the app rules. It then logs in with the admin flag, writes and saves the style,
' and reads it back. Helpers report failure by throwing PackageException with a status, which the
' task copies into the dialog's Status before it disconnects.
Option Explicit On
Option Strict On

Imports Basler.Utilities

Public Class StyleUpgradeManager2
  Inherits PackageUploadManager

  Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.DeviceLibrary.StyleUpgradeManager2")

  Private Const SECURITY_KEY As String = "<security-key>"
  Private Const SECURITY_IV As String = "<security-iv>"

#Region "Public Methods"

  Public Sub New(ByVal fmArgs As IFirmwareManagerEventArgs2, pcHelper As IPackageControllerHelper)
    MyBase.New(fmArgs, pcHelper)

    'because the idea is to re-start the relay, we NEED to have logout-on-disconnect set the old fashioned way.
    fmArgs.RequestLogoutOnDisconnect = True
  End Sub

#End Region

#Region "Private Methods"

  ' Uses the Style Number cleanup code from the App Rules, instead of doing it here.
  Private Function CreateNewStyleNumber(currentStyle As String, deviceVersion As VersionUtils.BaslerVersion) As String

    ' The app rules get newStyle as their last argument, and whatever it holds after the call is
    ' returned; a False result aborts with PackageStyleGenerationProblem.
    Dim newStyle As String = String.Empty

    Dim crypto As New CryptographyUtils(CryptographyUtils.EncryptionType.Blowfish, SECURITY_KEY, SECURITY_IV)
    ' The upgrade file keeps the target style standard encrypted with the same key and IV that
    ' VerifySerialNumber uses.
    Dim newStyleFileStandard As String = crypto.Decrypt(FMArgs.UpgradeFile.NewStyleNumber)
    If Not FMArgs.AppRules.GenerateUpdatedStyleNumber(currentStyle, newStyleFileStandard, deviceVersion, FMArgs.UpgradeFile.Version, newStyle) Then Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageStyleGenerationProblem)

    Return newStyle
  End Function

  Private Sub DoStyleNumberUpgrade(ByVal closeDelegate As WaitView.CloseFormDelegate, ByVal view As IStatusView, ByVal state As Object)

    ' The task catches its own exceptions and records the outcome in view.Status, so the dialog
    ' can be closed here and the caller reads the result from the view.
    UpgradeStyleNumberTask(view)

    closeDelegate.Invoke()
  End Sub

  Private Sub LookBusy(ByVal view As IStatusView)
    ' 25 steps of 25 ms, each advancing progress by 2, take about 625 ms and add 50 units; the
    ' task calls this twice, for 100 in total.
    Const NumSteps As Integer = 25
    Const StepInterval As Integer = 25

    For tries As Integer = 0 To NumSteps - 1
      System.Threading.Thread.Sleep(StepInterval)
      view.PerformProgressStep(2)
    Next
  End Sub

  ''' <summary>
  ''' A failed read raises PackageGetInfoError instead of returning an empty serial number.
  ''' </summary>
  Private Function ReadSerialNumber(ByVal view As IStatusView) As String
    Dim serialNumber As String = String.Empty
    view.UpdateMessage1(MLString.ml_string(813, "Reading Serial Number..."))

    Dim key As String = FMArgs.Keys.SerialNumber

    Dim ret2 As Boolean, dataType2 As DeviceDataType = DeviceDataType.DataString, returnedValue As String = ""
    ret2 = FMArgs.ConnectMethods.RequestReadKey(key, returnedValue, dataType2, 5000)
    If ret2 Then
      serialNumber = returnedValue
    Else
      Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageGetInfoError)
    End If

    Return serialNumber
  End Function

  ''' <summary>
  ''' Same pattern as ReadSerialNumber, using the style number key; the value read here is the
  ''' current style that the new one is derived from.
  ''' </summary>
  Private Function ReadStyleNumber(ByVal view As IStatusView) As String
    Dim styleNumber As String = String.Empty
    view.UpdateMessage1(MLString.ml_string(814, "Reading Current Style Number..."))

    Dim key As String = FMArgs.Keys.StyleNumber

    Dim ret2 As Boolean, dataType2 As DeviceDataType = DeviceDataType.DataString, returnedValue As String = ""
    ret2 = FMArgs.ConnectMethods.RequestReadKey(key, returnedValue, dataType2, 5000)
    If ret2 Then
      styleNumber = returnedValue
    Else
      Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageGetInfoError)
    End If

    Return styleNumber
  End Function

  Friend Function UpgradeStyleNumber(ByVal owner As DevicePackageView) As IStatusView.StatusMessages
    Dim view As IStatusView = New SimpleFileTransferView()

    Dim result As IStatusView.StatusMessages = IStatusView.StatusMessages.OK

    view.InitializeStatus("*EMPTY*", "*EMPTY*", "*EMPTY*", True, 100, 1, False, AddressOf DoStyleNumberUpgrade, Nothing, False)
    ' ShowDialog blocks until DoStyleNumberUpgrade invokes the close delegate.
    view.ThisForm.ShowDialog(owner)

    ' Status is copied before Dispose, because the form is released afterwards.
    result = view.Status
    view.ThisForm.Dispose()

    Return result
  End Function

  ''' <summary>
  ''' Nothing is written until the serial number has been verified and the new style computed. The
  ''' Finally block disconnects on every exit, including the early return after a failed connect.
  ''' </summary>
  Private Function UpgradeStyleNumberTask(ByVal view As IStatusView) As Boolean
    Dim success As Boolean = True
    Try
      Dim initResult As IStatusView.StatusMessages = Nothing
      If Not ConnectAndSetConnector(False, initResult, view, Nothing) Then
        ' The connect helper supplies its own status, which is passed to the view unchanged
        ' instead of going through an exception.
        view.Status = initResult
        Return False
      End If

      ' A False login is treated as the user cancelling.
      If Not Login(view.ThisForm, False) Then Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageUserCanceled)

      ' get the model number and other stuff we need for verification
      Dim version As VersionUtils.BaslerVersion = ReadVersionFromDevice(FMArgs.Keys.AppVersionInfo)

      Dim deviceSerialNumber As String = ReadSerialNumber(view)
      Dim deviceStyleNumber As String = ReadStyleNumber(view)

      'Check if serial number is included in list of serial numbers
      success = success AndAlso VerifySerialNumber(deviceSerialNumber, FMArgs.UpgradeFile.SerialNumbers)

      ' figure out the new style number
      Dim newStyle As String = CreateNewStyleNumber(deviceStyleNumber, version)

      ' log back in as admin, if necessary
      If Not Login(view.ThisForm, True) Then Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageUserCanceled)

      ' write the new style number
      view.UpdateMessage1(MLString.ml_string(808, "Writing New Style Number..."))
      LookBusy(view)
      success = success AndAlso WriteStyleNumber(newStyle)

      ' verify the new style number
      LookBusy(view)
      ' The 250 ms pauses separate the save command from the read-back.
      PCHelper.DoDelayWithSleepOption(250, False)

      view.UpdateMessage1(MLString.ml_string(809, "Verifying New Style Number..."))
      view.ResetProgressIndication()
      PCHelper.DoDelayWithSleepOption(250, False)
      success = success AndAlso VerifyStyleNumber(newStyle)

      If success Then
        'tell the user to cycle device power (use custom message box so we can controlling buttons)
        Basler.Utilities.CustomMessageBoxController.ShowMessage(MLString.ml_string(810, "Power must be cycled to the device to complete the style number upgrade."), "", MLString.ml_string(811, "Upgrade Style Number"), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, False, True)
      End If

    Catch pEx As BasePackageController2.PackageException
      ' PackageException brings its own status; any other exception is logged and reported as
      ' Generic.
      view.Status = pEx.Status
      success = False
    Catch ex As Exception
      log.Error(ex)
      view.Status = IStatusView.StatusMessages.Generic
      success = False
    Finally
      view.UpdateMessage1(MLString.ml_string(750, "Requesting Reset Of Device Parameters..."))
      ' True requests the reset named in the message; RequestLogoutOnDisconnect was set in the
      ' constructor.
      Disconnect(True, view)
    End Try

    ' PackageSuccess is set only after the Finally block, replacing any status left by the
    ' helpers.
    If success Then view.Status = IStatusView.StatusMessages.PackageSuccess

    Return success
  End Function

  ''' <summary>
  ''' Each encrypted entry is decrypted and compared case-sensitively to the device serial, and the
  ''' first match returns True. An empty list or no match throws PackageSerialNumberNotFound, so
  ''' this never returns False.
  ''' </summary>
  Private Function VerifySerialNumber(serialNumber As String, serialNumbers As List(Of String)) As Boolean
    Dim crypto As New CryptographyUtils(CryptographyUtils.EncryptionType.Blowfish, SECURITY_KEY, SECURITY_IV)

    For Each singleSerialNumber As String In serialNumbers
      If String.Compare(serialNumber, crypto.Decrypt(singleSerialNumber)) = 0 Then
        Return True
      End If
    Next

    Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageSerialNumberNotFound)
  End Function

  Private Function VerifyStyleNumber(ByVal newStyleNumber As String) As Boolean

    Try
      ' get the style number we just wrote
      Dim rReadValue As String = ""
      Dim key As String = FMArgs.Keys.StyleNumber
      If FMArgs.ConnectMethods.RequestReadKey(key, rReadValue, DeviceDataType.DataString, 5000) Then
        If String.Compare(rReadValue, newStyleNumber) = 0 Then
          Return True
        End If
      End If
    Catch ex As Exception
      log.Error(ex)
    End Try

    Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageGetInfoError)

  End Function

  Private Function WriteStyleNumber(ByVal newStyleNumber As String) As Boolean
    ' OrElse short-circuits, so the Save key gets "1" only after the style write succeeds; either
    ' failure throws PackageGetInfoError.
    If Not FMArgs.ConnectMethods.RequestEditKey(FMArgs.Keys.StyleNumber, newStyleNumber, DeviceDataType.DataString, Nothing, 5000) OrElse
        Not FMArgs.ConnectMethods.RequestEditKey(FMArgs.Keys.Save, "1", DeviceDataType.DataByte, Nothing, 5000) Then
      Throw New BasePackageController2.PackageException(IStatusView.StatusMessages.PackageGetInfoError)
    End If
    Return True
  End Function

#End Region

End Class
