' Shared base for alarm settings screens. On every ControlsUpdated it picks display units and
' value ranges for the high coolant temperature and low oil pressure thresholds from the
' application's system units. It also enables the low coolant level group from the CheckECUSupport
' value that each subclass supplies. After a container resize it gives all alarm groups one common
' width. Initialize must cast the view before base initialization runs.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public MustInherit Class BaseAlarmSettingsController
   Inherits BaseSettingsController

#Region "Declarations"
   Protected _view As AlarmSettingsView

   ''' <summary>
   ''' Declared order gives English 0 and Metric 1, and CheckSystemUnits passes these integers to
   ''' InitDisplayUnit and InitRangeAttribute as the unit index.
   ''' </summary>
   Protected Enum UnitsDisplayUnits
      English
      Metric
   End Enum

   Protected MustOverride ReadOnly Property CheckECUSupport() As Boolean

   Protected Sub New()
      MyBase.New()
   End Sub

   Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, _
                                      ByVal viewText As String)
      ' The view is cast before MyBase.Initialize so that _view is already set if base
      ' initialization raises ControlsUpdated.
      _view = CType(View, AlarmSettingsView)
      MyBase.Initialize(app, viewNameSuffix, viewText)
      _view.uiTitle.Text = viewText
   End Sub

#End Region

#Region "Controls' Functions"
   Protected Overridable Sub CheckSystemUnits()
      Dim uDisplayUnits As UnitsDisplayUnits

      ' There is no Case Else, so a SystemUnits value that matches neither case leaves
      ' uDisplayUnits at its default, English.
      Select Case App.SystemUnits
         Case IApplication.SystemUnitModes.English
            uDisplayUnits = UnitsDisplayUnits.English
         Case IApplication.SystemUnitModes.Metric
            uDisplayUnits = UnitsDisplayUnits.Metric
      End Select

      With _view
         InitDisplayUnit(.uiHiCoolTempAlmThresh, CInt(uDisplayUnits))
         InitDisplayUnit(.uiLoOilPresAlmThresh, CInt(uDisplayUnits))

         InitRangeAttribute(.uiHiCoolTempAlmThresh, CInt(uDisplayUnits))
         InitRangeAttribute(.uiLoOilPresAlmThresh, CInt(uDisplayUnits))
      End With
   End Sub

   Private Sub SetuiLoCoolLevelGroup()
      _view.uiLoCoolLevelGroup.Enabled = CheckECUSupport
   End Sub
#End Region

#Region "Events"
   '**************************************************************************************
   ' Event raised when the controller Controls are updated.
   '**************************************************************************************
   Private Sub AlarmSettingsController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
      CheckSystemUnits()
      SetuiLoCoolLevelGroup()

      If _view.ContainerSizeChanged Then
         ' The widest group wins: widths 200, 240 and 180 make every group 240 wide, which lines
         ' the groups up as one column.
         Dim left As Integer = GetColumnWidth()

         _view.uiAlarmGroup1.Width = left
         _view.uiAlarmGroup2.Width = left
         _view.uiAlarmGroup3.Width = left
         _view.uiAlarmGroup4.Width = left
         _view.uiLoCoolLevelGroup.Width = left

         ' Clearing the flag means widths are recomputed only after the next container size
         ' change.
         _view.ContainerSizeChanged = False
      End If
   End Sub

   '************************************************************************************
   ' This function gets the natural width of a column.  
   '************************************************************************************
   Private Function GetColumnWidth() As Integer
      Dim left As Integer = _view.uiAlarmGroup1.Width

      left = Math.Max(left, _view.uiAlarmGroup2.Width)
      left = Math.Max(left, _view.uiAlarmGroup3.Width)
      left = Math.Max(left, _view.uiAlarmGroup4.Width)
      left = Math.Max(left, _view.uiLoCoolLevelGroup.Width)

      Return left
   End Function
#End Region


End Class
