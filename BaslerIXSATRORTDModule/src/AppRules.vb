' Supplies this module's rules around settings access. Before an access, the CC field is checked,
' a plain read may be upgraded to the latest version, and device info is read from the unit and
' saved into the default working collection. After a write that is not a compare, commas are
' stripped from settings and the changed settings are reported. The remaining overrides return
' fixed values.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports System.Windows.Forms

Public Class AppRules

  Inherits BaseRules

  Public Overrides Sub PreAccessSettingsRules(ByVal status As Utilities.WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean, ByVal enableLogicAccess As Boolean, Optional ByVal settingsCollection As SettingsCollection = Nothing)

    'Default to success.
    success = True

    Try
      'Update the CC field.
      success = CheckCCField(accessType, status, False, True, isSettingsCompare, settingsCollection)

      ' Only a plain read is upgraded; the upgrade receives the CC check result, and its return
      ' value replaces success.
      If Not isSettingsCompare AndAlso accessType = ISecurity.AccessType.pRead Then
        success = UpdateToLatestVersion(success, enableLogicAccess)
      End If

      If success Then
        ' Reads refresh device info even during a compare, while writes do so only outside one.
        ' AndAlso stops at the first failure, so SaveDeviceInfo is skipped after a failed read.
        If accessType = ISecurity.AccessType.pRead Then
          success = success AndAlso App.ServiceManager.ReadDeviceInfo
          success = success AndAlso
                    SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking)

        Else
          If Not isSettingsCompare Then

            success = success AndAlso App.ServiceManager.ReadDeviceInfo

            success = success AndAlso
                      SaveDeviceInfo(SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking)
          End If
        End If
      End If

    Catch ex As Exception
      Logger.GetLogger("Basler.IXSATRO.RTDModule.AppRules").Error(ex)
      success = False
    End Try

  End Sub

  Public Overrides Sub PostAccessSettingsRules(ByVal status As WaitView, ByVal accessType As ISecurity.AccessType, ByRef success As Boolean, ByVal isSettingsCompare As Boolean)
    MyBase.PostAccessSettingsRules(status, accessType, success, isSettingsCompare)
    ' This runs after the base rules whatever success holds. Any setting that lost commas is
    ' listed, one per line, in an information message.
    If accessType = ISecurity.AccessType.pWrite AndAlso Not isSettingsCompare Then
      Dim removedCommas As New List(Of String)
      App.Dac.SettingsFileData.Settings.ProcessSpecialOperations(removedCommas, App.DatabaseFilenamenPath)
      If removedCommas.Count > 0 Then
        CustomMessageBoxController.ShowMessage("The following settings had commas removed from them.",
                                  String.Join(vbNewLine, removedCommas.ToArray),
                                  "Settings Changed",
                                  MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
    End If
  End Sub

#Region " not existing "

  ''' <summary>
  ''' The flag is ignored: the base always gets False, its result is discarded and OK is returned.
  ''' </summary>
  Public Overrides Function AppCCVerChangedRules(Optional ByVal displayUploadsMessage As Boolean = False) As DialogResult
    MyBase.AppCCVerChangedRules(False)
    Return DialogResult.OK
  End Function

  Public Overrides Function GetCompatibleLogicCCValue(ByVal activeCCVersion As Integer) As Integer
    ' Nothing converts to 0 for an Integer.
    Return Nothing
  End Function

  Protected Overrides Function UpdateStyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.uDefaultWorking) As Boolean
    Return True
  End Function

  Protected Overrides Function CheckStyleNumber(ByVal status As WaitView, ByVal logicUploadOnlyChecks As Boolean) As Boolean
    Return False
  End Function


#End Region

End Class
