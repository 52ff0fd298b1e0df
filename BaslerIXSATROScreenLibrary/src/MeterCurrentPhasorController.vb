' Supplies the base phasor controller with current-phasor key lists, scales, labels and a title,
' all chosen by the view's name suffix, and computes the graph's full-scale current. Initialize
' calls the base first, so that the "uiGrid" control is available in View.ControlTable before it
' is fetched. The graph is then set to show a context menu without point-value tooltips. That
' context menu is rebuilt to offer print, copy and save.
Imports System.Windows.Forms
Imports Basler.Utilities
Imports ZedGraph

Public Class MeterCurrentPhasorController
    Inherits BaseMeterPhasorController

    Private WithEvents _graphControl As CustomControls.BaslerZedGraphControl

    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        MyBase.Initialize(app, viewNameSuffix, viewText)
        _graphControl = CType(View.ControlTable("uiGrid"), CustomControls.BaslerZedGraphControl)
        With CType(_graphControl, ZedGraphControl)
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With
    End Sub

    'Select the Appropriate Key List based on the View Name Suffix 
    Protected Overrides Function GetPhasorList() As String()
        Return _meterPhasorApp.MeterCurrentPhasorList(_view.ViewNameSuffix)
    End Function

    Protected Overrides Function GetPhasorScale() As IMeterPhasorApp.GraphScale()
        Return _meterPhasorApp.MeterCurrentPhasorScale(_view.ViewNameSuffix)
    End Function

    Protected Overrides Function GetPhasorKeys() As String()()
        Return _meterPhasorApp.MeterCurrentPhasorKeys(_view.ViewNameSuffix)
    End Function

    Protected Overrides Function GetPhasorLabels() As String()()
        Return _meterPhasorApp.MeterCurrentPhasorLabels(_view.ViewNameSuffix)
    End Function

    Protected Overrides Function GetGraphTitle() As String
        Return _meterPhasorApp.MeterCurrentGraphTitle(_view.ViewNameSuffix)
    End Function

    Protected Overrides Function DetermineScaleRequired(ByVal scale1 As IMeterPhasorApp.GraphScale, ByVal scale2 As IMeterPhasorApp.GraphScale) As IMeterPhasorApp.GraphScale
        ' If either scale needs the √3 range, the combined graph uses it. Otherwise it stays at
        ' nominal.
        If scale1 = IMeterPhasorApp.GraphScale.NominalTimesSqrt3 Or scale2 = IMeterPhasorApp.GraphScale.NominalTimesSqrt3 Then
            Return IMeterPhasorApp.GraphScale.NominalTimesSqrt3
        Else
            Return IMeterPhasorApp.GraphScale.Nominal
        End If
    End Function

    Protected Overrides Function GetGraphScaleValue(ByVal scale As IMeterPhasorApp.GraphScale) As Double
        Dim CurrentRating As Double
        ' The primary suffixes multiply the nominal current by the circuit's CT ratio, the
        ' secondary suffixes use the nominal current alone, and any other suffix uses 5.
        Select Case _view.ViewNameSuffix
            Case "PriC"
                CurrentRating = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterINomCkt1Key)) * CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterCTRatioCkt1Key))
            Case "Pr2C"
                CurrentRating = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterINomCkt2Key)) * CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterCTRatioCkt2Key))
            Case "SecC"
                CurrentRating = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterINomCkt1Key))
            Case "Se2C"
                CurrentRating = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterINomCkt2Key))
            Case Else
                CurrentRating = 5
        End Select
        ' A 10% margin is added. For example, "PriC" with a nominal current of 5 and a CT ratio of
        ' 100 gives 500, a nominal scale of 550, and a √3 scale of about 952.63.
        Select Case scale
            Case IMeterPhasorApp.GraphScale.NominalTimesSqrt3
                Return CurrentRating * Math.Sqrt(3) * 1.1
            Case Else
                Return CurrentRating * 1.1
        End Select
    End Function

    Protected Overrides Function GetGraphScaleDescription(ByVal scale As IMeterPhasorApp.GraphScale, ByVal Scaler As Double) As String
        ' The scale is shown with two decimals, for example 550 gives "(Full Scale = 550.00A)"
        ' with the default text.
        Return String.Format(ml_string(8215, "(Full Scale = {0:0.00}A)"), Scaler)
    End Function

    Protected Overrides Function IsConvertToXYRequired() As Boolean
        Return True
    End Function

    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder
        ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)
    End Sub
End Class
