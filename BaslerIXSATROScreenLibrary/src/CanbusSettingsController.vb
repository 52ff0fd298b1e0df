' Controls the CAN bus settings screen. Checkbox rules tie the DTC and ECU support boxes to the
' controls they govern. Each ControlsUpdated picks the CAN address range from the active CC value
' and, after a resize, aligns and widens the ECU groups.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls

Public Class CanbusSettingsController
   Inherits BaseSettingsController

#Region "Declarations"
   Private _view As CanbusSettingsView

   Private Enum CanbusAddrRange
      _0to3
      _4Plus
   End Enum

   Public Sub New()
      MyBase.New()
   End Sub

   Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
      _view = CType(View, CanbusSettingsView)
      _view.uiTitle.Text = viewText

      ' Add a control rule if a control is updated on a screen
      AddRule(_view.uiDtcSupEnabled.Name, AddressOf CheckDTCSupport)
      AddRule(_view.uiEcuSupEnabled.Name, AddressOf CheckECUSupport)

      MyBase.Initialize(app, viewNameSuffix, viewText)
   End Sub
#End Region

#Region "Controls"
   Private Sub CheckDTCSupport()
      ' Enable field if both boxes checked
      _view.uiSpnConvMethod.Enabled = (_view.uiEcuSupEnabled.Checked AndAlso _
         _view.uiDtcSupEnabled.Checked)
   End Sub

   Private Sub CheckECUSupport()
      Dim uiEcuEnabled As Boolean
      With _view
         uiEcuEnabled = .uiEcuSupEnabled.Checked

         ' If disabling ECU support, deselect DTC support
         If Not uiEcuEnabled Then
            .uiDtcSupEnabled.Checked = False
         End If

         .uiDtcSupEnabled.Enabled = uiEcuEnabled
         .uiEcuControlGroup.Enabled = uiEcuEnabled
         .uiOutputSelectGroup.Enabled = uiEcuEnabled
         .uiPulsingGroup.Enabled = uiEcuEnabled
         .uiEcuRelatedGroup.Enabled = uiEcuEnabled
         .uiCanAddress.Enabled = uiEcuEnabled

         CheckDTCSupport()
      End With
   End Sub

   Private Sub CheckCanbusAddrRange()
      Dim activeCC As Integer = App.ActiveCCData.CCValue
      ' CC values below 4 use range set _0to3 (index 0), and 4 and above use _4Plus (index 1); for
      ' example, CC 5 selects index 1.
      If activeCC < 4 Then
         InitRangeAttribute(_view.uiCanAddress, CanbusAddrRange._0to3)
      Else
         InitRangeAttribute(_view.uiCanAddress, CanbusAddrRange._4Plus)
      End If
   End Sub
#End Region

#Region "Events"
   ''' <summary>
   ''' Called when the controller Controls are updated.
   ''' </summary>
   Private Sub CanbusSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
      CheckCanbusAddrRange()

      With _view
         If .ContainerSizeChanged Then
            ' The ECU groups are placed relative to uiGroupBox1 with 16 as the spacing argument
            ' and then given a common width. Clearing the flag limits this to once per size
            ' change.
            SetLeft(New Control() {.uiEcuControlGroup, .uiEcuRelatedGroup}, _
               .uiGroupBox1, 16)
            SetToMaxWidth(New Control() {.uiEcuControlGroup, .uiEcuRelatedGroup})
            .ContainerSizeChanged = False
         End If
      End With
   End Sub
#End Region

End Class
