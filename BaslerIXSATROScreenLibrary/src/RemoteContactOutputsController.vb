' Enables the remote contact output controls only while the CEM is enabled in the active settings,
' and sets that state again at the start of each full control update. In round-robin output style,
' a block of six outputs offset from the local output count stays disabled.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection

Public Class RemoteContactOutputsController
    Inherits BaseSettingsController

    Private _cem As ICEM
    Private _ioGenApp As IIoGenApp

    Protected Overrides Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)
        _cem = app
        _ioGenApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    ''' <summary>
    ''' BeginUpdateAllControls delegate that will disable outputs as necessary
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BeginUpdateAllControls_Handler() Handles MyBase.BeginUpdateAllControls

        Dim OutputStyle = _cem.GetCemOutputStyle(SettingCollectionTypeEnum.ActiveSetting)

        If _cem.CemEnabled(SettingCollectionTypeEnum.ActiveSetting) Then
            ' All outputs enabled by default
            Me.SetEnabledAllControls(True)

            ' Disabling for Round Robin setting
            If OutputStyle = ICEM.CEMOutputStyles.RoundRobin Then
                ' The range is inclusive, so with NumOutputs = 4 the controls Output23 through
                ' Output28 are disabled, while all other controls stay enabled from the line
                ' above.
                For i = _ioGenApp.NumOutputs + 19 To _ioGenApp.NumOutputs + 24
                    Me.SetEnabled(String.Format("Output{0}", i), False)
                Next
            End If

        Else
            Me.SetEnabledAllControls(False)
        End If

    End Sub

End Class
