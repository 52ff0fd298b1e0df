' Configures the fuel-level sender curve view, which plots resistance in ohms against percent
' fuel. The label properties and the XKeys and YKeys setting-key arrays feed the base controller,
' which owns the points. Initialize runs the base setup first, then takes the graph control from
' the view's control table and enables its context menu. The ContextMenuBuilder handler passes
' each menu being built to ZGphUtils.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports ZedGraph
Imports Basler.Utilities

Public Class PercentFuelController
    Inherits BasePercentFuelController

    Protected Overrides ReadOnly Property GRAPH_LBL As String
        Get
            Return MLString.ml_string(358, "Fuel Level")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL As String
        Get
            Return MLString.ml_string(534, "Ohms")
        End Get
    End Property
    Protected Overrides ReadOnly Property DESC As String
        Get
            Return MLString.ml_string(1233, "Fuel")
        End Get
    End Property
    Protected Overrides ReadOnly Property Y_COL_NAME As String
        Get
            Return MLString.ml_string(536, "Resistance")
        End Get
    End Property
    Protected Overrides ReadOnly Property FILE_DESC As String
        Get
            Return MLString.ml_string(1234, "Fuel Sender files")
        End Get
    End Property
    'Get the x Keys that are specified for this view
    Protected Overrides ReadOnly Property XKeys() As String()
        Get
            Return AppCommonKeys.PercentFuelSendersPercent
        End Get
    End Property

    'Get the y keys that are specified for this view
    Protected Overrides ReadOnly Property YKeys() As String()
        Get
            Return AppCommonKeys.PercentFuelSendersOhms
        End Get
    End Property

    ''' <summary>
    ''' WithEvents is what lets the Handles clause below receive the graph's ContextMenuBuilder
    ''' event; the field is set in Initialize.
    ''' </summary>
    Private WithEvents _graphControl As ZedGraph.ZedGraphControl


#Region "Initialize"
    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' The lookup needs View, so it follows the base initialization. Showing the context menu
        ' is what lets the builder handler fire, and point-value tooltips are turned off.
        _graphControl = CType(View.ControlTable("uiZedgraphControl"), ZedGraph.ZedGraphControl)
        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

    End Sub
#End Region
#Region "Event Handlers"
    Private Sub _graphControl_ContextMenuBuilder(sender As ZedGraph.ZedGraphControl, menuStrip As System.Windows.Forms.ContextMenuStrip, mousePt As System.Drawing.Point, objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ' Pass the zoom graph control to the client system which contains routines to handle the context menu items
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub
#End Region
End Class
