' Runs the 50 screen's Pickup display and its CT Source combo box. Pickup shows in primary amps
' when ThresholdDisplayMode is "1" and Mode is past index 0, using the ground CT ratio in IGT mode
' and the phase main CT ratio otherwise. The Source combo box is always disabled. Its first two
' item labels switch between ground names and circuit names after each Mode change and each
' controls refresh.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class _50Controller
    Inherits ScreenLibrary._50Controller

    Const sgMode As String = "Mode" 'Setting group mode

    Private _conversionApp As IConversionHelpers

    ''' <summary>
    ''' Reports a Source control to the base class; the UpdateCTSourceSelection override then keeps
    ''' that control disabled regardless of its selection.
    ''' </summary>
    Protected Overrides ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return True
        End Get
    End Property

#Region "Method Calls from Base Class"

    Protected Overrides Sub UpdateCTSourceSelection()
        SetEnabled(CT_SOURCE, False)
    End Sub

    Protected Overrides Sub ModeChanged()
        ' Base handling runs first, and only then are the Source labels rewritten to match the new
        ' Mode selection.
        MyBase.ModeChanged()
        UpdateSourceStrings()
    End Sub

#End Region

#Region " Initialization "

    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        _conversionApp = CType(app, IConversionHelpers)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub _50Controller_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        InitPrimaryConversions()
    End Sub


    Private Sub _50Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles Me.ControlsUpdated
        UpdateSourceStrings()
    End Sub

#End Region

#Region "Unit Conversion"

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

    Private Sub InitPrimaryConversions()
        AddSpecialDisplayUnit("Pickup", "A", AddressOf PrimaryCurrentConversion, "", False)
    End Sub


    Private Function PrimaryCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim phaseCirRatio As Double = 1
        ' Only Pickup is scaled. In IGT mode the ground CT ratio applies, in Disable the ratio
        ' stays 1, and any other mode takes the phase main CT ratio; any other control name keeps
        ' 1.
        If controlName = "Pickup" Then
            Dim mode As Modes = CType(GetSelectedIndex(sgMode), Modes)
            If mode = Modes.IGT Then
                phaseCirRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.GroundCT)
            ElseIf mode <> Modes.Disable Then
                phaseCirRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.PhaseMainCT)
            End If
        End If
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, phaseCirRatio, e.Undo)
    End Function

#End Region

#Region "Source CT Control"

    Const CT_SOURCE As String = "Source" 'Name of CT SOURCE control

    ''' <summary>
    ''' Called from both ModeChanged and ControlsUpdated, so the labels are right after a Mode
    ''' change and after a full refresh.
    ''' </summary>
    Private Sub UpdateSourceStrings()
        Dim ct As BaslerComboBoxAndLabel = CType(View.ControlTable(CT_SOURCE),  _
                                                BaslerComboBoxAndLabel)
        If (GetSelectedIndex(sgMode) = Modes.IGT) Then
            UpdateComboBoxItem(ct, 0, "IG1")
            UpdateComboBoxItem(ct, 1, "IG2")
        Else
            UpdateComboBoxItem(ct, 0, "CT Circuit 1")
            UpdateComboBoxItem(ct, 1, "CT Circuit 2")
        End If
    End Sub

    Private Sub UpdateComboBoxItem(ByVal ctl As BaslerComboBoxAndLabel, ByVal index As Integer, ByVal value As String)
        ' Indexes past the end of the list are skipped, so a Source list with fewer than two
        ' entries is updated only as far as it goes instead of throwing.
        If index < ctl.Items.Count Then
            ctl.Items(index) = value
        End If
    End Sub

#End Region

End Class
