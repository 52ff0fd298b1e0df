' Shows a gain-settings view with parallel FCR and FVR sections and keeps their derived values
' current. Initialize stores the application and its IRegulation view. When the controls are
' generated, the recommended-Ka boxes get a formula tooltip. When the view is first laid out,
' those boxes are top-aligned with their Ka fields and rows are frozen. On each controls update,
' both recommended Ka values are recomputed and the Kd/Td fields are enabled or disabled by field
' type.
Imports System.Windows.Forms
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities.FormatUtils


Public Class FCRGainController
    Inherits AppController

    Private WithEvents _app As MainLibrary.IApplication
    Private _regulation As IRegulation

    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        Me._app = app
        ' CType throws InvalidCastException if the application does not implement IRegulation.
        Me._regulation = CType(app, IRegulation)

        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub


    Private Sub _AFGainController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded

        Dim ctlFCRRecommendedKa As NumericTextBoxAndLabel = CType(View.ControlTable("FCRRecommendedKa"), NumericTextBoxAndLabel)
        Dim ctlFVRRecommendedKa As NumericTextBoxAndLabel = CType(View.ControlTable("FVRRecommendedKa"), NumericTextBoxAndLabel)

        View.uiToolTipController.SetToolTip(ctlFCRRecommendedKa.TextBox, ml_string(7900, "Ka ~= Vr /1.35Vp"))
        View.uiToolTipController.SetToolTip(ctlFVRRecommendedKa.TextBox, ml_string(7900, "Ka ~= Vr /1.35Vp"))

    End Sub


    Protected Sub Me_InitViewUpdate() Handles Me.InitViewUpdated
        Me.LayoutScreen()
        ' Both containers are frozen after LayoutScreen has positioned the recommended-Ka
        ' controls.
        CType(View.ControlTable("FCR"), IColumnContainer).FreezeRows = True
        CType(View.ControlTable("FVR"), IColumnContainer).FreezeRows = True
    End Sub

    Private Sub LayoutScreen()
        Dim c1 As Control = View.ControlTable("FCRRecommendedKa")
        Dim c2 As Control = View.ControlTable("FVRRecommendedKa")
        MyBase.AlignTops(c1, View.ControlTable("FCRKa"))
        MyBase.AlignTops(c2, View.ControlTable("FVRKa"))
    End Sub

    Private Sub FCRGainController_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        CalculateRecommendedKa("FCRKa", "FCRRecommendedKa")
        CalculateRecommendedKa("FVRKa", "FVRRecommendedKa")
        ' Kd/Td are disabled only for SerIEEEtfdv, and every other field type re-enables them, so
        ' switching field type away and back restores the correct state.
        If _regulation.FieldSelection = IRegulation.FieldType.SerIEEEtfdv Then
            View.ControlTable("FCRKd").Enabled = False
            View.ControlTable("FCRTd").Enabled = False
            View.ControlTable("FVRKd").Enabled = False
            View.ControlTable("FVRTd").Enabled = False
        Else
            View.ControlTable("FCRKd").Enabled = True
            View.ControlTable("FCRTd").Enabled = True
            View.ControlTable("FVRKd").Enabled = True
            View.ControlTable("FVRTd").Enabled = True
        End If
    End Sub

    Private Sub CalculateRecommendedKa(ByVal baseCtlName As String, ByVal calculatedCtlName As String)
        Dim calculatedCtl As NumericTextBoxAndLabel = CType(View.ControlTable(calculatedCtlName), NumericTextBoxAndLabel)
        Dim baseCtl As NumericTextBoxAndLabel = CType(View.ControlTable(baseCtlName), NumericTextBoxAndLabel)
        Dim Vr As Double = CType(App.GetSettingValueByKey("506000001"), Double)
        Dim Vp As Double = CType(App.GetSettingValueByKey("500000023"), Double)
        ' For example, Vr = 135 and Vp = 100 give 135 / 135 = 1.0. A Vp of zero yields Infinity,
        ' or NaN if Vr is also zero, rather than an exception.
        Dim recomendedKa As Double = Vr / (1.35 * Vp)
        Dim kaFormat As String = baseCtl.DeviceFormat

        ' The base Ka control's format is reused so the recommended value shows the same
        ' precision.
        calculatedCtl.DeviceData = Format(recomendedKa, kaFormat, "0") 'Set in application format (No Separator)

    End Sub

End Class
