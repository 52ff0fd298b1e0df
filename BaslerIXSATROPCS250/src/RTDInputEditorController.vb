' On each controls update, copies the docked tab's text into the RTD group caption, then sets
' units and ranges on twelve numeric fields.
#Region "Imports Statements"

Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
#End Region
Public Class RTDInputEditorController
    Inherits BaseEditController

    Public Sub New()
    End Sub

    Private Sub RTDInputEditorController_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        ' The view must be a DockContent or the cast fails.
        View.ControlTable("RTDCalGRP").Text = CType(View, WeifenLuo.WinFormsUI.Docking.DockContent).TabText
        SetTemperatureUnits()
    End Sub

    Private Sub SetTemperatureUnits()
        Dim unitLabel As Integer = 0
        ' English gives index 0, any other mode 1.
        If (App.SystemUnits = IApplication.SystemUnitModes.English) Then
            unitLabel = 0
        Else
            unitLabel = 1
        End If

        For i As Integer = 0 To 11
            ' Names uiRTD1 to uiRTD12 come from i + 1.
            Dim rtd As NumericTextBoxAndLabel = CType(View.ControlTable(String.Format("uiRTD{0}", i + 1)), NumericTextBoxAndLabel)
            InitDisplayUnit(rtd, unitLabel)
            InitRangeAttribute(rtd, unitLabel)
        Next
    End Sub
End Class
