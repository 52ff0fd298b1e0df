Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class LineDropController
    Inherits AppController
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function IsControlPrintable(ByVal ctl As System.Windows.Forms.Control) As Boolean

        If App.ActiveCCData.CCValue >= 5 Then
            Select Case ctl.Name
                Case "WOFTimeConst" : Return False
                Case "WOFGain" : Return False
                Case Else
                    Return MyBase.IsControlPrintable(ctl)
            End Select
        End If
        Return MyBase.IsControlPrintable(ctl)
    End Function

    Private Sub _AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        AddRule("DroopEnable", AddressOf DroopExclusivity)
        AddRule("LineDropEnable", AddressOf DroopExclusivity)

        CType(View.ControlTable("DroopValue"), INumericControl).UnitFormat = PercentOfRatedFormat
        CType(View.ControlTable("LineDropValue"), INumericControl).UnitFormat = PercentOfRatedFormat
        CType(View.ControlTable("CrossCurrentValue"), INumericControl).UnitFormat = PercentOfRatedFormat
    End Sub

    ''' <summary>
    ''' Updates visible state of controls since new CC sets hidden settings to 0 - comming from CC program
    ''' </summary>
    ''' <param name="initializedState"></param>
    ''' <remarks>False means calls from other change are being made to update UI value only - not False means device change</remarks>
    Private Sub LineDropController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        If App.ActiveCCData.CCValue >= 5 Then
            View.ControlTable("WOFTimeConst").Visible = False
            View.ControlTable("WOFGain").Visible = False
        Else
            View.ControlTable("WOFTimeConst").Visible = True
            View.ControlTable("WOFGain").Visible = True
        End If
    End Sub

#Region " Rules "
    ''' <summary>Makes Droop and LineDrop mutually exclusive</summary>
    ''' <remarks>Only for BB and DD</remarks>
    Private Sub DroopExclusivity()
        If App.ActiveCCData.CCValue > 3 Then
            ' Check if both enabled 
            If GetChecked("DroopEnable") And GetChecked("LineDropEnable") Then
                SetEnabled(New String() {"DroopEnable"}, True)  ' this is a must in order to display Droop control
                SetEnabled(New String() {"LineDropEnable"}, False)
            Else
                SetEnabled(New String() {"LineDropEnable"}, Not GetChecked("DroopEnable"))
                SetEnabled(New String() {"DroopEnable"}, Not GetChecked("LineDropEnable"))
            End If
        End If
    End Sub

#End Region
    Protected Overloads Overrides Function FunctionDisabledCheck() As Boolean
        Return MyBase.FunctionDisabledCheck()
    End Function
End Class
