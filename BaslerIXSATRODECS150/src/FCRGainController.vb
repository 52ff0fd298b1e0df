' Sets up the FCR gain screen. After each controls update it recomputes a read-only recommended Ka
' from two device settings, using Ka = Vr / (1.35 Vp), and gives that field a tooltip showing the
' formula. The grid's rows are frozen once the view is first initialised.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary

Public Class FCRGainController
    Inherits AppController

#Region " Variables "

    Private WithEvents _app As IApplication

#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Methods "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The application is stored before the base initialisation runs.
        _app = app
        MyBase.Initialize(app, viewNameSuffix, viewText)

    End Sub

    Private Sub _AFGainController_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        Dim ctl As NumericTextBoxAndLabel = CType(View.ControlTable("FCRRecommendedKa"), NumericTextBoxAndLabel)
        View.uiToolTipController.SetToolTip(ctl.TextBox, MLString.ml_string(4944, "Ka ~= Vr /1.35Vp"))
    End Sub

    Protected Sub Me_InitViewUpdate() Handles Me.InitViewUpdated
        CType(View.ControlTable("FCR"), IColumnContainer).FreezeRows = True
    End Sub

    Private Sub FCRGainController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        CalculateRecommendedKa("FCRKa", "FCRRecommendedKa")
    End Sub

    Private Sub CalculateRecommendedKa(ByVal baseCtlName As String, ByVal calculatedCtlName As String)
        Dim calculatedCtl As NumericTextBoxAndLabel = CType(View.ControlTable(calculatedCtlName), NumericTextBoxAndLabel)
        Dim baseCtl As NumericTextBoxAndLabel = CType(View.ControlTable(baseCtlName), NumericTextBoxAndLabel)

        ' The value of 506000001 is divided by 1.35 times the value of 500000023. For example, 135
        ' / (1.35 × 10) = 10. CDbl throws on non-numeric text.
        Dim calcValue As Double = CDbl(App.GetSettingValueByKey("506000001")) / (1.35 * CDbl(App.GetSettingValueByKey("500000023")))

        ' The Ka entry's device format is reused so the recommendation is shown with the same
        ' precision.
        Dim devFormat As String = baseCtl.DeviceFormat

        calculatedCtl.DeviceData = Utilities.FormatUtils.Format(calcValue, devFormat, "0")
    End Sub

#End Region


End Class
