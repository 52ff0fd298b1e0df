' Drives the BE1-11 style-number screen: each combo change is validated, optionally confirmed by
' the user and then followed by category-specific setting changes, and each update of the controls
' recomputes which style options each category may offer. StyleComboIndexChanged calls
' ValidateCboChange, then AskUserToAcceptCboChange, then RunCustomCboChangeRules, and cancels the
' change when either of the first two returns False. ControlsUpdatedSpecialCases narrows the
' option lists from the selected application and App.ActiveCCData.CCValue, between the helper's
' SaveState and RestoreState calls. Two fields carry state between these paths:
' _ignoreIndexChangeCtrl stops nested index changes from the combo already being handled, and
' _ignoreControlsUpdated silences option recomputation while application defaults load.
' _styleHelper is created in GenerateView, so the rule methods depend on that call having run
' first.
Option Strict Off
Imports Basler.IXSATRO.DataLibrary.Settings
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports System.Text
Imports System.Threading
Imports Basler.Utilities
Imports Basler.IXSATRO.ScreenLibrary

Public Class StyleNumberController
    Inherits Basler.IXSATRO.ScreenLibrary.BaseStyleNumberController

    ''' <summary>
    ''' Holds the combo whose index change is being processed, or Nothing when no change is in
    ''' progress; a nested change event from a control with the same Name returns at once, without
    ''' validation.
    ''' </summary>
    Private _ignoreIndexChangeCtrl As Control = Nothing
    ''' <summary>
    ''' Snapshot of the helper's selected styles, replaced at the end of every full pass of
    ''' ControlsUpdatedSpecialCases.
    ''' </summary>
    Private _lastStyles As List(Of BE1_11Style) = New List(Of BE1_11Style)
    ''' <summary>
    ''' Created in GenerateView and read by every rule, validation and refresh method below, so
    ''' those methods need GenerateView to have run first.
    ''' </summary>
    Private _styleHelper As BE1_11BaseStyleNumberControllerHelper
    ''' <summary>
    ''' When False, StyleComboIndexChanged skips both the validation and the confirmation dialogs
    ''' and goes straight to RunCustomCboChangeRules.
    ''' </summary>
    Private _displayMessages As Boolean = True
    ''' <summary>
    ''' True only while ApplicationLoadDefaults runs inside RunCustomCboChangeRules; while it is
    ''' set, ControlsUpdatedSpecialCases returns without touching the option lists.
    ''' </summary>
    Private _ignoreControlsUpdated As Boolean = False

    ''' <summary>
    ''' Builds the view through the base class, then binds a new helper to it.
    ''' </summary>
    Protected Overrides Sub GenerateView()
        MyBase.GenerateView("BE1-11", "Application")
        ' The helper takes Me.View, so it can only be built after MyBase.GenerateView has created
        ' the view; it is also given the two enum types it works with.
        _styleHelper = New BE1_11BaseStyleNumberControllerHelper(Me.View, GetType(BE1_11Style), GetType(BE1_11StyleCategory))
        ' Puts the freshly built view into the helper's default selection state before the screen
        ' loads.
        _styleHelper.SetToDefaults()

    End Sub

    ''' <summary>
    ''' Fixed value the base controller reads; nothing in this class uses it directly.
    ''' </summary>
    Protected Overrides ReadOnly Property StyleNumberFirstIndex() As Integer
        Get
            Return 7
        End Get
    End Property

    ''' <summary>
    ''' Tooltips are refreshed after the base load, so they describe the chart as it stands once
    ''' loading is complete.
    ''' </summary>
    Protected Overrides Sub ViewOnLoad()
        MyBase.ViewOnLoad()

        _styleHelper.RefreshToolTips(StyleChart)
    End Sub


    ''' <summary>
    ''' Handles a style combo change in three stages: validation, user confirmation, then side
    ''' effects. Setting e.Cancel tells the caller to reject the new selection. For example, if the
    ''' user picks a new Application value, the field holds that combo while its defaults load;
    ''' another event from the same combo returns at once, while a change from a different combo is
    ''' handled normally and then puts the Application combo back into the field on exit.
    ''' </summary>
    Protected Overrides Sub StyleComboIndexChanged(ByVal workControl As StyleOptionComboBox, ByVal e As System.ComponentModel.CancelEventArgs)
        ' The value on entry is kept so that a nested call restores the outer call's marker
        ' instead of clearing it.
        Dim previousCtrl As Control = _ignoreIndexChangeCtrl
        Try
            ' The comparison is by Name, so two distinct controls sharing a name would also be
            ' skipped.
            If (_ignoreIndexChangeCtrl IsNot Nothing) Then
                'Ignore if the control is still the one we selected.
                If (_ignoreIndexChangeCtrl.Name = workControl.Name) Then
                    Return
                End If
            End If
            ' Marks this combo as in progress before any dialog or setting change can raise
            ' further index events.
            _ignoreIndexChangeCtrl = workControl

            ' Validation comes before the prompt, so a selection that fails a rule never shows the
            ' confirmation dialog.
            If (_displayMessages) Then
                If (Not ValidateCboChange(workControl)) Then
                    e.Cancel = True
                    Return
                End If

                ' The prompt can still reject a change that passed validation; only a No answer to
                ' a Yes/No prompt gets here with False.
                If (Not AskUserToAcceptCboChange(workControl)) Then
                    e.Cancel = True
                    Return
                End If
            End If

            ' Reached only when neither stage cancelled, or when messages are turned off.
            RunCustomCboChangeRules(workControl)
        Catch ex As Exception
            ' The exception is logged and swallowed; e.Cancel keeps whatever value it had, so a
            ' failure before either cancel leaves the change accepted.
            Log.Error(ex)
        Finally
            ' Restored to its value on entry on every exit path, including the two cancel
            ' returns, so the next change is always handled.
            _ignoreIndexChangeCtrl = previousCtrl
        End Try
    End Sub

    ''' <summary>
    ''' After the base save, the sender is cast with DirectCast, so a sender that is not a
    ''' BaslerComboBox raises InvalidCastException here.
    ''' </summary>
    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As System.EventArgs)
        MyBase.ControlSaved(sender, e)

        RunRefreshRules(DirectCast(sender, BaslerComboBox))
    End Sub

    ''' <summary>
    ''' Refreshes the application tree views after a save of an Option2, PhaseCT, Ethernet or Case
    ''' combo; the four checks are separate Ifs, and controls of any other category trigger no
    ''' refresh.
    ''' </summary>
    Private Sub RunRefreshRules(ByVal workcontrol As BaslerComboBox)
        With _styleHelper
            If (.IsCategory(workcontrol, BE1_11StyleCategory.Option2)) Then
                App.UpdateTreeViews()
            End If

            If (.IsCategory(workcontrol, BE1_11StyleCategory.PhaseCT)) Then
                App.UpdateTreeViews()
            End If

            If (.IsCategory(workcontrol, BE1_11StyleCategory.Ethernet)) Then
                App.UpdateTreeViews()
            End If

            If (.IsCategory(workcontrol, BE1_11StyleCategory.[Case])) Then
                App.UpdateTreeViews()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checks the proposed selection against cross-category rules in four Select Case True blocks.
    ''' Each block runs its first matching category case; Exit Select leaves only that block, so the
    ''' later blocks are still evaluated. Rule failures show an error box and set the result to
    ''' False. The last block shows informational notes only.
    ''' </summary>
    Private Function ValidateCboChange(ByVal workcontrol As BaslerComboBox) As Boolean
        Dim result As Boolean = True
        Dim errorMsg As String = String.Empty
        With _styleHelper
            ' Both captions are fetched once through ml_string and shared by every message box
            ' below.
            Dim errorCaption As String = ml_string(4474, "Selection Error")
            Dim noteCaption As String = ml_string(4475, "Selection Note")

            ' First block: Ethernet, Option2 and Case rules that apply at every CCValue. For
            ' example, choosing Ethernet [3] while RS-485 [D] is selected shows message 4476 and
            ' returns False.
            Select Case True
                Case .IsCategory(workcontrol, BE1_11StyleCategory.Ethernet)
                    If (.IsAnyStyle(workcontrol, BE1_11Style.Ethernet_3_DNP30WithBestNetPlus, BE1_11Style.Ethernet_4_ModbusTCPANDDNP30WithBestNetPlus) And .IsOptionSelected(BE1_11Style.RS485Port_D_DNP30)) Then
                        errorMsg = ml_string(4476, "Ethernet Protocol [3] or [4] and RS-485 Port Protocol [D] cannot be active at the same time")
                        Global.System.Windows.Forms.MessageBox.Show(errorMsg, errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                        Exit Select
                    End If
                    ' The same RS-485 [D] conflict applies to Ethernet [6]; it is reached only
                    ' when the [3]/[4] check above did not fire.
                    If (.IsAnyStyle(workcontrol, BE1_11Style.Ethernet_6_DNPand61850Hidden) And .IsOptionSelected(BE1_11Style.RS485Port_D_DNP30)) Then
                        errorMsg = ml_string(4477, "Ethernet Protocol [6] and RS-485 Port Protocol [D] cannot be active at the same time")
                        Global.System.Windows.Forms.MessageBox.Show(errorMsg, errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                        Exit Select
                    End If
                ' Option2 [C] requires Case [J]. The rule is enforced from both sides: here when
                ' the Option2 combo changes, and in the next case when the Case combo changes.
                Case .IsCategory(workcontrol, BE1_11StyleCategory.Option2)
                    If (.IsAnyOptionSelected(BE1_11Style.Case_H_RackMount, BE1_11Style.Case_P_PanelMount) AndAlso .IsStyle(workcontrol, BE1_11Style.Option2_C_ConformalCoating)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(12669, "To select Option2 [C] the Case must be [J] "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                    End If
                Case .IsCategory(workcontrol, BE1_11StyleCategory.[Case])
                    ' The reverse check: with Option2 [C] selected, any Case other than [J] is
                    ' refused.
                    If (.IsAnyOptionSelected(BE1_11Style.Option2_C_ConformalCoating) AndAlso Not .IsStyle(workcontrol, BE1_11Style.Case_J_VerticalMount)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(12670, "The selected Case is not valid with the selected Option 2 "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                    End If
            End Select
            ' Second block, gated on the configuration value: with CCValue 7 it is skipped
            ' entirely, and with 8 or more its inner rules apply.
            Select Case True
                ' These rules run only when CCValue is 8 or more.
                Case App.ActiveCCData.CCValue >= 8
                    ' Only one of the three inner category cases can match for a given combo.
                    Select Case True
                        Case .IsCategory(workcontrol, BE1_11StyleCategory.Option1)
                            ' Option1 rules run in a fixed order: first the three Case [J]
                            ' requirements for [P], [T] and [U], then the three Phase CT [2]/[6]
                            ' requirements. The first failing rule shows its message and ends the
                            ' block, so the user sees at most one error per change.
                            If (.IsAnyOptionSelected(BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer, BE1_11Style.Application_M_Motor) AndAlso (.IsStyle(workcontrol, BE1_11Style.Option1_P_PhaseDifferential)) And Not .IsOptionSelected(BE1_11Style.Case_J_VerticalMount)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(4478, "To select Option1 [P] the Case must be [J] "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                            ' Option1 [T] needs Case [J] only when the application is Generator;
                            ' other applications pass this check.
                            If (.IsOptionSelected(BE1_11Style.Application_G_Generator) AndAlso (.IsStyle(workcontrol, BE1_11Style.Option1_T_SynchronizerDifferential)) And Not .IsOptionSelected(BE1_11Style.Case_J_VerticalMount)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(4479, "To select Option1 [T] the Case must be [J]"), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                            ' Option1 [U] needs Case [J] only when the application is Motor.
                            If (.IsOptionSelected(BE1_11Style.Application_M_Motor) AndAlso (.IsStyle(workcontrol, BE1_11Style.Option1_U_PhaseDifferentialLossofExcitation_ReverseVarBased)) And Not .IsOptionSelected(BE1_11Style.Case_J_VerticalMount)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(10973, "To select Option1 [U] the Case must be [J]"), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                            ' Phase CT rule for Option1 [P] with Generator, Transformer or Motor:
                            ' the phase CT selection must be [2] or [6].
                            If (.IsAnyOptionSelected(BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer, BE1_11Style.Application_M_Motor) AndAlso (.IsStyle(workcontrol, BE1_11Style.Option1_P_PhaseDifferential)) And Not .IsAnyOptionSelected(BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(4480, "To select Option1 [P] the Phase Current must be [2] or [6] "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)

                                result = False
                                Exit Select
                            End If
                            ' The same Phase CT requirement applies to Option1 [T].
                            If (.IsAnyOptionSelected(BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer, BE1_11Style.Application_M_Motor) AndAlso (.IsStyle(workcontrol, BE1_11Style.Option1_T_SynchronizerDifferential)) And Not .IsAnyOptionSelected(BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(4481, "To select Option1 [T] the Phase Current must be [2] or [6] "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)

                                result = False
                                Exit Select
                            End If
                            ' The same Phase CT requirement applies to Option1 [U], for Motor
                            ' only.
                            If (.IsAnyOptionSelected(BE1_11Style.Application_M_Motor) AndAlso (.IsStyle(workcontrol, BE1_11Style.Option1_U_PhaseDifferentialLossofExcitation_ReverseVarBased)) And Not .IsAnyOptionSelected(BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(10974, "To select Option1 [U] the Phase Current must be [2] or [6] "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                        ' Contact I/O [3] and [4] both require Case [J]; the Case combo enforces
                        ' the reverse below.
                        Case .IsCategory(workcontrol, BE1_11StyleCategory.AlarmContact)
                            If (.IsStyle(workcontrol, BE1_11Style.AlarmContact_3_NormallyOpen10Inputs) And Not .IsOptionSelected(BE1_11Style.Case_J_VerticalMount)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(12942, "To select Contact I/O [3] the Case Option must be [J]"), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                            If (.IsStyle(workcontrol, BE1_11Style.AlarmContact_4_NormallyCLosed10Inputs) And Not .IsOptionSelected(BE1_11Style.Case_J_VerticalMount)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(12941, "To select Contact I/O [4] the Case Option must be [J]"), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                        Case .IsCategory(workcontrol, BE1_11StyleCategory.[Case])
                            ' The Case combo is refused when Generator or Motor is paired with
                            ' Option1 [P] or [T] and the new Case is not [J]. The leading category
                            ' test repeats the case condition, so it is always True here.
                            If (.IsCategory(workcontrol, BE1_11StyleCategory.[Case]) AndAlso .IsAnyOptionSelected(BE1_11Style.Application_G_Generator, BE1_11Style.Application_M_Motor) AndAlso Not .IsStyle(workcontrol, BE1_11Style.Case_J_VerticalMount) And .IsAnyOptionSelected(BE1_11Style.Option1_P_PhaseDifferential, BE1_11Style.Option1_T_SynchronizerDifferential)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(4482, "The selected Case is not valid with the selected Option 1 "), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                            ' Another reverse rule: Contact I/O [3] or [4] already chosen blocks
                            ' every Case except [J].
                            If (.IsAnyOptionSelected(BE1_11Style.AlarmContact_3_NormallyOpen10Inputs, BE1_11Style.AlarmContact_4_NormallyCLosed10Inputs) AndAlso Not .IsStyle(workcontrol, BE1_11Style.Case_J_VerticalMount)) Then
                                Global.System.Windows.Forms.MessageBox.Show(ml_string(12940, "The selected Case is not valid with the selected Contact I/O Option"), errorCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                                result = False
                                Exit Select
                            End If
                        Case Else
                    End Select
                Case Else
            End Select
            ' Third block: Ethernet [5] and [6] must both be paired with RS-485 [N], checked from
            ' whichever of the two combos changed. These boxes use the note caption but still set
            ' the result to False, which rejects the change.
            Select Case True
                Case .IsCategory(workcontrol, BE1_11StyleCategory.Ethernet)
                    If (.IsStyle(workcontrol, BE1_11Style.Ethernet_5_61850) And Not .IsOptionSelected(BE1_11Style.RS485Port_N_None)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(4483, "Ethernet Protocol [5] and RS-485 Protocol [N] must be selected together"), noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                        Exit Select
                    End If
                    If (.IsStyle(workcontrol, BE1_11Style.Ethernet_6_DNPand61850Hidden) And Not .IsOptionSelected(BE1_11Style.RS485Port_N_None)) Then
                        errorMsg = ml_string(4484, "Ethernet Protocol [6] and RS-485 Protocol [N] must be selected together")
                        Global.System.Windows.Forms.MessageBox.Show(errorMsg, noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                        Exit Select
                    End If
                Case .IsCategory(workcontrol, BE1_11StyleCategory.RS485Port)
                    ' For example, with Ethernet [5] selected, picking any RS-485 value other than
                    ' [N] shows message 4483 and returns False.
                    If (Not .IsStyle(workcontrol, BE1_11Style.RS485Port_N_None) And (.IsOptionSelected(BE1_11Style.Ethernet_5_61850))) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(4483, "Ethernet Protocol [5] and RS-485 Protocol [N] must be selected together"), noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                        Exit Select
                    End If
                    If (Not .IsStyle(workcontrol, BE1_11Style.RS485Port_N_None) And (.IsOptionSelected(BE1_11Style.Ethernet_6_DNPand61850Hidden))) Then
                        errorMsg = ml_string(4484, "Ethernet Protocol [6] and RS-485 Protocol [N] must be selected together")
                        Global.System.Windows.Forms.MessageBox.Show(errorMsg, noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Error)
                        result = False
                        Exit Select
                    End If
                Case Else
            End Select
            'Ground Current Option [D] [E] [F] or [G] and Phase Current [2] or [6] should be selected together
            ''#4521
            'Ground Current Option [A] [D] or [F] and Phase Current [5] or [6] should be selected together
            Select Case True
                ' Fourth block: pairing advisories for Phase CT and Ground CT. They use the
                ' Information icon and set the result to True.
                Case .IsCategory(workcontrol, BE1_11StyleCategory.PhaseCT)
                    ' Not binds tighter than And, and And tighter than Or, so the test reads (new
                    ' phase is [5]/[6] and ground is not [A]/[D]/[F]) or (new phase is not [5]/[6]
                    ' and ground is [A]/[D]/[F]); the note shows when exactly one side of the pair
                    ' is present. For example, phase [5] with ground [E] already selected makes
                    ' the first half True and shows note 4486.
                    If (.IsAnyStyle(workcontrol, BE1_11Style.PhaseCT_5_CT15AmpNominalCT2NA, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) And Not .IsAnyOptionSelected(BE1_11Style.GroundCT_A_CT15AmpNominalCT2NA, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal) Or Not .IsAnyStyle(workcontrol, BE1_11Style.PhaseCT_5_CT15AmpNominalCT2NA, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) And .IsAnyOptionSelected(BE1_11Style.GroundCT_A_CT15AmpNominalCT2NA, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(4486, "Note: Ground Current Option [A] [D] or [F] and Phase Current [5] or [6] should be selected together"), noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Information)
                        result = True
                        Exit Select
                    End If
                    ' The second pairing, phase [2]/[6] with ground [D]/[E]/[F]/[G], is checked
                    ' only when the first note did not show, because that note exits the block.
                    If (.IsAnyStyle(workcontrol, BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) And Not .IsAnyOptionSelected(BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal) Or Not .IsAnyStyle(workcontrol, BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) And .IsAnyOptionSelected(BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(4485, "Note: Ground Current Option [D] [E] [F] or [G] and Phase Current [2] or [6] should be selected together"), noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Information)
                        result = True
                        Exit Select
                    End If
                ' The same two pairings, evaluated from the Ground CT side.
                Case .IsCategory(workcontrol, BE1_11StyleCategory.GroundCT)
                    If (.IsAnyStyle(workcontrol, BE1_11Style.GroundCT_A_CT15AmpNominalCT2NA, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal) And Not .IsAnyOptionSelected(BE1_11Style.PhaseCT_5_CT15AmpNominalCT2NA, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) Or Not .IsAnyStyle(workcontrol, BE1_11Style.GroundCT_A_CT15AmpNominalCT2NA, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal) And .IsAnyOptionSelected(BE1_11Style.PhaseCT_5_CT15AmpNominalCT2NA, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(4486, "Note: Ground Current Option [A] [D] or [F] and Phase Current [5] or [6] should be selected together"), noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Information)
                        result = True
                        Exit Select
                    End If
                    If (.IsAnyStyle(workcontrol, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal) And Not .IsAnyOptionSelected(BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal) Or Not .IsAnyStyle(workcontrol, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal) And .IsAnyOptionSelected(BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)) Then
                        Global.System.Windows.Forms.MessageBox.Show(ml_string(4485, "Note: Ground Current Option [D] [E] [F] or [G] and Phase Current [2] or [6] should be selected together"), noteCaption, Global.System.Windows.Forms.MessageBoxButtons.OK, Global.System.Windows.Forms.MessageBoxIcon.Information)
                        result = True
                        Exit Select
                    End If
                Case Else
            End Select
            ' The final value reflects the assignments made in order across all four blocks.
            Return result

        End With
    End Function

    ''' <summary>
    ''' Chooses a warning for the changed category and shows it. A Yes/No prompt answered No returns
    ''' False; an OK-only notice, a Yes, or a category without a message returns True.
    ''' </summary>
    Private Function AskUserToAcceptCboChange(ByVal workControl As BaslerComboBox) As Boolean
        Dim msg As String = String.Empty
        Dim caption As String = String.Empty
        ' Yes/No by default; the RS-485 and the non-61850 Ethernet notices switch to OK, so they
        ' inform the user but cannot veto the change.
        Dim buttons As MessageBoxButtons = MessageBoxButtons.YesNo

        With _styleHelper
            Select Case True 'param that has a string have to call MLString
                Case .IsCategory(workControl, BE1_11StyleCategory.Application)
                    msg = ml_string(4487, "Changing the Application Option will force default settings to be loaded.  Do you want to continue with this change?")
                    caption = ml_string(4488, "Application Option Change")
                Case .IsCategory(workControl, BE1_11StyleCategory.PhaseCT)
                    msg = ml_string(4489, "Changing the Phase CT Option will affect the ranges on current and power protection settings.  Some existing settings may be out of range.  Do you want to continue with this change?")
                    caption = ml_string(4490, "Phase CT Option Change")
                Case .IsCategory(workControl, BE1_11StyleCategory.GroundCT)
                    msg = ml_string(4491, "Changing the Ground CT Option will affect the ranges on current and power protection settings.  Some existing settings may be out of range.  Do you want to continue with this change?")
                    caption = ml_string(4492, "Ground CT Option Change")
                Case .IsCategory(workControl, BE1_11StyleCategory.RS485Port)
                    msg = ml_string(4493, "Changing this style option will affect IXSATROPlus®, Modbus, and DNP over RS485 communications.  Verify these settings are still acceptable.")
                    caption = ml_string(4494, "RS485 Protocol Change")
                    buttons = MessageBoxButtons.OK
                Case .IsCategory(workControl, BE1_11StyleCategory.Ethernet)
                    ' The Ethernet message depends on whether the helper reports Ethernet [5] or
                    ' [6] as selected: if so, the user gets a Yes/No protection-settings warning;
                    ' otherwise an OK-only communications notice.
                    If (.IsOptionSelected(BE1_11Style.Ethernet_5_61850) Or .IsAnyOptionSelected(BE1_11Style.Ethernet_6_DNPand61850Hidden)) Then
                        msg = ml_string(4495, "Changing this style option will affect protection settings.  Do you want to continue with this change?")
                        caption = ml_string(4496, "Ethernet Protocol Change")
                    Else
                        msg = ml_string(4497, "Changing this style option will affect BESTNetPlus, Modbus, and DNP over Ethernet communications.  Verify these settings are still acceptable.")
                        caption = ml_string(4496, "Ethernet Protocol Change")
                        buttons = MessageBoxButtons.OK
                    End If
                ' This prompt applies only when App.ApplicationOption is "T" and the new
                ' Option1 value is not [B].
                Case .IsCategory(workControl, BE1_11StyleCategory.Option1) AndAlso App.ApplicationOption = "T" AndAlso Not .IsStyle(workControl, BE1_11Style.Option1_B_EnhancedTransformer)
                    ' Same condition as the Option1 case in RunCustomCboChangeRules, so this
                    ' prompt comes before the group-monitor settings are reset there.
                    msg = "Changing this option will affect Setting Group Monitor Settings.  Do you want to continue with this change?"
                    caption = "Option 1 Change"
            End Select
        End With

        ' An empty message means no category matched and no dialog is shown.
        If (msg <> String.Empty) Then
            Dim response As Global.System.Windows.Forms.DialogResult = Global.System.Windows.Forms.MessageBox.Show(StyleView, msg, caption, buttons, MessageBoxIcon.Warning)
            ' Only a No answer to a Yes/No dialog is a refusal; OK dialogs cannot return False
            ' here.
            If (buttons = MessageBoxButtons.YesNo AndAlso response = DialogResult.No) Then
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Applies the setting changes that follow an accepted combo change, one category per call,
    ''' chosen by the first matching case.
    ''' </summary>
    Private Sub RunCustomCboChangeRules(ByVal workcontrol As StyleOptionComboBox)
        With _styleHelper
            Select Case True
                Case .IsCategory(workcontrol, BE1_11StyleCategory.Application)
                    ' While ApplicationLoadDefaults runs, ControlsUpdatedSpecialCases returns
                    ' at once. The flag is cleared once ApplicationLoadDefaults returns or throws.
                    _ignoreControlsUpdated = True
                    ' The Finally clears the flag even if ApplicationLoadDefaults throws, so later
                    ' control updates are not silenced for good.
                    Try
                        ApplicationLoadDefaults(workcontrol)
                    Finally
                        _ignoreControlsUpdated = False
                    End Try
                Case .IsCategory(workcontrol, BE1_11StyleCategory.PhaseCT)
                    ' Phase CT [1] or [5] forces Bus1.PhaseCurrSource to "0"; the setting is saved
                    ' only when it is not already "0".
                    If (.IsAnyStyle(workcontrol, BE1_11Style.PhaseCT_1_CT11AmpNominalCT2NA, BE1_11Style.PhaseCT_5_CT15AmpNominalCT2NA) _
                        AndAlso App.GetSettingValue("Bus1.PhaseCurrSource") <> "0") Then
                        App.SaveSetting("Bus1.PhaseCurrSource", "0")
                    End If
                Case .IsCategory(workcontrol, BE1_11StyleCategory.Ethernet)
                    ' Ethernet [5] or [6] triggers the 61850 setting setup and its summary dialog;
                    ' other Ethernet values change no settings here.
                    If (.IsAnyStyle(workcontrol, BE1_11Style.Ethernet_5_61850, BE1_11Style.Ethernet_6_DNPand61850Hidden)) Then
                        UpdateSettingsFor61850()
                    End If
                ' Matches the confirmation condition in AskUserToAcceptCboChange: Transformer
                ' application with any Option1 value except [B].
                Case .IsCategory(workcontrol, BE1_11StyleCategory.Option1) AndAlso App.ApplicationOption = "T" AndAlso Not .IsStyle(workcontrol, BE1_11Style.Option1_B_EnhancedTransformer)

                    DisableSettingGroupMonitorIfRecloser()
                Case Else
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Recomputes the options each category offers from the selected application and CCValue, then
    ''' restores the selection and refreshes the chart. Any exception is logged and the remaining
    ''' steps are skipped.
    ''' </summary>
    Protected Overrides Sub ControlsUpdatedSpecialCases()
        Try
            If (_ignoreControlsUpdated) Then
                Return
            End If

            With _styleHelper
                ' The selection is saved before the option lists are rewritten and restored after
                ' them, so choices that stay valid survive the narrowing.
                .SaveState()
                ' Exactly one application branch runs, chosen in the order Feeder, Interie,
                ' Generator, Transformer, Motor; any other application leaves the lists unchanged
                ' at this step.
                Select Case True
                    Case .IsOptionSelected(BE1_11Style.Application_F_Feeder)
                        .SetAllAvailableOptions(BE1_11StyleCategory.PhaseCT)
                        .SetAllAvailableOptions(BE1_11StyleCategory.GroundCT)
                        .SetAvailableOptions(BE1_11StyleCategory.[Case], BE1_11Style.Case_H_RackMount, BE1_11Style.Case_J_VerticalMount, BE1_11Style.Case_P_PanelMount)
                        .SetAvailableOptions(BE1_11StyleCategory.Option1, BE1_11Style.Option1_N_None, BE1_11Style.Option1_D_DirectionalPower, BE1_11Style.Option1_A_EnhancedFeeder)
                        ' For example, CCValue 2 removes Ground CT [C] for Feeder, while CCValue 3
                        ' or more keeps it.
                        If App.ActiveCCData.CCValue < 3 Then
                            .RemoveOption(BE1_11Style.GroundCT_C_CT10175SAmpSEFCT2NA)
                        Else
                            'Don't remove anything
                        End If
                    Case .IsOptionSelected(BE1_11Style.Application_I_Interie)
                        .SetAllAvailableOptions(BE1_11StyleCategory.PhaseCT)
                        .SetAllAvailableOptions(BE1_11StyleCategory.GroundCT)
                        .SetAllAvailableOptions(BE1_11StyleCategory.[Case])
                        .SetAvailableOptions(BE1_11StyleCategory.Option1, BE1_11Style.Option1_N_None)
                    Case .IsOptionSelected(BE1_11Style.Application_G_Generator)
                        .SetAllAvailableOptions(BE1_11StyleCategory.PhaseCT)
                        .SetAllAvailableOptions(BE1_11StyleCategory.GroundCT)
                        .SetAllAvailableOptions(BE1_11StyleCategory.[Case])
                        .SetAllAvailableOptions(BE1_11StyleCategory.Option1)
                        ' Generator starts from all Option1 values and drops [E], [U], [A] and
                        ' [B].
                        .RemoveOption(BE1_11Style.Option1_E_LossofExcitation_ReverseVarBased)
                        .RemoveOption(BE1_11Style.Option1_U_PhaseDifferentialLossofExcitation_ReverseVarBased)
                        .RemoveOption(BE1_11Style.Option1_A_EnhancedFeeder)
                        .RemoveOption(BE1_11Style.Option1_B_EnhancedTransformer)
                        ' Directional Power [D] is removed for Generator at CCValue 8 or more;
                        ' below 8 it stays only while Case [J] is selected.
                        If (App.ActiveCCData.CCValue >= 8) Then
                            .RemoveOption(BE1_11Style.Option1_D_DirectionalPower)
                        Else
                            If (Not .IsAnyOptionSelected(BE1_11Style.Case_J_VerticalMount)) Then
                                .RemoveOption(BE1_11Style.Option1_D_DirectionalPower)
                            End If
                        End If
                    Case .IsOptionSelected(BE1_11Style.Application_T_Transformer)
                        ' Transformer narrows every category: phase [2]/[6], ground [D] to [G],
                        ' Case [J] only, and Option1 [P] or [B].
                        .SetAvailableOptions(BE1_11StyleCategory.PhaseCT, BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)
                        .SetAvailableOptions(BE1_11StyleCategory.GroundCT, BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal, BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal, BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal, BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal)
                        .SetAvailableOptions(BE1_11StyleCategory.[Case], BE1_11Style.Case_J_VerticalMount)
                        .SetAvailableOptions(BE1_11StyleCategory.Option1, BE1_11Style.Option1_P_PhaseDifferential, BE1_11Style.Option1_B_EnhancedTransformer)
                    Case .IsOptionSelected(BE1_11Style.Application_M_Motor)
                        ' Motor at CCValue 3 or less gets the two listed phase and ground options
                        ' each; from 4 up it gets every phase and ground option but only Case [J].
                        If (App.ActiveCCData.CCValue <= 3) Then
                            .SetAvailableOptions(BE1_11StyleCategory.PhaseCT, BE1_11Style.PhaseCT_1_CT11AmpNominalCT2NA, BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)
                            .SetAvailableOptions(BE1_11StyleCategory.GroundCT, BE1_11Style.GroundCT_A_CT15AmpNominalCT2NA, BE1_11Style.GroundCT_B_CT11AmpNominalCT2NA)
                            .SetAvailableOptions(BE1_11StyleCategory.[Case])
                        Else
                            .SetAllAvailableOptions(BE1_11StyleCategory.PhaseCT)
                            .SetAllAvailableOptions(BE1_11StyleCategory.GroundCT)
                            .SetAvailableOptions(BE1_11StyleCategory.[Case], BE1_11Style.Case_J_VerticalMount)

                        End If
                        ' Option1 [E] and [U] become available for Motor only from CCValue 11;
                        ' below that Motor offers [N] and [P].
                        If (App.ActiveCCData.CCValue >= 11) Then
                            .SetAvailableOptions(BE1_11StyleCategory.Option1, BE1_11Style.Option1_N_None, BE1_11Style.Option1_P_PhaseDifferential, BE1_11Style.Option1_E_LossofExcitation_ReverseVarBased, BE1_11Style.Option1_U_PhaseDifferentialLossofExcitation_ReverseVarBased)
                        Else
                            .SetAvailableOptions(BE1_11StyleCategory.Option1, BE1_11Style.Option1_N_None, BE1_11Style.Option1_P_PhaseDifferential)

                        End If

                End Select

                ' A second pass for CCValue below 8 and any application but Transformer. For
                ' example, Feeder at CCValue 5 first gets every phase CT option, then loses phase
                ' [2]/[6], ground [D] to [G] and Case [J] here. Both parts of the test use And, so
                ' both are always evaluated.
                If (App.ActiveCCData.CCValue < 8 And Not .IsOptionSelected(BE1_11Style.Application_T_Transformer)) Then
                    ' Motor keeps its phase, ground and Case lists from the branch above.
                    If Not (.IsOptionSelected(BE1_11Style.Application_M_Motor)) Then
                        .RemoveOption(BE1_11Style.PhaseCT_2_CT11AmpNominaCT21AmpNominal)
                        .RemoveOption(BE1_11Style.PhaseCT_6_CT15AmpNominalCT25AmpNominal)
                        .RemoveOption(BE1_11Style.GroundCT_D_CT15AmpNominalCT2Nominal)
                        .RemoveOption(BE1_11Style.GroundCT_E_CT11AmpNominalCT21AmpNominal)
                        .RemoveOption(BE1_11Style.GroundCT_F_CT10175SAmpSEFCT25AmpNominal)
                        .RemoveOption(BE1_11Style.GroundCT_G_CT10175SAmpSEFCT21AmpNominal)
                        .RemoveOption(BE1_11Style.Case_J_VerticalMount)
                    End If
                    If (.IsAnyOptionSelected(BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer)) Then
                        .RemoveOption(BE1_11Style.Option1_P_PhaseDifferential)
                    End If
                    ' Synchronizer [S] and [T] are removed for every application that reaches this
                    ' pass.
                    .RemoveOption(BE1_11Style.Option1_S_Synchronizer)
                    .RemoveOption(BE1_11Style.Option1_T_SynchronizerDifferential)
                Else
                    'Do nothing
                End If

                ' The restore comes before SetToDefaults, so the saved selection is reapplied to
                ' the narrowed lists before the helper's default handling runs.
                .RestoreState()
                .SetToDefaults()
                .RefreshToolTips(StyleChart)
                ' Runs after the tooltip refresh so the bold text matches the final selection.
                _styleHelper.BoldSelectedStylePanelText()

                .IgnoreCategoryUpdates(String.Empty)
                ' Taken last, after every removal and restore, so it records the selection the
                ' user now sees.
                _lastStyles = _styleHelper.GetSelectedStyles()
            End With
        Catch ex As Exception
            Log.Error(ex)
        End Try

    End Sub

    ''' <summary>
    ''' When called from a thread other than the view's, the call is marshalled onto the UI thread
    ''' through Invoke; there InvokeRequired is False and the method re-enters and falls through.
    ''' The UI thread then pauses 100 ms before the helper restores its saved state.
    ''' </summary>
    Protected Sub RestoreState()
        If (View.InvokeRequired) Then
            View.Invoke(New MethodInvoker(AddressOf RestoreState))
            Return
        End If

        Thread.Sleep(100)
        _styleHelper.RestoreState()
    End Sub

    ''' <summary>
    ''' Leaves out of printing every control whose Name ends with "_2"; all other controls print.
    ''' </summary>
    Public Overrides Function IsControlPrintable(ctl As Global.System.Windows.Forms.Control) As Boolean
        If (ctl.Name.EndsWith("_2")) Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Loads defaults for a newly chosen application. CChar keeps only the first character of the
    ''' combo text, so text "F" yields 'F', which names the new file and becomes the first
    ''' style-number setting.
    ''' </summary>
    Private Sub ApplicationLoadDefaults(ByVal workControl As BaslerComboBox)
        'Retrieve the Settings File name from the ComboBox.
        Dim value As Char = CChar(workControl.Text)

        App.CreateNewFile(value.ToString)
        App.SaveSetting(Domain.STYLE_NUMBER_NAMES(0), value.ToString())

        ' The full style number is read back after the save, so it includes the new application
        ' character.
        Dim filename As Char() = App.GetSettingValue("StyleNumber.StyleNumber").ToCharArray()

        ' When a device is connected, the user style number is left unchanged.
        If Not App.IsConnected Then
            ' if the application style number is being changed automatically
            ' only update the offline style number
            App.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.User) = New String(filename)
        End If

        ' ViewActive is cleared for the duration of the screen refresh and set again afterwards;
        ' the tree views are updated last, after the new settings are on screen.
        ViewActive = False
        App.RefreshActiveSettingsScreen(True, False)
        ViewActive = True
        App.UpdateTreeViews()
    End Sub

    ''' <summary>
    ''' Sets up the settings for the 61850 protocol and displays a message box that lists the settings that were affected.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateSettingsFor61850()
        ' CustomAppRules is cast directly to AppRules; its builder lists the changed settings, and
        ' an empty builder means nothing changed.
        Dim message As StringBuilder = DirectCast(App.CustomAppRules, AppRules).SetupSettingsFor61850()

        If message.Length > 0 Then
            CustomMessageBoxController.ShowMessage(View, ml_string(4498, "These are the settings that were affected."), message.ToString(), ml_string(4238, "Settings Changed"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, False, True)
        Else
            CustomMessageBoxController.ShowMessage(View, ml_string(4499, "No settings were changed"), "", "IXSATROPlus®", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Resets the three setting-group monitor settings to "0" when their value is from 1 to 4. For
    ''' example, SG2 holding 3 is saved as "0" and its key is listed; values 0 or 5 are left
    ''' untouched. CInt throws on a non-numeric value, and the exception reaches the handler in
    ''' StyleComboIndexChanged.
    ''' </summary>
    Private Sub DisableSettingGroupMonitorIfRecloser()
        'Check Setting Group Monitor settings for 1-4 reclose options and set to disabled if found
        Dim KeyToBeChecked() As String = {"SettingsGroup.SG1Monitor_Setting", "SettingsGroup.SG2Monitor_Setting", "SettingsGroup.SG3Monitor_Setting"}
        Dim message As StringBuilder = New StringBuilder

        For Each key As String In KeyToBeChecked
            Dim value As Integer = CInt(App.GetSettingValue(key))

            If (value > 0) AndAlso (value <= 4) Then
                message.AppendLine(key)
                App.SaveSetting(key, "0")
            End If
        Next

        ' The summary dialog appears only when at least one key was reset.
        If message.Length > 0 Then
            CustomMessageBoxController.ShowMessage(View, ml_string(4498, "These are the settings that were affected."), message.ToString(), ml_string(4238, "Settings Changed"), Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information, False, True)
        End If
    End Sub
End Class
