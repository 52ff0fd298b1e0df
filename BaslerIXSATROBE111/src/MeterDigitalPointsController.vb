' Narrows the inherited digital points screen. A BaslerLEDAndLabel bound to a binary point whose
' name contains "SCREENFLAGS" is reported as NoAccess. Printing then skips those controls and any
' whose description is "reserved".
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class MeterDigitalPointsController
    Inherits ScreenLibrary.MeterDigitalPointsController
#Region "Methods"
#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

    Protected Overrides Function CheckState(ByVal ctl As System.Windows.Forms.Control, ByVal online As Boolean) As BaseMeterController.ControlStateEnum
        If TypeOf ctl Is BaslerLEDAndLabel Then
            Dim btl As BaslerLEDAndLabel = CType(ctl, BaslerLEDAndLabel)
            Dim bitNumber As Int32 = btl.Bit
            Dim pt As DataLibrary.BinaryPointCollection.BPIItem
            ' The control's Bit value indexes the device's binary point table directly.
            pt = Me.App.Dac.BinaryPoints(bitNumber)
            If pt.Name.Contains("SCREENFLAGS") Then
                Return BaseMeterController.ControlStateEnum.NoAccess
            End If
        End If
        Return MyBase.CheckState(ctl, online)
    End Function

    Public Overrides Function IsControlPrintable( _
           ByVal ctl As System.Windows.Forms.Control) _
           As Boolean
        If TypeOf ctl Is BaslerLEDAndLabel AndAlso _
            CType(ctl, BaslerLEDAndLabel).Description.ToLower = "reserved" Then
            Return False
        ElseIf Me.CheckState(ctl, True) = BaseMeterController.ControlStateEnum.NoAccess Then
            Return False
        Else
            Return MyBase.IsControlPrintable(ctl)
        End If
    End Function
#End Region

End Class
