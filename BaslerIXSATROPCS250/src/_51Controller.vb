' Handles the 51 screen's primary-unit display. When ThresholdDisplayMode is "1" and Mode is past
' index 0, Pickup shows in primary amps and _27RGroup_27RThreshold goes through a VT-ratio
' conversion. Pickup uses the ground CT ratio in IGT mode and the phase main CT ratio in the other
' non-disabled modes. The Source combo box stays disabled, and its first two labels are rewritten
' after every Mode selection change and every controls refresh.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class _51Controller
    Inherits ScreenLibrary._51Controller

    Const sgMode As String = "Mode" 'Setting group mode

    Private _conversionApp As IConversionHelpers

    ''' <summary>
    ''' Tells the base class that a Source control exists; UpdateCTSourceSelection keeps it
    ''' disabled.
    ''' </summary>
    Protected Overrides ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return True
        End Get
    End Property

#Region "Special Unit Conversion"

    Protected Overrides Function UseSpecialDisplayUnit(ByVal ctl As INumericControl) As Boolean
        Dim dispMode As String = App.GetSettingValue("ThresholdDisplayMode")
        Dim displayInPrimary As Boolean

        Dim mode As Integer = GetSelectedIndex(sgMode)

        If dispMode = "1" AndAlso mode <> 0 Then
            ctl.UnitFormat = ProgramData.PrimaryUnitFormat
            displayInPrimary = True
        Else
            ctl.UnitFormat = ProgramData.SecondaryUnitFormat
            displayInPrimary = False
        End If

        Return displayInPrimary
    End Function

#End Region

#Region "Method Calls from Base Class"

    ''' <summary>
    ''' Base handling runs first for every combo box, and only a change to the control named Mode
    ''' relabels Source. The DirectCast assumes the sender is a Windows Forms control and throws
    ''' otherwise.
    ''' </summary>
    Protected Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)
        If DirectCast(sender, System.Windows.Forms.Control).Name = sgMode Then
            UpdateSourceStrings()
        End If
    End Sub

    Protected Overrides Sub UpdateCTSourceSelection()
        SetEnabled(CT_SOURCE, False)
    End Sub

#End Region

#Region "Initialization"

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub _51Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub

    Private Sub _51Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateSourceStrings()
    End Sub

#End Region

#Region "Unit Conversions"

    Private Sub InitPrimaryConversions()
        AddSpecialDisplayUnit("Pickup", "A", AddressOf PrimaryCurrentConversion, "", False)
        AddSpecialDisplayUnit("_27RGroup_27RThreshold", "V", AddressOf PrimaryVoltageConversion, "", False)
    End Sub

    Private Function PrimaryCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim phaseCTRatio As Double = 1
        ' The ratio stays 1 for other control names and for Disable. For example, Pickup in IGT
        ' mode takes the ground CT ratio, and in any other enabled mode the phase main CT ratio.
        If controlName = "Pickup" Then
            Dim mode As Modes = CType(GetSelectedIndex(sgMode), Modes)
            If mode = Modes.IGT Then
                phaseCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.GroundCT)
            ElseIf mode <> Modes.Disable Then
                phaseCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.PhaseMainCT)
            End If
        End If

        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, phaseCTRatio, e.Undo)
    End Function

    Private Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        ' The _27RGroup_27RThreshold control takes the phase main VT ratio; any other name falls
        ' back to 1.
        Dim shrunkenVTRatio As Double
        If controlName = "_27RGroup_27RThreshold" Then
            shrunkenVTRatio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.PhaseMainVT)
        Else
            shrunkenVTRatio = 1
        End If
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, shrunkenVTRatio, e.Undo)
    End Function

#End Region

#Region "Source CT Control"

    ''' <summary>
    ''' Mode index 7 selects the IG1 and IG2 labels, and every other index restores the circuit
    ''' labels. Items 0 and 1 are written without a count check, so the Source list must hold at
    ''' least two entries.
    ''' </summary>
    Private Sub UpdateSourceStrings()
        Dim ct As BaslerComboBoxAndLabel = CType(View.ControlTable(CT_SOURCE), _
                                                BaslerComboBoxAndLabel)
        If (GetSelectedIndex(sgMode) = 7) Then
            ct.Items(0) = "IG1"
            ct.Items(1) = "IG2"
        Else
            ct.Items(0) = "CT Circuit 1"
            ct.Items(1) = "CT Circuit 2"
        End If

    End Sub

#End Region

    Const CT_SOURCE As String = "Source" 'Name of CT SOURCE control

End Class
