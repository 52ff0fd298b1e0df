' Supplies secondary-voltage data to a phasor graph whose drawing lives in
' BaseMeterPhasorController. The overrides pass the base the list, scale, key and label arrays
' from _meterPhasorApp, along with a localized title. Scales are turned into volts from run-time
' nominal settings. DetermineScaleRequired picks the larger of two scales, and GetGraphScaleValue
' adds headroom to a scale. Initialize must call MyBase.Initialize first, because the view's
' control table is read right after to find the grid, whose context menu is then rebuilt on
' demand.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.MainLibrary
Imports ZedGraph

''' ----------------------------------------------------------------------------
''' <summary>Represents the sec voltage phasor screen.</summary>
''' <remarks>NOTE: See base class for functionality.
''' </remarks>
''' <example>See base class example.</example>
''' ----------------------------------------------------------------------------
Public Class MeterSecVoltagePhasorController
    Inherits BaseMeterPhasorController

#Region " Overridden Base Methods "

    ''' ------------------------------------------------------------------------
    ''' <summary>
    ''' Initialize the controller.
    ''' </summary>
    ''' <remarks>
    ''' This controller is a singleton, meaning that only one instance of this 
    ''' object will exist while the parent form is active. This is to avoid
    ''' unnecessary memory allocations.
    ''' </remarks>
    ''' ------------------------------------------------------------------------
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' The base call sets up View, and the ControlTable lookup on the next line depends on it.
        MyBase.Initialize(app, viewNameSuffix, viewText)
        ' CType throws InvalidCastException if "uiGrid" is not a BaslerZedGraphControl. Assigning
        ' the WithEvents field is what attaches the ContextMenuBuilder handler below.
        _graphControl = CType(View.ControlTable("uiGrid"), BaslerZedGraphControl)
        With _graphControl
            .IsShowContextMenu = True
            .IsShowPointValues = False
        End With

    End Sub

#End Region

#Region " Overridden Abstract Base Methods "
    Protected Overrides Function GetPhasorList() As String()
        Return _meterPhasorApp.MeterSecVoltagePhasorList
    End Function

    Protected Overrides Function GetPhasorScale() As IMeterPhasorApp.GraphScale()
        Return _meterPhasorApp.MeterSecVoltagePhasorScale
    End Function

    Protected Overrides Function GetPhasorKeys() As String()()
        Return _meterPhasorApp.MeterSecVoltagePhasorKeys
    End Function

    Protected Overrides Function GetPhasorLabels() As String()()
        Return _meterPhasorApp.MeterSecVoltagePhasorLabels
    End Function


    Protected Overrides Function GetGraphTitle() As String
        Return MLString.ml_string(4240, "Secondary Voltage")
    End Function

    ''' <summary>
    ''' Converts each scale to volts the same way as GetGraphScaleValue, but without the 1.1 factor,
    ''' and returns the scale with the larger value; a tie returns scale2. Example: with VNom 120
    ''' and VauxNom 240, NominalTimesSqrt3 gives about 207.8 and AuxNominal gives 240, so AuxNominal
    ''' is returned.
    ''' </summary>
    Protected Overrides Function DetermineScaleRequired(ByVal scale1 As IMeterPhasorApp.GraphScale, ByVal scale2 As IMeterPhasorApp.GraphScale) As IMeterPhasorApp.GraphScale
        Dim returnvalue As IMeterPhasorApp.GraphScale
        Dim scaleArray(1) As IMeterPhasorApp.GraphScale
        Dim scaleValueArray(1) As Double
        scaleArray(0) = scale1
        scaleArray(1) = scale2

        Dim count As Integer
        For count = 0 To 1
            ' Any scale other than the two named cases falls back to plain nominal voltage.
            Select Case scaleArray(count)
                Case IMeterPhasorApp.GraphScale.NominalTimesSqrt3
                    scaleValueArray(count) = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey)) * Math.Sqrt(3)
                Case IMeterPhasorApp.GraphScale.AuxNominal
                    scaleValueArray(count) = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterVauxNomKey))
                Case Else
                    scaleValueArray(count) = CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey))
            End Select
        Next

        If scaleValueArray(0) > scaleValueArray(1) Then
            returnvalue = scale1
        Else
            returnvalue = scale2
        End If
        Return returnvalue
    End Function
    ''' <summary>
    ''' The full scale is the nominal value times 1.1, so a phasor at exactly nominal stays inside
    ''' the graph. Example: VNom 120 with NominalTimesSqrt3 gives 120 × 1.732 × 1.1 ≈ 228.63.
    ''' </summary>
    Protected Overrides Function GetGraphScaleValue(ByVal scale As IMeterPhasorApp.GraphScale) As Double
        Select Case scale
            Case IMeterPhasorApp.GraphScale.NominalTimesSqrt3
                Return CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey)) * Math.Sqrt(3) * 1.1
            Case IMeterPhasorApp.GraphScale.AuxNominal
                Return CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterVauxNomKey)) * 1.1
            Case Else
                Return CDbl(App.GetRTSettingValue(_meterPhasorApp.MeterVNomKey)) * 1.1
        End Select
    End Function
    ''' <summary>
    ''' The scale argument is ignored; only Scaler appears, with two decimals, so 228.63 gives
    ''' "(Full Scale = 228.63V)" with the default text.
    ''' </summary>
    Protected Overrides Function GetGraphScaleDescription(ByVal scale As IMeterPhasorApp.GraphScale, ByVal Scaler As Double) As String
        Return String.Format(MLString.ml_string(8217, "(Full Scale = {0:0.00}V)"), Scaler)
    End Function

    Protected Overrides Function IsConvertToXYRequired() As Boolean
        Return True
    End Function

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' WithEvents is required for the Handles clause on the handler below.
    ''' </summary>
    Private WithEvents _graphControl As BaslerZedGraphControl

    ''' <summary>
    ''' Runs each time the control builds its context menu, so the shared utility is reapplied to
    ''' every new menu. The sender, mouse point and object state are not used.
    ''' </summary>
    Private Sub _graphControl_ContextMenuBuilder(ByVal sender As ZedGraph.ZedGraphControl, ByVal menuStrip As System.Windows.Forms.ContextMenuStrip, ByVal mousePt As System.Drawing.Point, ByVal objState As ZedGraph.ZedGraphControl.ContextMenuObjectState) Handles _graphControl.ContextMenuBuilder

        ' Call The Print Copy And Save Methods
        Basler.Utilities.ZGphUtils.Menu.SetMenuToPrintCopyAndSave(menuStrip)

    End Sub
#End Region

End Class
