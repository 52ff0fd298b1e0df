' Drives the differential metering view. When the meter application option is "M", the control
' group named "DiffGroup" is hidden, and otherwise it is shown. Whether the function is disabled
' is asked of Domain. FunctionDisabledCheck stores the returned info in _fdInfo, and
' DisplayFunctionDisabledMessage then shows it.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary.SettingsCollection


Public Class MeterDiffController
    Inherits BaseMeterController

#Region "Private Members"

    Private _fdInfo As Domain.FunctionDisabledInfo
    ''' <summary>
    ''' Last application option seen; visibility is only changed when the current option differs
    ''' from it.
    ''' </summary>
    Private _lastAppStyle As String = String.Empty
    Private _ctrlNeutralGroup As Control

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub agAdded() Handles MyBase.AutoGenControlsAdded
        _ctrlNeutralGroup = View.ControlTable("DiffGroup")
    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Function FunctionDisabledCheck(ByVal dataType As SettingCollectionTypeEnum) As Boolean
        _fdInfo = CType(App, Domain).GetFunctionDisabledType(FunctionListEnum.idiffFunctionDisabled, String.Empty, dataType)
        Return _fdInfo.IsDisabled()
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' Relies on _fdInfo having been set by FunctionDisabledCheck beforehand.
        CType(App, Domain).DisplayFunctionDisabledMessageIfDisabled(Me, _fdInfo)
    End Sub

#End Region
    
#Region "Event Handlers"

    Protected Sub Me_ControlsUpdated(ByVal init As Boolean) Handles MyBase.ControlsUpdated
        Dim appStyle As String = App.ApplicationOption(SettingCollectionTypeEnum.Meter)
        If appStyle <> _lastAppStyle Then
            If appStyle = "M" Then
                _ctrlNeutralGroup.Visible = False
            Else
                _ctrlNeutralGroup.Visible = True
            End If
        End If
        ' Stored even when unchanged, so the next update compares against the latest option.
        _lastAppStyle = appStyle
    End Sub

#End Region
    
End Class
