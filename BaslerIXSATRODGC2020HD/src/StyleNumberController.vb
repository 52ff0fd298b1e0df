Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.Utilities
'*********************************************************************************************************
'* The StyleNumberController is a specialized controller for handling the Style Number on all IXSATRO
'* Devices.  There is a lot of infrastructure built into the ScreenLibrary to ease handling of Style 
'* Settings.
'*
'* I have added in this OverRiding Comment to help you concentrate on the infrastructure that was built to
'* handle Device specific stuff here in this file rather than wade through all of the generic code in the
'* BaseStyleNumberController in the ScreenLibrary.
'* 
'*********************************************************************************************************
Public Class StyleNumberController
    Inherits BaseStyleNumberController

    Private _styleHelper As StyleNumberHelper


    ''' <summary>
    ''' Overriden to create the layout
    ''' </summary>
    ''' <remarks>Only called once</remarks>
    Protected Overrides Sub GenerateView()
        MyBase.GenerateView()

        ' This must follow MyBase.GenerateView because the helper is built from View. It maps the
        ' style option enum and the style part enum onto those controls.
        _styleHelper = New StyleNumberHelper(View, GetType(IDGC2020HD.DGC_2020HD_Style), GetType(IDGC2020HD.StyleNumberPart))

        'Set the controls to default
        _styleHelper.SetToDefaults()


    End Sub

    Protected Overrides Sub ViewOnLoad()
        MyBase.ViewOnLoad()
        ' The base load runs first, then the chart tooltips are refreshed from the helper.
        _styleHelper.RefreshToolTips(StyleChart)
    End Sub

    Protected Overrides ReadOnly Property StyleNumberFirstIndex() As Integer
        Get
            Return 11
        End Get
    End Property

    ''' <summary>
    ''' This routine allows dynamic checking of specific style options after Controls have
    '''  been updated.
    ''' </summary>
    Protected Overrides Sub ControlsUpdatedSpecialCases()
        '------------------------------------------------------------------------------------
        'This is a long and complicated bit of code if you break it down, so bear with it.
        'It seems complicated because there are a lot of options, but each and every
        '  Style Number character MUST be handled.  Let me explain each step...

        '************************************************************************************
        'The _styleHelper variable is defined at the top of this class, it is the main
        '  component for dealing with Style Number.  After the Style Number Layout is
        '  added to the screen, the helper object has all the information it needs to 
        '  build and track the Style Number.
        With _styleHelper
            '************************************************************************************
            'Most style options are available all the time, but if you need specific
            '  style options to be available or unavailable you would call the methods 
            '  similar to the ones below to remove them here.
            ' 
            .SaveState()    'Save initial set of available options.
            ' Every part is reset to its full option list before the removals below. That way an
            ' option removed at a lower CCValue returns after connecting to a device with a higher
            ' one.
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.FirstIndex)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.LCD)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.GenProtection)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.AutoSync)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.EthernetType)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.AVR)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.LoadAnticipation)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.TerminalType)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.BusInputs)
            .SetAllAvailableOptions(IDGC2020HD.StyleNumberPart.Senders)

            '===================================================================================
            ' Example: Screen Enable Disable
            '           If CCValue < 3 Then Remove "D" option from the list
            '           If CCValue < 5 Then Remove "T" option from the list etc...

            If App.ActiveCCData.CCValue < 3 Then
                ' Differential protection is offered only from CCValue 3 upward.
                .RemoveOption(IDGC2020HD.DGC_2020HD_Style.GenProtection_D_Enhanced_Plus_Differential)
            End If
            If App.ActiveCCData.CCValue < 5 Then
                ' The touch screen is offered only from CCValue 5 upward.
                .RemoveOption(IDGC2020HD.DGC_2020HD_Style.LCD_T_Touch_Screen)
            End If
            If App.ActiveCCData.CCValue < 8 Then
                ' The rear mount and DIN rail screens both need CCValue 8 or above.
                .RemoveOption(IDGC2020HD.DGC_2020HD_Style.LCD_P_Rear_Mount_Screen)
                .RemoveOption(IDGC2020HD.DGC_2020HD_Style.LCD_R_Din_Rail_Screen)
            End If
            ' This pairs with SaveState above; all option changes for this pass sit between the
            ' two calls.
            .RestoreState()
            .RefreshToolTips(StyleChart)

        End With

        'Finally after ALL of this processing is completed, we need to call various routine
        '  to redraw and finalize the version number and redraw the indicator control and
        '  finally call the base class processing method for final processing.

        MyBase.RedrawStyleNumber()

        ' The base processing runs last, after the style number has been redrawn.
        MyBase.ControlsUpdatedSpecialCases()


    End Sub


    Protected Overrides Function IsStyleOptionVisible(styleOption As String) As Boolean
        Select Case styleOption
            Case "AVR"
                ' AVR and LoadAnticipation never show together. For example, CCValue 5 shows AVR
                ' only, and CCValue 6 shows LoadAnticipation only.
                Return (App.ActiveCCData.CCValue < 6)
            Case "LoadAnticipation"
                Return (App.ActiveCCData.CCValue >= 6)
        End Select

        Return MyBase.IsStyleOptionVisible(styleOption)
    End Function

    Protected Overrides Sub StyleComboIndexChanged(ByVal workControl As StyleOptionComboBox, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Dim showMessage = False
            ' Each ml_string call takes a text id and the English text to use with it.
            Dim changeMessage = MLString.ml_string(13404, "Changing this style option will affect the following settings.  Verify these settings are still acceptable.")
            Dim settingMessage = String.Empty
            Dim headerMessage = String.Empty
            ' This is always OKCancel here, so the check further down always lets Cancel veto the
            ' change.
            Dim button = MessageBoxButtons.OKCancel

            Select Case workControl.OptionName
                Case "GenProtection"
                    settingMessage = MLString.ml_string(15072, "Current Imbalance (46)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(2696, "Phase Imbalance (47)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13405, "Overcurrent (51)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(17227, "Loss of Mains (78)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(11291, "Frequency Protection (81)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13408, "Phase Differential (87G)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13409, "Neutral Differential (87N)")
                    headerMessage = MLString.ml_string(1269, "Generator Protection Change")
                    showMessage = True

                Case "AutoSync"
                    settingMessage = MLString.ml_string(277, "Synchronizer")
                    headerMessage = MLString.ml_string(1271, "Automatic Synchronizer Change")
                    showMessage = True

                Case "CT"
                    ' A CT change opens the rated data editor at once with the new index and shows
                    ' no warning box.
                    OpenRatedDataView(DirectCast(workControl, BaslerComboBox).SelectedIndex)

                Case "Senders"
                    ' Validation runs before the warning box is shown, so it still runs if the
                    ' user then cancels.
                    SystemSettingsController.ValidateStyleChange(App, CType(DirectCast(workControl, BaslerComboBox).SelectedIndex, IDGC2020HD.Senders))
                    settingMessage = MLString.ml_string(13410, "Coolant Temperature Sender")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13411, "Oil Pressure Sender")
                    headerMessage = MLString.ml_string(11423, "Senders Style Change")
                    showMessage = True

                Case "BusInputs"
                    settingMessage = MLString.ml_string(5039, "Rated Data")
                    settingMessage &= Environment.NewLine & MLString.ml_string(9654, "Bus 2 Condition Detection")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13408, "Phase Differential (87G)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13409, "Neutral Differential (87N)")
                    settingMessage &= Environment.NewLine & MLString.ml_string(13412, "All Generator Protection")
                    headerMessage = MLString.ml_string(11426, "Bus Inputs Style Change")
                    showMessage = True

            End Select

            If showMessage Then
                Dim result = CustomMessageBoxController.ShowMessage(View, changeMessage, settingMessage, headerMessage, button, MessageBoxIcon.Exclamation, False, True)
                ' Cancel flags the combo change as cancelled. A confirmed change is logged
                ' together with the list of affected settings.
                If button = MessageBoxButtons.OKCancel AndAlso result = DialogResult.Cancel Then
                    e.Cancel = True
                Else
                    Log.VerboseFormat("{0}{1}{2}", changeMessage, Environment.NewLine, settingMessage)
                End If
            End If

        Catch ex As Exception
            ' An exception is only logged, and e.Cancel is left as it was.
            Log.Error(ex)
        End Try



    End Sub

    Private Sub OpenRatedDataView(newCtIndex As Integer)
        ' ViewActive stays false while the dialog is open and the controls refresh, and is set
        ' back to true afterwards.
        ViewActive = False
        'open the view immediately, since it doesn't need the current CC value
        Dim ratedDataController As New RatedDataEditorController()
        ratedDataController.ShowDialog(App, newCtIndex)
        UpdateViewControls()
        ViewActive = True
    End Sub
End Class
