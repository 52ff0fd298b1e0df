' Shows and edits one fixed curve table, number 4 of the ThermalOverload1Pickup type, in a docked
' graph view built on BaseCustomCurveController. Initialize reads the X and Y axis ranges for that
' table from the ICustomCurveApp device before base setup runs, and the axis limit properties
' return those stored ranges. Before each refresh and each load from memory, SetAxisType switches
' the Y axis between linear and log by the active CCValue and redraws the graph.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports ZedGraph
Imports WeifenLuo.WinFormsUI.Docking

Public Class LockedRotorCurveController
    Inherits BaseCustomCurveController

#Region "Fields"

    ''' <summary>
    ''' Filled once in Initialize for table 4 and read by the X_AXIS_MIN/MAX and Y_AXIS_MIN/MAX
    ''' properties.
    ''' </summary>
    Private _curveXAxisRange As ICustomCurveApp.Range
    Private _curveYAxisRange As ICustomCurveApp.Range


#End Region

#Region "Properties"

    Protected Overrides ReadOnly Property AXIS_TYPE() As ZedGraph.AxisType
        Get
            Return AxisType.Linear
        End Get
    End Property

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return MLString.ml_string(4429, "Locked Rotor Characteristic Curve")
        End Get
    End Property

    ''' <summary>
    ''' Also the table number passed to GetAxisRange, so the axis limits match the table being
    ''' edited.
    ''' </summary>
    Protected Overrides ReadOnly Property TableNumber() As Integer
        Get
            Return 4
        End Get
    End Property

    Protected Overrides ReadOnly Property TableType() As ICustomCurveApp.TableCurveTypeEnum
        Get
            Return ICustomCurveApp.TableCurveTypeEnum.ThermalOverload1Pickup
        End Get
    End Property

    Protected Overrides ReadOnly Property X_AXIS_MAX() As Double
        Get
            Return _curveXAxisRange.Maximum
        End Get
    End Property

    Protected Overrides ReadOnly Property X_AXIS_MIN() As Double
        Get
            Return _curveXAxisRange.Minimum
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_MAX() As Double
        Get
            Return _curveYAxisRange.Maximum
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_MIN() As Double
        Get
            Return _curveYAxisRange.Minimum
        End Get
    End Property

#End Region

#Region "Other Methods"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' Only an ICustomCurveApp device can supply axis ranges, so any other application is
        ' rejected before anything is set up.
        If (TypeOf app Is ICustomCurveApp) = False Then
            Throw New Exception("Operation not valid for this device.")
        End If

        ' Ranges are fetched before MyBase.Initialize so the axis limit properties already return
        ' device values during base setup.
        _curveXAxisRange = CType(app, ICustomCurveApp).GetAxisRange(TableType, TableNumber, ICustomCurveApp.AxisEnum.Xaxis)
        _curveYAxisRange = CType(app, ICustomCurveApp).GetAxisRange(TableType, TableNumber, ICustomCurveApp.AxisEnum.Yaxis)

        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Set after the base call, so this caption wins over any text the base sets; the tab label
        ' copies it, and the cast requires the view to be a DockContent.
        View.Text = MLString.ml_string(4430, "49TC Locked Rotor Curve")
        CType(View, DockContent).TabText = View.Text

    End Sub

#End Region

    Protected Overrides Function FunctionDisabledCheck() As Boolean

        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.JAM, String.Empty, SettingsCollection.SettingCollectionTypeEnum.Active)

    End Function

    Protected Overrides ReadOnly Property GraphLineColor() As System.Drawing.Color
        Get
            ' Gray while the JAM function is reported disabled for the active settings, dark
            ' orange otherwise.
            If FunctionDisabledCheck() = True Then
                Return Color.Gray
            End If

            Return Color.DarkOrange
        End Get
    End Property

    Protected Overrides Sub CreateGraph()
        MyBase.CreateGraph()
    End Sub

    Protected Overrides Sub RefreshGraph()
        ' Axis type is set first so the base refresh draws on the scale for the current CCValue;
        ' the load override below does the same.
        SetAxisType()
        MyBase.RefreshGraph()
    End Sub

    Protected Overloads Overrides Sub LoadCurveFromMemory(Optional ByVal tagInfo As String = Nothing)
        SetAxisType()
        MyBase.LoadCurveFromMemory(tagInfo)
    End Sub

    Protected Sub SetAxisType()
        ' Example: CCValue 7 gives a linear Y axis, 8 or more a log Y axis; only the Y axis
        ' changes here.
        If Me.App.ActiveCCData.CCValue < 8 Then
            Me._curveInfo.GraphPane.YAxis.Type = ZedGraph.AxisType.Linear
        Else
            Me._curveInfo.GraphPane.YAxis.Type = ZedGraph.AxisType.Log
        End If
        Basler.Utilities.ZGphUtils.Refresh(Me._graph)
    End Sub
End Class
