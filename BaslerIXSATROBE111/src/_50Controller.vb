' Extends the base _50Controller with CT source and directional-source handling. Mode drives the
' Source labels, the unit display and which CT ratio converts Pickup to primary units. Directional
' source is offered only when the style has multiple CT sets and Direction is not at index 2.
' Without multiple CT sets, RunDirectionalSourceFilter cuts the list to one entry and records its
' value in Tag, which GetDirectionIndex reads back. Both Mode changes and controls updates re-run
' the label and enable logic.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary.SettingsCollection
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary

Public Class _50Controller
    Inherits ScreenLibrary._50Controller

#Region "Enumerations"

    Private Const CT_SOURCE As String = "Source"

    ''' <summary>
    ''' The screens that have direction control have a mapping between a selected item and the value sent to the relay.
    ''' </summary>
    ''' <remarks>
    ''' This only works because the items have a parallel entry in the choices part of the setting collection
    ''' </remarks>
    Protected Enum _67Source
        _67_1
        _67_2
    End Enum

#End Region 'Enumerations

#Region "Properties"

    ''' <summary>
    ''' Tells the base class that this screen has a Source control.
    ''' </summary>
    Protected Overrides ReadOnly Property HasCTSourceControl() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region 'Properties

#Region "Methods"

    Private _conversionApp As IConversionHelpers

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub ModeChanged()
        MyBase.ModeChanged()
        UpdateSourceStrings()
        DisableDirectionSource()
    End Sub

    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        ' Both disabled modes hide the alternate box. _50Disabled2 also clears the unit format,
        ' while _50Disabled keeps the secondary format.
        Dim mode = GetMode()
        Select Case mode
            Case Modes._50Disabled, Modes._50Disabled2
                ctl.ShowAltUnitTextBox = False
                If mode = Modes._50Disabled2 Then
                    ctl.UnitFormat = String.Empty
                Else
                    ctl.UnitFormat = ProgramData.SecondaryUnitFormat
                End If
            Case Else
                ctl.ShowAltUnitTextBox = True
                ctl.UnitFormat = ProgramData.SecondaryUnitFormat
        End Select
    End Sub

    Protected Overrides Sub UpdateCTSourceSelection()
        ' Only _50Disabled forces Source off; other modes follow the CT-set check of the style
        ' chart.
        If GetMode() = Modes._50Disabled Then
            SetEnabled(CT_SOURCE, False)
        ElseIf BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingCollectionTypeEnum.Active).CCValue,
                                                          App.StyleNumber(SettingCollectionTypeEnum.Active)) Then
            SetEnabled(CT_SOURCE, True)
        Else
            SetEnabled(CT_SOURCE, False)
        End If
    End Sub

    Protected Overrides Sub UpdateDirectionalControl()
        ' Option "M" disables Direction. Other options leave its state unchanged here.
        If App.ApplicationOption(SettingCollectionTypeEnum.Active) = "M" Then
            SetEnabled("Direction", False)
        End If
    End Sub

    Private Sub _50Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
        ' A Direction change re-evaluates whether DirectionSource is enabled.
        AddRule("Direction", AddressOf DisableDirectionSource)
    End Sub

    Private Sub _50Controller_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        UpdateSourceStrings()
        DisableDirectionSource()
        RunDirectionalSourceFilter()
    End Sub

    Private Sub DisableDirectionSource()
        ' AndAlso skips the style-chart lookup when Direction index is 2, which disables
        ' DirectionSource.
        SetEnabled("DirectionSource",
                   GetSelectedIndex("Direction") <> 2 _
                       AndAlso BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingCollectionTypeEnum.Active).CCValue,
                                                                      App.StyleNumber(SettingCollectionTypeEnum.Active)))
    End Sub

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit("Pickup",
                                  AddressOf PrimaryCurrentConversion,
                                  ProgramData.SecondaryUnitFormat,
                                  ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Displays the Secondary value for the control as the Primary unit.
    ''' </summary>
    Private Function PrimaryCurrentConversion(controlName As String, e As SpecialConversionEventArgs) As Double
        Dim primaryRatio As Double = 1.0
        ' Pickup takes its ratio from the mode and the Source selection. In _50DT_UG, the CT2
        ' selection uses ground CT IGT2 and any other uses IGT1. In _50Disabled the ratio is 1.
        ' Every other mode uses IB for CT2 and IA otherwise. Other control names convert with a
        ' ratio of 1.
        Dim currInMode = GetMode()
        If Not currInMode = Modes._50Disabled2 Then
            If controlName = "Pickup" Then
                Dim selectedCTSource = CType(GetSelectedIndex(CT_SOURCE), CTSource)
                If currInMode = Modes._50DT_UG Then
                    If selectedCTSource = CTSource.CT2 Then
                        primaryRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IGT2)
                    Else
                        primaryRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IGT1)
                    End If
                ElseIf currInMode = Modes._50Disabled Then
                    primaryRatio = 1
                Else
                    If selectedCTSource = CTSource.CT2 Then
                        primaryRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IB)
                    Else
                        primaryRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IA)
                    End If
                End If
            End If
            Return SettingDisplayFunctions.PrimaryCurrentConversion(e.Value, primaryRatio, e.Undo)
        End If
    End Function

    Private Function GetMode() As Modes
        Return CType(GetSelectedIndex("Mode"), Modes)
    End Function

    Private Function GetDirectionIndex() As _67Source
        Dim directionToReturn As _67Source
        ' Same Tag mapping as for Mode: with Tag "0", position 0 gives _67_1, and any out-of-range
        ' selection also gives _67_1. Without a Tag, the list position is the value.
        Dim CBAL As BaslerComboBoxAndLabel = DirectCast(View.ControlTable("DirectionSource"), BaslerComboBoxAndLabel)

        If CBAL.Tag IsNot Nothing Then
            If CBAL.SelectedIndex >= 0 And CBAL.SelectedIndex < CBAL.Tag.ToString.Split(","c).Length Then
                directionToReturn = CType(CInt(CBAL.Tag.ToString.Split(","c)(CBAL.SelectedIndex)), _67Source)
            Else
                directionToReturn = _67Source._67_1
            End If
        Else
            directionToReturn = CType(CBAL.SelectedIndex, _67Source)
        End If

        Return directionToReturn
    End Function

    Private Sub RunDirectionalSourceFilter()
        Try
            Dim hasComplexCTConfig As Boolean
            hasComplexCTConfig = BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData(SettingCollectionTypeEnum.Active).CCValue,
                                                                            App.StyleNumber(SettingCollectionTypeEnum.Active))

            Dim ctrl = View.ControlTable("DirectionSource")
            Dim cbal = DirectCast(ctrl, BaslerComboBoxAndLabel)
            Dim screenObj = App.GetScreenObject(View, ctrl, SettingCollectionTypeEnum.Active)
            If screenObj IsNot Nothing AndAlso screenObj.HasValidSettingItem Then
                ' A single CT set leaves only the first entry. Tag "0" maps it to _67_1, and it is
                ' selected.
                If Not hasComplexCTConfig Then
                    cbal.Items.RemoveAt(1)
                    cbal.Tag = "0"
                    cbal.SelectedIndex = 0
                Else
                    ' GetDirectionIndex runs before Tag is cleared, so the filtered selection is
                    ' translated first.
                    ResetComboBoxItems("DirectionSource",
                                       Convert.ToInt32(CInt(GetDirectionIndex())), True)
                    View.ControlTable("DirectionSource").Tag = Nothing
                End If
            End If
        Catch ex As Exception
            Log.Error(ex)
        End Try
    End Sub

    Private Sub UpdateSourceStrings()
        Dim cbal = DirectCast(View.ControlTable(CT_SOURCE), BaslerComboBoxAndLabel)
        ' Ground-unit mode relabels the two Source entries as ground inputs. Other modes use the
        ' localized CT circuit names.
        If GetMode() = Modes._50DT_UG Then
            UpdateComboBoxItem(cbal, 0, "IG1")
            UpdateComboBoxItem(cbal, 1, "IG2")
        Else
            UpdateComboBoxItem(cbal, 0, ml_string(4225, "CT Circuit 1"))
            UpdateComboBoxItem(cbal, 1, ml_string(4226, "CT Circuit 2"))
        End If
    End Sub

    Private Sub UpdateComboBoxItem(ctl As BaslerComboBoxAndLabel, ByVal index As Integer, ByVal value As String)
        ' Indexes at or beyond the item count are ignored, so a shorter list is left as it is.
        If index < ctl.Items.Count Then
            ctl.Items(index) = value
        End If
    End Sub

#End Region 'Methods

End Class
