' Tells the Gen1 security controller which setting keys hold the OEM and Engineer passwords. These
' are the same AppCommonKeys values that AppSecurity resolves for offline logon; the settings and
' operator passwords return Nothing.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.DeviceLibrary
Imports System.Windows.Forms

Public Class SecurityController

  Inherits SecurityControllerGen1

  Public Overrides ReadOnly Property OEMPassword() As String
    Get
      Return AppCommonKeys.OEMPassword
    End Get
  End Property

  Public Overrides ReadOnly Property EngineerPassword() As String
    Get
      Return AppCommonKeys.EngineerPassword
    End Get
  End Property

  Public Overrides ReadOnly Property SettingsPassword As String
    Get
      Return Nothing
    End Get
  End Property

  Public Overrides ReadOnly Property OperatorPassword As String
    Get
      Return Nothing
    End Get
  End Property

End Class
