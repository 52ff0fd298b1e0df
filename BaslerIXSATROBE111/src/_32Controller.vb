' Adds device-specific behavior to the base _32Controller. Once the generated controls exist, it
' registers a primary-unit conversion for Pickup and ties Mode changes to the OverUnder enable
' state. On every controls update it re-applies that state and filters the Mode list by the bus PT
' connection. When the list is filtered, the Mode combo box's Tag holds the mapping from list
' positions to mode values: RunPTConnectionFilter writes and clears it, and GetModeIndex reads it.
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Public Class _32Controller
    Inherits ScreenLibrary._32Controller

    Private _conversionApp As IConversionHelpers

#Region "Enumerations"

    Private Enum PhasePTConnection
        _3WD = 7
    End Enum

    Private Enum CTSource
        CT1
        CT2
    End Enum


#End Region 'Enumerations

#Region "Methods"

    Protected Overrides Sub Initialize(app As MainLibrary.IApplication, viewNameSuffix As String, viewText As String)
        ' Kept as the conversion-helper view of the application object and set before the base
        ' initialization, so PrimaryPowerConversion has it whenever conversions run.
        _conversionApp = app
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

    Protected Overrides Sub RefreshAltNumericControl(ctl As NumericTextBoxAndLabel)
        ' The alternate-unit box shows for any Mode selection except the first list entry.
        If Not GetSelectedIndex("Mode") = 0 Then
            ctl.ShowAltUnitTextBox = True
        Else
            ctl.ShowAltUnitTextBox = False
        End If
    End Sub

    Private Sub _32Controller_AutoGenControlsAdded() Handles MyBase.AutoGenControlsAdded
        InitPrimaryConversions()
        AddRule("Mode", AddressOf DisableOverUnder)
    End Sub

    Private Sub _32Controller_ControlsUpdated(initializedState As Boolean) Handles MyBase.ControlsUpdated
        DisableOverUnder()
        RunPTConnectionFilter()
    End Sub

    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' Under application option "F", a style-number message is shown with the device name; any
        ' other option uses the base message.
        If App.ApplicationOption(SettingsCollection.SettingCollectionTypeEnum.Active) = "F" Then
            Dim Message As String = ml_string(4185, "This function is currently disabled by the current style number.")
            View.ShowFunctionDisabledMessage(Message, App.ProgramData.DeviceName, True)
        Else
            MyBase.DisplayFunctionDisabledMessage()
        End If
    End Sub

    Protected Overloads Overrides Function _
        GetModeIndex() As Basler.IXSATRO.ScreenLibrary._32Controller._32Mode

        Dim modeIndex As _32Mode
        ' A filtered list stores comma-separated mode values in Tag, parallel to its items. For
        ' example, Tag "0,4" with SelectedIndex 1 gives mode 4. A selection of -1, or one past the
        ' Tag entries, gives mode 0.
        Dim CBAL As BaslerComboBoxAndLabel = DirectCast(View.ControlTable("Mode"), BaslerComboBoxAndLabel)

        If CBAL.Tag IsNot Nothing Then
            If CBAL.SelectedIndex >= 0 And CBAL.SelectedIndex < CBAL.Tag.ToString.Split(","c).Length Then
                modeIndex = CType(CInt(CBAL.Tag.ToString.Split(","c)(CBAL.SelectedIndex)), _32Mode)
            Else
                modeIndex = CType(0, _32Mode)
            End If
        Else
            modeIndex = MyBase.GetModeIndex
        End If

        Return modeIndex
    End Function

    Private Sub InitPrimaryConversions()
        AddSpecialAltDisplayUnit("Pickup",
            AddressOf PrimaryPowerConversion,
            ProgramData.SecondaryUnitFormat,
            ProgramData.PrimaryUnitFormat)
    End Sub

    ''' <summary>
    ''' Displays the Secondary value for the control as the Primary unit.
    ''' </summary>
    Private Function PrimaryPowerConversion(controlName As String, _
                                            e As SpecialConversionEventArgs) As Double

        Dim primaryCTRatio = 1.0
        Dim primaryVTRatio = 1.0
        ' Only Pickup gets real ratios; any other control name converts with CT and VT ratios of
        ' 1. The CT is IB when Bus1.PhaseCurrSource is 1 and IA for any other value.
        If controlName = "Pickup" Then
            If Convert.ToInt32(App.GetSettingValue("Bus1.PhaseCurrSource")) = 1 Then
                primaryCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IB)
            Else
                primaryCTRatio = _conversionApp.GetCTRatio(IConversionHelpers.CTCircuit.IA)
            End If
            primaryVTRatio = _conversionApp.GetVTRatio(IConversionHelpers.VTCircuit.VT1A)
        End If

        Return SettingDisplayFunctions.PrimaryPowerConversion(e.Value, _
                                                              primaryCTRatio, primaryVTRatio, _
                                                              e.Undo)
    End Function

    Private Sub DisableOverUnder()
        ' OverUnder is enabled only for a style without 61850 and a Mode other than the first
        ' entry.
        SetEnabled("OverUnder",
                   (Not BE1_11StyleChartRules.Is61850Enabled(App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.Active))) _
                    And GetSelectedIndex("Mode") <> 0)
    End Sub

    Private Sub RunPTConnectionFilter()
        Try
            Dim ptConnection = CInt(App.GetSettingValue("ThreePhaseBus1.PtConnection"))
            Dim modeControl = View.ControlTable("Mode")
            Dim modeCBAL = DirectCast(modeControl, BaslerComboBoxAndLabel)

            Dim screenObj = App.GetScreenObject(View, modeControl, SettingsCollection.SettingCollectionTypeEnum.Active)
            If screenObj IsNot Nothing AndAlso screenObj.HasValidSettingItem Then
                If ptConnection = PhasePTConnection._3WD Then
                    ' The mode is read before Tag is rewritten, so it is translated through the
                    ' old list's mapping.
                    Dim modeIndex = CInt(GetModeIndex())
                    ' Removing indexes 3, 2, 1 in that order keeps each next index valid.
                    ' Afterwards Tag "0,4" maps list positions 0 and 1 to mode values 0 and 4.
                    modeCBAL.Items.RemoveAt(3)
                    modeCBAL.Items.RemoveAt(2)
                    modeCBAL.Items.RemoveAt(1)
                    modeCBAL.Tag = "0,4"
                    ' Only Disable and Total remain; any other previous mode falls back to the
                    ' first entry.
                    Select Case modeIndex
                        Case _32Mode.Disable
                            modeCBAL.SelectedIndex = 0
                        Case _32Mode.Total
                            modeCBAL.SelectedIndex = 1
                        Case Else
                            modeCBAL.SelectedIndex = 0
                    End Select
                Else
                    Dim modeIndex = CInt(GetModeIndex())
                    ' The mode passed on is the translated one. Clearing Tag afterwards makes
                    ' GetModeIndex use the base mapping again.
                    ResetComboBoxItems("Mode", modeIndex, True)
                    View.ControlTable("Mode").Tag = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as RemoveAt on a list with fewer than four items, is only
            ' logged.
            Log.Error(ex)
        End Try
    End Sub


#End Region 'Methods

End Class
