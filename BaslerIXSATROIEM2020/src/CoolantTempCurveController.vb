Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Imports ZedGraph


''' <summary>
''' Supplies the coolant labels and sender key arrays to the base curve controller, and limits the
''' graph's context menu.
''' </summary>
Public Class CoolantTempCurveController
    Inherits BaseCoolantTempCurveController

    Protected Overrides ReadOnly Property GRAPH_LBL() As String
        Get
            Return ml_string(533, "Coolant Temperature")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_AXIS_LBL() As String
        Get
            Return ml_string(534, "Ohms")
        End Get
    End Property

    Protected Overrides ReadOnly Property DESC() As String
        Get
            Return ml_string(535, "Cool.")
        End Get
    End Property

    Protected Overrides ReadOnly Property Y_COL_NAME() As String
        Get
            Return ml_string(536, "Resistance")
        End Get
    End Property

    Protected Overrides ReadOnly Property FILE_DESC() As String
        Get
            Return ml_string(537, "Coolant Sender files")
        End Get
    End Property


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


    ''' <summary>
    ''' WithEvents is needed for the Handles clause below; assigning the field in Initialize
    ''' attaches the menu handler.
    ''' </summary>
    Private WithEvents _graphControl As ZedGraph.ZedGraphControl

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        ' The graph is found by control name; if the name is missing, the With block below fails
        ' on a null reference.
        _graphControl = CType(view.ControlTable.Item("uiZedgraphControl"), ZedGraph.ZedGraphControl)
        With _graphControl
            ' Leave the context menu enabled, because ZedGraph raises ContextMenuBuilder only when
            ' it is on.
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With
    End Sub

    ''' <summary>
    ''' This function is called by the ZedGraph control when the context menu is 
    ''' about to be drawn.  The menu contents are built here.
    ''' </summary>
    '''<param name="sender">
    ''' The source ZedGraphControl control
    '''</param>
    '''<param name="menuStrip">
    ''' The context menu that is about to be displayed
    '''</param>
    '''<param name="mousePt">
    ''' The current mouse position. This point is relative to the ZedGraphControl.
    '''</param>
    ''' <param name="objState">
    ''' An enum indicating the type of object that was determined to be at the
    ''' current mouse location.
    ''' </param>
    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As ContextMenuStrip, ByVal mousePt As Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder

        ' The menu is rebuilt on every opening with only print, copy and save, whatever lies under
        ' the mouse.
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)

    End Sub


End Class
