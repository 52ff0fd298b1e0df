' Three controllers customise shared screen behaviour for this product. MainMDIViewController
' picks which tree-view definition to load from the application options, based on the load type.
' PowerSystemController, on every ControlsUpdated event, enables or disables the second-CT inputs
' according to the style chart. It also relabels the nominal voltage fields from the bus-2 PT
' connection setting. LogicTimersController_8 only changes the base timer screen so that commas
' are rejected in timer names.
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Class designed for specific porduct MainMDIView for order of 
''' </summary>
''' <remarks></remarks>
Public Class MainMDIViewController
    Inherits BaseMainMDIViewController

    ''' <summary>
    ''' A Protection load type reads the Protection option; every other load type falls through to
    ''' the Logic option, and the chosen name is passed to the base overload.
    ''' </summary>
    Protected Overrides Sub InitTreeView(ByVal treeView As TreeViewCollection, ByVal TreeViewType As TreeViewCollection.TreeViewLoadType)
        Dim treeViewName As String
        If TreeViewType = MainLibrary.TreeViewCollection.TreeViewLoadType.Protection Then
            treeViewName = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Protection)
        Else
            treeViewName = App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Logic)
        End If
        MyBase.InitTreeView(treeView, TreeViewType, treeViewName)
    End Sub
End Class


Public Class PowerSystemController
    Inherits AppController

    Private _ctApp As ICtApp
    Private _view As PowerSystemView

    Private Enum PickupAttribute
        _5A = 0
        _1A = 1
    End Enum

    ''' <summary>
    ''' Both casts run before the base initialization, so a wrong application or view type throws
    ''' before any base setup happens; the title text is written only after the base call has
    ''' finished.
    ''' </summary>
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' check cast
        _ctApp = CType(app, ICtApp)
        _view = CType(Me.View, PowerSystemView)

        MyBase.Initialize(app, viewNameSuffix, viewText)
        _view.uiTitle.Text = viewText
    End Sub

    Protected Overrides Function FunctionDisabledCheck() As Boolean
        ' The screen is shut only when the style disables three-phase sensing.
        Return FDApp.IsFunctionDisabledbyStyle(FunctionListEnum.eThreePhaseSensing)
    End Function


    ''' <summary>
    ''' Runs on every ControlsUpdated event, whatever initializedState is, so the CT enabling and
    ''' side labels are recomputed after each refresh.
    ''' </summary>
    Private Sub PowerSystemController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateCT2Settings()
        UpdateSideDescriptions()
    End Sub

    ''' <summary>
    ''' The catalog number and the style number both come from the Setpoint collection, and the four
    ''' second-set controls are always switched together to the same state.
    ''' </summary>
    Private Sub UpdateCT2Settings()
        Dim ccNumber As String = App.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.Setpoint).CCValue
        Dim styleNumber As String = App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Setpoint)

        If BE1_11StyleChartRules.HasMultipleSetsOfCTs(ccNumber, styleNumber) Then
            SetEnabled("uiNomPhaseCurrent2", True)
            SetEnabled("uiMTZ0Angle2", True)
            SetEnabled("uiMTZ1Angle2", True)
            SetEnabled("uiMTZ2Angle2", True)
        Else
            SetEnabled("uiNomPhaseCurrent2", False)
            SetEnabled("uiMTZ0Angle2", False)
            SetEnabled("uiMTZ1Angle2", False)
            SetEnabled("uiMTZ2Angle2", False)
        End If
    End Sub

    ''' <summary>
    ''' The nominal phase voltage is always labelled with the Vpn text; only the auxiliary voltage
    ''' label depends on the bus-2 PT connection.
    ''' </summary>
    Private Sub UpdateSideDescriptions()
        Dim vnDescription As String = MLString.ml_string(11116, "Vpn")
        SetSideDescription("uiNomPhaseVoltage", vnDescription)

        ' Setting values "0" to "2" select the Vpp text and "3" to "5" select Vpn; any other
        ' value, including an empty one, leaves the auxiliary label blank.
        Select Case (App.GetSettingValue("ThreePhaseBus2.PtConnection"))
            Case "0", "1", "2" 'PP
                vnDescription = MLString.ml_string(11117, "Vpp")
            Case "3", "4", "5" 'PN
                vnDescription = MLString.ml_string(11116, "Vpn")
            Case Else
                vnDescription = ""
        End Select
        SetSideDescription("uiNomAuxVoltage", vnDescription)
    End Sub


End Class

Public Class LogicTimersController_8
    Inherits ScreenLibrary.LogicTimersController_8

    ''' <summary>
    ''' Returning False makes the base timer screen refuse commas in timer names for this product.
    ''' </summary>
    Public Overrides ReadOnly Property AllowCommasInTimerNames() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
