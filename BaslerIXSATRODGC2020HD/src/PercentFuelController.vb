' Drives the percent-fuel sender curve screen, whose graph plots fuel percentage against a sender
' value whose label, column name, limits and units come from a SenderSourceLookupHelper.
' Initialize builds and initializes that helper before the base controller starts, because several
' overrides read from it. Each ConvertToSystemUnits call first re-checks the sender source, then
' sets the axis limits, sign and decimal rules before the base conversion runs. The load menu is
' offered only for a resistive source, and the graph's context menu is reduced to print, copy and
' save.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.Utilities.ZGphUtils
Imports ZedGraph

Public Class PercentFuelController
    Inherits BasePercentFuelController

    'Type: 1908803 (PercentFullFuel)
    Private _senderSourceHelper As SenderSourceLookupHelper

    ''' <summary>
    ''' Declared WithEvents so the Handles clause below attaches the context-menu handler as soon as
    ''' Initialize assigns the control.
    ''' </summary>
    Private WithEvents _graphControl As ZedGraph.ZedGraphControl

#Region "Controller overrides"

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return ml_string(358, "Fuel Level")
        End Get
    End Property

    ''' <summary>
    ''' Read from the helper, so this and Y_COL_NAME throw NullReferenceException if read before
    ''' Initialize has created it.
    ''' </summary>
    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return _senderSourceHelper.Y_Axis_Label
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC() As String
        Get
            Return ml_string(1233, "Fuel")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return _senderSourceHelper.Y_Col_Name
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC() As String
        Get
            Return ml_string(1234, "Fuel Sender files")
        End Get
    End Property

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The base controller's Y_MAX and Y_MIN become the helper's defaults.
        _senderSourceHelper = New SenderSourceLookupHelper With {.Default_Y_Max = Y_MAX, .Default_Y_Min = Y_MIN}

        _senderSourceHelper.Initialize(app, "1908803")

        ' Runs after the helper is ready, so any label or column lookups made during base
        ' initialization find it set.
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' The view is read only after base initialization; the cast throws if the control under
        ' this key is not a ZedGraphControl.
        _graphControl = DirectCast(Me.View.ControlTable("uiZedgraphControl"), ZedGraph.ZedGraphControl)

        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With
    End Sub

    ''' <summary>
    ''' The percent keys supply the X values and the ohms keys below supply the Y values of the
    ''' stored curve.
    ''' </summary>
    Protected Overrides ReadOnly Property XKeys() As String()
        Get
            Return AppCommonKeys.PercentFuelSendersPercent
        End Get
    End Property

    Protected Overrides ReadOnly Property YKeys() As String()
        Get
            Return AppCommonKeys.PercentFuelSendersOhms
        End Get
    End Property

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'check for disabled by style
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.PercentFullFuel)
    End Function

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' The message is AppController's tie-breaker text, even though the check above uses the
        ' style number.
        View.ShowFunctionDisabledMessage(AppController.DisabledForTieBreakerMessage, String.Empty)
    End Sub

    Protected Overrides Sub ConvertToSystemUnits(ByVal ppl As PointPairList, ByVal isPositiveSlope As Boolean)

        'Check for the type of source being used.
        _senderSourceHelper.CheckSenderSource()

        yAxisMax = New BaseSenderCurveController.UnitizedValue(_senderSourceHelper.Y_Max, _senderSourceHelper.Y_Units)
        yAxisMin = New BaseSenderCurveController.UnitizedValue(_senderSourceHelper.Y_Min, _senderSourceHelper.Y_Units)

        AllowNegativeYValues = _senderSourceHelper.AllowNegativeValues

        AllowFractionalYValues = _senderSourceHelper.AllowFractionalValues
        ' Fractional values are shown with one decimal place and change in steps of 0.1; otherwise
        ' they are whole numbers that change in steps of 1.
        If AllowFractionalYValues Then
            _y_Value_Format = "0.0"
            _y_Value_Inc = 0.1
        Else
            'set the decimals based on the type, the max & min, and allow negative
            _y_Value_Format = "0"
            _y_Value_Inc = 1
        End If

        ' The base conversion runs last, so it sees the limits, flags, format and increment set
        ' above.
        MyBase.ConvertToSystemUnits(ppl, isPositiveSlope)

    End Sub

    Protected Overrides Function IsLoadMenuEnabled() As Boolean
        'load menu only available when resistive sender source
        Return _senderSourceHelper.IsResistiveSource()
    End Function

#End Region

#Region "_graphControl Events"

    ''' <summary>
    ''' The built menu is replaced with the print, copy and save items, whatever point or state was
    ''' clicked.
    ''' </summary>
    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        'has the print, copy and save functions
        Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub

#End Region

End Class
