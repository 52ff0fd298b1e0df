Imports Basler.IXSATRO.MainLibrary

''' <summary>
''' DNP unsolicited-response settings screen. All controls are enabled or disabled as one by
''' DnpEnableByStyleNumber, checked before each update.
''' </summary>
Public Class DnpUnsolResController
    Inherits BaseSettingsController

#Region "Private Members"

    Private _dnpApp As MainLibrary.IDnpApp = Nothing

#End Region

#Region "Public Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub CheckStyleNumber()
        If (_dnpApp.DnpEnableByStyleNumber = False) Then
            Me.SetEnabledAllControls(False)
        Else
            Me.SetEnabledAllControls(True)
        End If
    End Sub

    Private Sub DnpUnsolResController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        _dnpApp = CType(Me.App, MainLibrary.IDnpApp)
    End Sub

    Private Sub DnpUnsolResController_BeginUpdateAllControls() Handles Me.BeginUpdateAllControls
        CheckStyleNumber()
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Prints of this screen omit the header.
    ''' </summary>
    Public Overrides Function GetPrintFlags() As MainLibrary.BaseController.PrintFlags
        Return MainLibrary.BaseController.PrintFlags.ExcludeHeader
    End Function

#End Region

End Class
