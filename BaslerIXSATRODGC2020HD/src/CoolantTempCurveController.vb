' Sets up a coolant temperature sender curve editor on the base curve controller, with degrees
' keys as X values and ohms keys as Y values. A SenderSourceLookupHelper is built and initialized
' at the start of Initialize, and it then supplies the Y axis label and column name, the Y range
' and the load-menu state. Each ConvertToSystemUnits call first refreshes the helper's sender
' source, then sets the Y limits, the sign and fraction rules and the value format before the base
' conversion runs. Each time ZedGraph builds the graph's context menu, it is passed to
' ZGphUtils.Menu.SetMenuToPrintCopyAndSave.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities
Imports System.Windows.Forms
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls

Public Class CoolantTempCurveController
    Inherits BaseCoolantTempCurveController

    ''' <summary>
    ''' Y_AXIS_LBL, Y_COL_NAME and IsLoadMenuEnabled dereference this field, so it must be set by
    ''' Initialize before any of them is read.
    ''' </summary>
    Dim _senderSourceHelper As SenderSourceLookupHelper

#Region "Controlled Properties"

    Private WithEvents _graphControl As ZedGraph.ZedGraphControl

#End Region

#Region "Properties"

    Protected Overrides ReadOnly Property GRAPH_LBL As String
        Get
            Return MLString.ml_string(533, "Coolant Temperature")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL As String
        Get
            Return _senderSourceHelper.Y_Axis_Label
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC As String
        Get
            Return MLString.ml_string(535, "Cool.")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME As String
        Get
            Return _senderSourceHelper.Y_Col_Name
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC As String
        Get
            Return MLString.ml_string(537, "Coolant Sender files")
        End Get
    End Property

    Protected Overrides ReadOnly Property X_MIN As Integer
        Get
            Return 0
        End Get
    End Property


#End Region

#Region "Methods"

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        _senderSourceHelper = New SenderSourceLookupHelper()
        ' This controller's own Y_MAX and Y_MIN are handed to the helper as defaults before the
        ' helper's Initialize runs.
        _senderSourceHelper.Default_Y_Max = Y_MAX
        _senderSourceHelper.Default_Y_Min = Y_MIN
        _senderSourceHelper.Initialize(app, "1908805")

        ' The base runs only after the helper exists, so any overridden property the base reads
        ' that uses the helper has a value.
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' Assigning the WithEvents field wires the ContextMenuBuilder handler below to the view's
        ' graph control.
        _graphControl = View.ControlTable.Item("uiZedgraphControl")
        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

    End Sub

    ' Override these values to be used in the Grid, Add/Change/Delete dialog, and graph
    Protected Overrides ReadOnly Property XKeys() As String()
        Get
            Return AppCommonKeys.CoolantTempSendersDegrees
        End Get
    End Property

    Protected Overrides ReadOnly Property YKeys() As String()
        Get
            Return AppCommonKeys.CoolantTempSendersOhms
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.KeyContactInputs)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty, True)

    End Sub

    Protected Overrides Sub ConvertToSystemUnits(ByVal ppl As ZedGraph.PointPairList, ByVal isPositiveSlope As Boolean)
        ' The sender source is re-checked first, so the limits and rules read below match the
        ' current source.
        _senderSourceHelper.CheckSenderSource()
        yAxisMax = New UnitizedValue(_senderSourceHelper.Y_Max, _senderSourceHelper.Y_Units)
        yAxisMin = New UnitizedValue(_senderSourceHelper.Y_Min, _senderSourceHelper.Y_Units)
        AllowNegativeYValues = _senderSourceHelper.AllowNegativeValues
        AllowFractionalYValues = _senderSourceHelper.AllowFractionalValues
        ' With fractional values allowed, Y values show and step as 12.3 then 12.4; otherwise 12
        ' then 13.
        If (AllowFractionalYValues) Then
            _y_Value_Format = "0.0"
            _y_Value_Inc = 0.1
        Else
            _y_Value_Format = "0"
            _y_Value_Inc = 1
        End If

        ' The base conversion runs after the Y limits and format are set.
        MyBase.ConvertToSystemUnits(ppl, isPositiveSlope)

    End Sub

    Protected Overrides Function IsLoadMenuEnabled() As Boolean
        Return _senderSourceHelper.IsResistiveSource
    End Function

    Private Sub _graphControl_ContextMenuBuilder(sender As ZedGraph.ZedGraphControl, menuStrip As System.Windows.Forms.ContextMenuStrip, mousePt As System.Drawing.Point, objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub


#End Region

End Class
