' Drives a protection-element settings screen on top of a base controller: it enables or disables
' controls according to the selected mode and the device style, relabels the CT source choices,
' and converts the Pickup and threshold values between secondary and primary units using CT and VT
' ratios. Once the generated controls are added, the conversions and a rule on DirectionalControl
' are registered. After every control update, and again when Mode changes, the source labels and
' the enabled state of DirectionalSource are refreshed. The DirectionalSource combo's Tag is
' shared state: RunDirectionalSourceFilter writes it and GetDirectionIndex reads it to map list
' positions back to sources.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.Windows.Forms

Public Class _51Controller
    Inherits ScreenLibrary._51Controller

#Region "Constants"

    Private Const CT_SOURCE As String = "Source"

#End Region


#Region "Enums"

    ''' <summary>
    ''' Underlying values 0 and 1 are the numbers stored in the DirectionalSource Tag and returned
    ''' by GetDirectionIndex.
    ''' </summary>
    Protected Enum _67Source
        _67_1
        _67_2
    End Enum

#End Region


    Protected Overloads Overrides ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Both fields hold the same application object seen through two interfaces; the conversion
    ''' functions depend on them being set.
    ''' </summary>
    Private _be1_11App As IBE1_11
    Private _conversionApp As IConversionHelpers


    Protected Overloads Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' DirectCast throws InvalidCastException unless the application object implements both
        ' interfaces.
        _be1_11App = DirectCast(app, IBE1_11)
        _conversionApp = DirectCast(app, IConversionHelpers)
        MyBase.Initialize(app, viewNameSuffix, viewText)

        DirectCast(View.ControlTable.Item("ZedGraph"), BaslerZedGraphControl).IsShowContextMenu = True
    End Sub

    Protected Overloads Overrides Sub ControlSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.ControlSelectedIndexChanged(sender, e)

        ' Only a Mode change relabels the CT sources, because the labels depend on whether the
        ' mode is neutral voltage polarizing.
        If CType(sender, Control).Name = "Mode" Then
            UpdateSourceStrings()
            DisableDirectionSource()
        End If
    End Sub


    Protected Overloads Overrides Sub SetEnabledStates()
        MyBase.SetEnabledStates()

        ' VB evaluates AndAlso before Or, so this holds for element 51-6 on a 61850-enabled style,
        ' or for element 51-7 on a feeder, intertie or generator style; Or evaluates both sides.
        If BE1_11StyleChartRules.Is61850Enabled(App.StyleNumber()) AndAlso ElementNumber = "51-6" Or ElementNumber = "51-7" AndAlso StyleParser.IsAnyStyleSelected(App.StyleNumber(), BE1_11Style.Application_F_Feeder, BE1_11Style.Application_I_Interie, BE1_11Style.Application_G_Generator) Then
            SetEnabled("_27RGroup_27RThreshold", GetSelectedIndex("Mode") <> Modes.Disabled)
        End If
    End Sub


    Protected Overrides Sub UpdateCTSourceSelection()
        'Disable control if disabled element is selected
        If GetMode() = Modes.Disabled Then
            SetEnabled(CT_SOURCE, False)
            Exit Sub
        End If

        ' The source choice only matters when the style and CC value give more than one set of
        ' CTs.
        If BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber) Then
            SetEnabled(CT_SOURCE, True)
        Else
            SetEnabled(CT_SOURCE, False)
        End If
    End Sub

    Protected Overloads Overrides Sub UpdateDirectionalControl()
        ' For motor styles directional control is always disabled; for other styles its enabled
        ' state is left unchanged.
        If StyleParser.IsAnyStyleSelected(App.StyleNumber(), BE1_11Style.Application_M_Motor) Then
            SetEnabled("DirectionalControl", False)
        End If
    End Sub

    Private Sub _51Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
        ' The rule reruns DisableDirectionSource whenever DirectionalControl changes.
        AddRule("DirectionalControl", AddressOf DisableDirectionSource)
    End Sub

    Private Sub _51Controller_BeginRefreshElementAttribute(ByVal ctl As INumericControl) Handles MyBase.BeginRefreshElementAttribute
        If TypeOf ctl Is NumericTextBoxAndLabel Then
            Dim ctlTxt As NumericTextBoxAndLabel = DirectCast(ctl, NumericTextBoxAndLabel)

            If ctlTxt.SpecialAltDisplayUnit IsNot Nothing Then
                Dim mode As Modes = GetMode()
                ' The threshold control keeps its alternate unit box visible even when the mode is
                ' Disabled or Unknown.
                If (mode <> Modes.Disabled AndAlso mode <> Modes.Unknown) OrElse ctl.ControlName = "_27RGroup_27RThreshold" Then
                    ctlTxt.ShowAltUnitTextBox = True
                    ctlTxt.UnitFormat = ProgramData.SecondaryUnitFormat
                Else
                    ctlTxt.ShowAltUnitTextBox = False
                    ' An Unknown mode blanks the unit format; a Disabled mode keeps the secondary
                    ' format but hides the alternate box.
                    If mode = Modes.Unknown Then
                        ctlTxt.UnitFormat = String.Empty
                    Else
                        ctlTxt.UnitFormat = ProgramData.SecondaryUnitFormat
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub _51Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateSourceStrings()
        ' The order matters: labels first, then the enabled state, then the item filter that reads
        ' and rewrites the combo's Tag.
        DisableDirectionSource()
        RunDirectionalSourceFilter()
    End Sub

    Private Sub DisableDirectionSource()
        ' Enabled only when DirectionalControl is not at index 2 and there is more than one set of
        ' CTs.
        SetEnabled("DirectionalSource", GetSelectedIndex("DirectionalControl") <> 2 AndAlso BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber))
    End Sub


    Private Sub InitPrimaryConversions()
        'Convert Pickup
        AddSpecialAltDisplayUnit("Pickup", AddressOf PrimaryCurrentConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)

        ' The threshold is converted with the VT ratio, while Pickup uses a CT ratio chosen per
        ' mode and source.
        AddSpecialAltDisplayUnit("_27RGroup_27RThreshold", AddressOf PrimaryVoltageConversion, ProgramData.SecondaryUnitFormat, ProgramData.PrimaryUnitFormat)

    End Sub

    Private Function PrimaryCurrentConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        ' With no known mode the displayed primary value is 0.
        If GetMode() = Modes.Unknown Then Return 0

        ' A ratio of 1 is kept for other control names and for the Disabled mode, so the value
        ' passes through unscaled.
        Dim ctRatio As Double = 1

        'Picup Changes based on what element and ct source is selected
        If controlName = "Pickup" Then
            Dim m As Modes = GetMode()
            Dim ctSrc As CTSource = DirectCast(GetSelectedIndex(CT_SOURCE), CTSource)
            ' Neutral voltage polarizing reads the optional current circuits, the other enabled
            ' modes the main ones; CT source _51_2 selects circuit 2 and anything else circuit 1.
            If m = Modes.Neutral_Voltage_Polarizing Then
                If ctSrc = CTSource._51_2 Then
                    ctRatio = Me._conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.OptionalCurrent2)
                Else
                    ctRatio = Me._conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.OptionalCurrent1)
                End If
            ElseIf m <> Modes.Disabled Then
                If ctSrc = CTSource._51_2 Then
                    ctRatio = Me._conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Current2)
                Else
                    ctRatio = Me._conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.Current1)
                End If
            End If
           
        End If

        ' e.Undo is passed on so the same function serves both conversion directions.
        Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, ctRatio, e.Undo)
    End Function

    Private Function PrimaryVoltageConversion(ByVal controlName As String, ByVal e As SpecialConversionEventArgs) As Double
        Dim vtRatio As Double = 1

        If controlName = "_27RGroup_27RThreshold" Then
            vtRatio = Me._conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.Voltage1)
        End If

        Return SettingDisplayFunctions.PrimaryVoltageConversion(e.Value, vtRatio, e.Undo)
    End Function


    Private Function GetMode() As Modes
        Return CType(GetSelectedIndex("Mode"), Modes)
    End Function

    Private Function GetDirectionIndex() As _67Source
        ' Tag, when set, is a comma-separated list of the source value behind each visible item:
        ' with Tag "0" and index 0 the result is _67_1; with "0,1" and index 1 it is _67_2.
        Dim cmbName As String = "DirectionalSource"
        Dim cmb As BaslerComboBoxAndLabel

        Dim dirSource As _67Source
        cmb = DirectCast(View.ControlTable.Item(cmbName), BaslerComboBoxAndLabel)
        If cmb.Tag IsNot Nothing Then
            ' An index of -1 or past the end of the list falls back to _67_1.
            If cmb.SelectedIndex >= 0 And cmb.SelectedIndex < cmb.Tag.ToString.Split(CChar(",")).Length Then
                dirSource = CType(CInt(cmb.Tag.ToString.Split(CChar(","))(cmb.SelectedIndex)), _67Source)
            Else
                'make 0 the default.
                dirSource = _67Source._67_1
            End If
        Else
            ' Without a Tag the list position is taken as the source value directly.
            dirSource = CType(cmb.SelectedIndex, _67Source)
        End If
        Return dirSource
    End Function

    Private Sub RunDirectionalSourceFilter()
        Try

            Dim newStyle As Boolean = BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData.CCValue, App.StyleNumber)

            Dim ctl As Control
            Dim cmb As BaslerComboBoxAndLabel

            Dim sobj As MainLibrary.ScreenObjectCollection.ScreenObjectItem
            ctl = View.ControlTable("DirectionalSource")
            cmb = CType(ctl, BaslerComboBoxAndLabel)

            sobj = App.GetScreenObject(View, ctl, SettingsCollection.SettingCollectionTypeEnum.Settings)

            If sobj IsNot Nothing AndAlso sobj.HasValidSettingItem Then
                ' With one set of CTs the second entry is dropped and Tag "0" records that the
                ' remaining item means source 0.
                If newStyle = False Then
                    cmb.Items.RemoveAt(1)
                    cmb.Tag = "0"
                    cmb.SelectedIndex = 0
                Else
                    ' With several sets of CTs the full list is restored around the current
                    ' source, and the Tag is cleared so positions map directly again.
                    ResetComboBoxItems("DirectionalSource", Convert.ToInt32(GetDirectionIndex()), True)
                    View.ControlTable("DirectionalSource").Tag = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any failure while filtering is logged and the screen carries on.
            Log.Error(ex)
        End Try

    End Sub

    Private Sub UpdateSourceStrings()
        Dim ctl As BaslerComboBoxAndLabel = DirectCast(View.ControlTable(CT_SOURCE), BaslerComboBoxAndLabel)
        ' Items 0 and 1 are renamed in place, so the selected index and its meaning stay the same
        ' across a mode change.
        If GetMode() = Modes.Neutral_Voltage_Polarizing Then
            UpdateComboBoxItem(ctl, 0, "IG1")
            UpdateComboBoxItem(ctl, 1, "IG2")
        Else
            UpdateComboBoxItem(ctl, 0, MLString.ml_string(4225, "CT Circuit 1"))
            UpdateComboBoxItem(ctl, 1, MLString.ml_string(4226, "CT Circuit 2"))
        End If
    End Sub

    Private Sub UpdateComboBoxItem(ByVal ctl As BaslerComboBoxAndLabel, ByVal index As Integer, ByVal value As String)
        ' Indices past the end of the list are skipped instead of added, so a list holding one
        ' item only gets item 0 relabelled.
        If index < ctl.Items.Count Then
            ctl.Items(index) = value
        End If
    End Sub

End Class
