Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.BE1_11Styles
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.LogicLibrary2
Imports System.Windows.Forms

''' <summary>
''' Controller logic for the CTVT screens.  
''' </summary>
Public Class CTVTController
    Inherits BaseSettingsController

#Region "Declarations"

    Private _67NRules As _67NRules
    Private Const UI27RMODE As String = "PhaseVT27RMode"
    Private Const UI27_59MODE As String = "PhaseVT27_59Mode"
    Private Const UIBUSCTGROUP As String = "Bus"
    Private Const UIBUSCTSELECTION As String = "BusCTSource"
    Private Const UICTCIRCUIT2GROUP As String = "CT2"
    Private Const UICT1TAP As String = "CT1Tap"
    Private Const UICT2TAP As String = "CT2Tap"
    Private Const UIPHASEVTCONNECTION As String = "PhaseVTConnection"
    Private Const UICT1CONTROL As String = "CT1Connection"
    Private Const UICT2CONTROL As String = "CT2Connection"
    Private _fdApp As IFunctionDisabledApp
#End Region

#Region " Public Methods "
    Protected Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)

        ' UpdateBusCTSelectionLabel reads _fdApp, so it must be set before any handler runs.
        ' The cast throws if app does not implement IFunctionDisabledApp.
        _67NRules = New _67NRules(app)
        _fdApp = CType(app, IFunctionDisabledApp)

        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region ' Public Methods

#Region " Private Event Handlers "
    ''' <summary>
    ''' Rule to run when the controls are updated (check the style)
    ''' and the setting was selected in the TreeView.
    ''' </summary>
    ''' <param name="initializedState">
    ''' True = The view was selected in the view tree.
    ''' <para />
    ''' False = The views were initialized after a view was actually selected in the view tree.
    ''' </param>
    ''' <remarks>
    ''' Any rules added here must check for ViewActive = True before making changes to the view.
    ''' </remarks>        
    Private Sub Controller_ControlsUpdated(ByVal initializedState As Boolean) Handles MyBase.ControlsUpdated

        ' When the function is disabled, no screen rules run and the controls keep their
        ' current state.
        If Not FunctionDisabled Then
            'IsActivated function is not checked, because we assume the user always want to see
            ' the CTVT view

            Me.RunScreenRules()
        End If
    End Sub

    Protected Overrides Sub ControlSaved(ByVal sender As Object, ByVal e As EventArgs)
        ' Changes made while the view is inactive are ignored. This also stops the screen
        ' rules from calling themselves when they set combos from code.
        If Not Me.ViewActive Then
            Exit Sub
        End If

        ' Rules to run when a control on the screen changes
        Me.RunScreenRules()

        ' Update 67N Zero Sequence Mode
        If CType(sender, Control).Name = CTVTController.UIPHASEVTCONNECTION _
            AndAlso Not FDApp.IsFunctionDisabledbyStyle(FunctionListEnum._67NIT) Then
            _67NRules.UpdateZeroSequenceMode(Me.View, IsPhaseConnection_4Wire())
        End If
    End Sub
#End Region ' Private Event Handlers

#Region " Private Methods "

    Private Enum TapPickupAttribute
        _5A
        _1A
    End Enum

    ''' <summary>
    ''' Rules that have to be run when a variable changes
    ''' </summary>
    Private Sub RunScreenRules()
        ' Configurations with a CCValue below 8 use the older rule set. The bus CT label is
        ' updated after either set runs.
        If Me.App.ActiveCCData().CCValue < 8 Then
            RunScreenRulesPriorToV8()
        Else
            RunScreenRulesV8Plus()
        End If
        UpdateBusCTSelectionLabel()
    End Sub

    Private Sub RunScreenRulesV8Plus()
        ' Phase VT Connection
        Me.View.ControlTable(UI27RMODE).Enabled = IsPhaseConnection_4Wire()
        Me.View.ControlTable(UI27_59MODE).Enabled = IsPhaseConnection_4Wire()
        If IsPhaseConnection_3Wire() Then
            ' The 32 mode rule is run only for the 3-wire connection (index 6).
            CType(App.CustomAppRules, AppRules).RunPTConnection32ModeRule()
        End If

        Dim enable3Ctrl As Boolean
        If Not IsPhaseConnection_4Wire() Then
            ' For all other than Phase VT connection of 4 Wire, 
            ' set the 27/59 mode to the same as 27R mode
            Dim wasActive As Boolean = ViewActive
            ViewActive = False
            ' Phase VT choices 3, 4 and 5 (the an+bn+cn group) map to mode index 0, and every
            ' other non-4-wire choice maps to 1. Both the 27/59 mode and the 27R mode get the
            ' same index, on screen and in the saved settings.
            Dim index As Integer = If(IsPhaseConnection_AN_BN_CN, 0, 1)

            CType(Me.View.ControlTable(UI27_59MODE), BaslerComboBoxAndLabel).SelectedIndex = index
            Me.App.SaveSetting("System_Configure.PHASE-TO_PHASE2759", index.ToString())

            CType(Me.View.ControlTable(UI27RMODE), BaslerComboBoxAndLabel).SelectedIndex = index
            Me.App.SaveSetting("System_Configure.PHASE-TO_PHASE27R", index.ToString())
            ViewActive = wasActive
        End If


        ' Multiple sets of CTs
        Dim hasMultipleSets As Boolean = BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData().CCValue, Me.App.StyleNumber())
        ' CT circuit 2 and the bus CT group are enabled or disabled together.
        Me.View.ControlTable(UICTCIRCUIT2GROUP).Enabled = hasMultipleSets
        Me.View.ControlTable(UIBUSCTGROUP).Enabled = hasMultipleSets

        ' Motor CT1 Tap & CT 2 Tap
        enable3Ctrl = StyleParser.IsStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_M_Motor) AndAlso _
                      StyleParser.IsStyleSelected(Me.App.StyleNumber(), BE1_11Style.Option1_P_PhaseDifferential)
        ' The tap controls are enabled only for a motor style that also has phase
        ' differential. They are still visible for any motor style.
        Me.View.ControlTable(UICT1TAP).Enabled = enable3Ctrl
        Me.View.ControlTable(UICT2TAP).Enabled = enable3Ctrl

        ' Make 'Motor sets of CTs' visible at Motor application
        Me.View.ControlTable(UICT1TAP).Visible = StyleParser.IsStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_M_Motor)
        Me.View.ControlTable(UICT2TAP).Visible = StyleParser.IsStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_M_Motor)

        ' Generator/Transformer Protection, Differential CT1 & 2 Connection
        enable3Ctrl = StyleParser.IsAnyStyleSelected(Me.App.StyleNumber(), BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer) AndAlso _
                      StyleParser.IsAnyStyleSelected(Me.App.StyleNumber(), BE1_11Style.Option1_P_PhaseDifferential, BE1_11Style.Option1_T_SynchronizerDifferential)
        ' The differential CT connections need a generator or transformer style plus either
        ' phase or synchronizer differential. Visibility needs only the application.
        Me.View.ControlTable(UICT1CONTROL).Enabled = enable3Ctrl
        Me.View.ControlTable(UICT2CONTROL).Enabled = enable3Ctrl

        ' Make 'Differential sets of CTs' visible at Generator and Transformer Application
        Me.View.ControlTable(UICT1CONTROL).Visible = StyleParser.IsAnyStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer)
        Me.View.ControlTable(UICT2CONTROL).Visible = StyleParser.IsAnyStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_G_Generator, BE1_11Style.Application_T_Transformer)
    End Sub

    ' Required till v7.7.7, as after that we removed 'Winding Attribute and 4Wire'
    ' connection for CT1 and CT2
    Private Sub RunScreenRulesPriorToV8()
        ' Phase VT Connection
        Me.View.ControlTable(UI27RMODE).Enabled = Not StyleParser.IsStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_F_Feeder) AndAlso IsPhaseConnection_4Wire()
        Me.View.ControlTable(UI27_59MODE).Enabled = IsPhaseConnection_4Wire()
        If IsPhaseConnection_3Wire() Then
            CType(App.CustomAppRules, AppRules).RunPTConnection32ModeRule()
        End If

        If Not IsPhaseConnection_4Wire() Then
            ' For all other than Phase VT connection of 4 Wire, 
            ' set the 27/59 mode to the same as 27R mode
            Dim wasActive As Boolean = ViewActive
            ViewActive = False
            Dim index As Integer = If(IsPhaseConnection_AN_BN_CN, 0, 1)

            CType(Me.View.ControlTable(UI27_59MODE), BaslerComboBoxAndLabel).SelectedIndex = index
            Me.App.SaveSetting("System_Configure.PHASE-TO_PHASE2759", index.ToString())

            CType(Me.View.ControlTable(UI27RMODE), BaslerComboBoxAndLabel).SelectedIndex = index
            Me.App.SaveSetting("System_Configure.PHASE-TO_PHASE27R", index.ToString())
            ViewActive = wasActive
        End If


        ' Multiple sets of CTs
        Dim hasMultipleSets As Boolean = BE1_11StyleChartRules.HasMultipleSetsOfCTs(App.ActiveCCData().CCValue, Me.App.StyleNumber())
        Me.View.ControlTable(UICTCIRCUIT2GROUP).Enabled = hasMultipleSets
        Me.View.ControlTable(UIBUSCTGROUP).Enabled = hasMultipleSets

        ' Motor CT1 Tap & CT 2 Tap
        Dim enable3Ctrl As Boolean = StyleParser.IsStyleSelected(Me.App.StyleNumber, BE1_11Style.Application_M_Motor) AndAlso _
                                     StyleParser.IsStyleSelected(Me.App.StyleNumber, BE1_11Style.Option1_P_PhaseDifferential)
        Me.View.ControlTable(UICT1TAP).Enabled = enable3Ctrl
        Me.View.ControlTable(UICT2TAP).Enabled = enable3Ctrl

        ' Till v7.7.7 the motor sets of CTs are shown for all styles
        Me.View.ControlTable(UICT1TAP).Visible = True
        Me.View.ControlTable(UICT2TAP).Visible = True

        ' Differential sets of CTs are hidden till v7.7.7
        Me.View.ControlTable(UICT1CONTROL).Visible = False
        Me.View.ControlTable(UICT2CONTROL).Visible = False
    End Sub

    ''' <summary>
    ''' Determines whether the four wire Phase VT connection type is selected.
    ''' </summary>
    ''' <returns>True/False</returns>
    Private Function IsPhaseConnection_4Wire() As Boolean
        Dim comboControl As IComboBox = CType(Me.View.ControlTable(UIPHASEVTCONNECTION), IComboBox)
        If comboControl IsNot Nothing Then
            ' Indices above 6 count as 4-wire and index 6 as 3-wire, so the two checks never
            ' both return True. If the control is missing, the function returns the default
            ' False.
            Return comboControl.SelectedIndex > 6
        End If
    End Function

    ''' <summary>
    ''' Determines whether the three wire Phase VT connection type is selected.
    ''' </summary>
    ''' <returns>True/False</returns>
    Private Function IsPhaseConnection_3Wire() As Boolean
        Dim comboControl As IComboBox = CType(Me.View.ControlTable(UIPHASEVTCONNECTION), IComboBox)
        If comboControl IsNot Nothing Then
            ' 6 index is threewire.
            Return comboControl.SelectedIndex = 6
        End If
    End Function

    ''' <summary>
    ''' System Configuration screen: Select an+bn+cn selected from 
    ''' Phase VT Connection on CTVT screen.
    ''' </summary>
    Private Function IsPhaseConnection_AN_BN_CN() As Boolean
        Dim comboControl As IComboBox = CType(Me.View.ControlTable(UIPHASEVTCONNECTION), IComboBox)
        If comboControl IsNot Nothing Then
            Select Case comboControl.SelectedIndex
                ' Any other index, or a missing control, returns the default False, which
                ' selects mode index 1.
                Case 3, 4, 5
                    Return True
            End Select
        End If
    End Function

    ''' <summary>
    ''' update PhaseVTBusCTSelection label Description
    ''' </summary>
    Private Sub UpdateBusCTSelectionLabel()
        Dim busCTSelectionLabel As BaslerComboBoxAndLabel = CType(Me.View.ControlTable(UIBUSCTSELECTION), BaslerComboBoxAndLabel)

        ' If the style enables any one of these three functions, the label includes Impedance.
        ' Only when all three are disabled does it read Power alone.
        If Not _fdApp.IsFunctionDisabledbyStyle(Functionlistenum.POWERTRANSDISBLECTSRCPWRPHSUN) OrElse _
           Not _fdApp.IsFunctionDisabledbyStyle(Functionlistenum.BRK1FAILCTSRCPWRPHUSL) OrElse _
           Not _fdApp.IsFunctionDisabledbyStyle(Functionlistenum.IMPEDANCECTSRCPWRPHIMPEDANC) Then
            busCTSelectionLabel.Description = MLString.ml_string(12771, "CT Source (Power / Impedance)")
        Else
            busCTSelectionLabel.Description = MLString.ml_string(12772, "CT Source (Power)")
        End If
    End Sub

#End Region ' Private Methods
End Class
