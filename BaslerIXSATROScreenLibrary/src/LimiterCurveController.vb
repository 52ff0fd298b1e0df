Imports Basler.IXSATRO.MainLibrary
Imports WeifenLuo.WinFormsUI.Docking
Imports ZedGraph

''' <summary>
''' Base for limiter curve screens. The subclass's limiter and curve types choose which curve is
''' loaded and saved.
''' </summary>
Public MustInherit Class LimiterCurveController
 Inherits BaseCustomCurveController

 ''' <summary>
 ''' Needs to be inherited to define the Curve Type for your implementation
 ''' </summary>
 Protected MustOverride ReadOnly Property CURVE_TYPE() As ILimiterApp.CurveType

 ''' <summary>
 ''' Needs to be inherited to define the Limiter Type for your implementation
 ''' </summary>
 Protected MustOverride ReadOnly Property LIMITER_TYPE() As ILimiterApp.LimiterType

 Private _limiterApp As ILimiterApp

#Region " BaseAppSettingsController "

 Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
  _limiterApp = CType(app, ILimiterApp)
  'MyBase.Initialize needs to be called here so that all inherited classes still work as inteded
  MyBase.Initialize(app, viewNameSuffix, viewText)
  'Set the text
  CType(View, Form).Text = viewText
  ' The tab text mirrors the form text so the docked tab shows the view title.
  DirectCast(View, DockContent).TabText = CType(View, Form).Text
 End Sub

#End Region

#Region " BaseCustomCurveController "

 Protected Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
  'Get the curve from the app object
  Dim ZedList = _limiterApp.LoadCurveFromMemory(LIMITER_TYPE, CURVE_TYPE, "0")

  ' Converted to display units before the curve is shown.
  ConvertToSystemUnits(ZedList)

  'Add it to any existing curve (there should be none at this point)
  SetCurves(ZedList)

  ' Runs after SetCurves so the save state reflects the loaded curve.
  SetSaveState()
 End Sub

 Protected Overrides Sub CreateGraph()
  'Get the correct graph pane for this view
  _curveInfo.GraphPane = CurveUtils.CreateGraph(GRAPH_LBL, CurveView.ZedGraphControl.Size, _curveInfo, AxisType.Log, AxisType.Linear)

  ' Set User-Level Settings
  _curveInfo.SetMinZero = True

  'Setup X-Axis
  With _curveInfo.GraphPane.XAxis
   ' This overrides the log x axis passed to CurveUtils.CreateGraph; both axes end up linear.
   .Type = AxisType.Linear
   .MinorGrid.IsVisible = False
   .Scale.IsLabelsInside = True
   .Title.Gap = 0
  End With
  _curveInfo.GraphPane.Margin.Top = 20
  _curveInfo.GraphPane.XAxis.Scale.Min = 0
  _curveInfo.GraphPane.XAxis.Cross = 0
  _curveInfo.GraphPane.XAxis.CrossAuto = False

  'Setup Y-Axis
  With _curveInfo.GraphPane.YAxis
   .Type = AxisType.Linear
   .MinorGrid.IsVisible = False
   ' The y axis is reversed and crosses at zero, so its values grow downward from the x axis.
   .Scale.IsReverse = True
   .Scale.Min = 0
   .Cross = 0
   .CrossAuto = False
  End With
 End Sub

 Public Overrides Sub Save()
  ' The save control is disabled during the send and re-enabled in Finally, even after an error.
  Set_uiSaveCurve_Enable(False)
  Try
   If _limiterApp.SendAndSaveCurve(LIMITER_TYPE, CURVE_TYPE, _curveInfo.PointPairList, AddressOf SaveAndSendDataToDevice, MAX_NUM_POINTS, "") Then
    ' The dirty flag is cleared only when SendAndSaveCurve reports success. A failure or
    ' exception leaves the curve marked unsaved.
    _curveInfo.DataDirty = False
   End If
  Catch ex As Exception
   Log.Error(ex)
  Finally
   Set_uiSaveCurve_Enable(True)
  End Try
 End Sub
#End Region
End Class
