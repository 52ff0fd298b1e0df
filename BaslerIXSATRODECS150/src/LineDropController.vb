' Keeps droop and line drop compensation mutually exclusive, and ties the load-share settings'
' enabled state to the Enable checkbox and to the device style.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class LineDropController
  Inherits AppController

#Region " Public constructor "
  Public Sub New()

    MyBase.New()

  End Sub
#End Region

  Private Sub _AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
    AddRule("DroopEnable", AddressOf DroopExclusivity)
    AddRule("LineDropEnable", AddressOf DroopExclusivity)
    AddRule("Enable", AddressOf LoadShareEnable)

    ' All three values are shown as a percent of rated.
    CType(Me.View.ControlTable("DroopValue"), INumericControl).UnitFormat = PercentOfRatedFormat
    CType(Me.View.ControlTable("LineDropValue"), INumericControl).UnitFormat = PercentOfRatedFormat
    CType(Me.View.ControlTable("CrossCurrentValue"), INumericControl).UnitFormat = PercentOfRatedFormat

  End Sub

  ''' <summary>
  ''' If both boxes are already checked, Droop stays editable and LineDrop is locked. Otherwise each
  ''' box is disabled while the other is checked; for example, Droop checked leaves LineDrop
  ''' disabled.
  ''' </summary>
  Private Sub DroopExclusivity()
    If GetChecked("DroopEnable") And GetChecked("LineDropEnable") Then
      SetEnabled(New String() {"DroopEnable"}, True)
      SetEnabled(New String() {"LineDropEnable"}, False)
    Else
      SetEnabled(New String() {"LineDropEnable"}, Not GetChecked("DroopEnable"))
      SetEnabled(New String() {"DroopEnable"}, Not GetChecked("LineDropEnable"))
    End If
  End Sub

  Protected Overrides Function FunctionDisabledCheck() As Boolean
    Return MyBase.FunctionDisabledCheck()
  End Function

  Private Sub LoadShareEnable()

    SetEnabled(New String() {
               "DroopPercent", "Gain", "ID",
               "MismatchDelay", "Unit1", "Unit2",
               "Unit3", "Unit4", "Unit5", "Unit6",
               "Unit7", "Unit8", "Unit9",
               "Unit10", "Unit11", "Unit12", "Unit13", "Unit14", "Unit15", "Unit16"
               }, GetChecked("Enable"))

  End Sub

  ''' <summary>
  ''' When the style disables load sharing, the whole LoadShareGroup is disabled and LoadShareEnable
  ''' is skipped. Otherwise the group is enabled and its children follow Enable.
  ''' </summary>
  Private Sub LoadShareEnableController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
    Dim enableCtl As Control = Me.View.ControlTable("LoadShareGroup")

    If FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.LoadSharing) Then
      enableCtl.Enabled = False
    Else
      enableCtl.Enabled = True
      LoadShareEnable()
    End If

  End Sub


End Class
