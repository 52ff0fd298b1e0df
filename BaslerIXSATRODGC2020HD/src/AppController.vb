Imports Basler.IXSATRO.CustomControls
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports System.Windows.Forms

''' <summary>
''' Main application controller for the plugin.
''' </summary>
Public MustInherit Class AppController
    Inherits ProtectionController

    ' Private members
    Private _helper As PerUnitConversionHelper
    Private _plugin As IDGC2020HD

    ' Protected constants
    Protected Const PU_UNIT As String = "Per Unit"
    ''' <summary>
    ''' Per-unit display formats. Amps and hertz keep four decimals, volts and the default keep
    ''' six. For example, 1.23456789 shows as 1.2346 with the amps format and as 1.234568 with
    ''' the volts format.
    ''' </summary>
    Protected Const PU_AMPS_DISPLAY_FORMAT As String = "#0.0000"
    Protected Const PU_HZ_DISPLAY_FORMAT As String = "#0.0000"
    Protected Const PU_VOLT_DISPLAY_FORMAT As String = "#0.000000"
    Protected Const PU_DEFAULT_DISPLAY_FORMAT As String = "#0.000000"

    ''' <summary>
    ''' Selected-index values of a master control for SetEnabledDependency: the dependent controls
    ''' are enabled while the master is checked, so its unchecked index 0 disables them.
    ''' </summary>
    Protected Enum DependentControls
        Enabled = 0
    End Enum

#Region "Constructor"

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Protected Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Inititalizes the controller.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <param name="viewNameSuffix"></param>
    ''' <param name="viewText"></param>
    ''' <param name="usesSettingGroups"></param>
    ''' <param name="viewName"></param>
    ''' <param name="controllerName"></param>
    ''' <remarks></remarks>
    Public Overrides Sub Initialize(ByVal app As IApplication, _
                                    ByVal viewNameSuffix As String, _
                                    ByVal viewText As String, _
                                    ByVal usesSettingGroups As Boolean, _
                                    ByVal viewName As String, _
                                    ByVal controllerName As String)
        ' Assigned before the base call so that Plugin already returns this object while the
        ' base initialization runs. The cast throws if app does not implement IDGC2020HD.
        _plugin = CType(app, IDGC2020HD)

        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)
    End Sub

#End Region

#Region "Public Shared Properties"

    ''' <summary>
    ''' Gets a message for controls and menus that are disabled by the device settings
    ''' </summary>
    Public Overloads Shared ReadOnly Property DisabledByDeviceSettingsMessage() As String
        Get
            Return MLString.ml_string(13327, "This function is disabled by the current device settings.")
        End Get
    End Property

    ''' <summary>
    ''' Gets a message for controls and menus that are disabled by the current style
    ''' </summary>
    ''' 
    Public Overloads Shared ReadOnly Property DisabledByStyleMessage() As String
        Get
            Return MLString.ml_string(5195, "This function is disabled by the current style number.")
        End Get
    End Property

    ''' <summary>
    ''' Gets a message for controls and menus that are disabled for Tie Breaker applications.
    ''' </summary>
    Public Overloads Shared ReadOnly Property DisabledForTieBreakerMessage() As String
        Get
            Return MLString.ml_string(13328, "This function is disabled for Tie Breaker applications.")
        End Get
    End Property

#End Region

#Region "Internal Properties"

    ''' <summary>
    ''' Plugin object
    ''' </summary>
    Friend ReadOnly Property Plugin() As IDGC2020HD
        Get
            Return _plugin
        End Get
    End Property

    ''' <summary>
    ''' Gets an instance of the per unit conversion helper class
    ''' </summary>
    Protected ReadOnly Property PerUnitHelper() As PerUnitConversionHelper
        Get
            ' The helper is created on first use, and its GetSourceConnection event is wired
            ' only then, so the handler is attached exactly once per helper instance.
            If _helper Is Nothing Then
                _helper = New PerUnitConversionHelper(App)
                AddHandler _helper.GetSourceConnection, AddressOf GetSourceConnection
            End If
            Return _helper
        End Get
    End Property

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Destroys the controller and cleans up any used resources
    ''' </summary>
    Public Overrides Sub Destroy()
        ' Detaching the handler drops the helper's reference to this controller. Reading
        ' PerUnitHelper after Destroy would build a new helper with the handler attached
        ' again.
        If Not _helper Is Nothing Then
            RemoveHandler _helper.GetSourceConnection, AddressOf GetSourceConnection
            _helper = Nothing
        End If
        MyBase.Destroy()
    End Sub

#End Region

#Region "Protected Shared Methods"

    ''' <summary>
    ''' Gets a message about a control or menu being disabled by the current style
    ''' </summary>
    ''' <returns></returns>
    Friend Shared Function GetDisabledByStyleMessage() As String
        Return MLString.ml_string(5195, "This function is disabled by the current style number.")
    End Function

#End Region

#Region "Protected Methods"

    ''' <summary>
    ''' Gets the source configuration for the given control name
    ''' </summary>
    ''' <param name="currentControlName">Name of the control to get the configuration for.</param>
    ''' <returns>SourceConfiguration for the control.</returns>
    ''' <remarks>By default, all source configurations are Unknown.</remarks>
    Protected Overridable Function GetSourceConfigurationForControl(ByVal currentControlName As String) As IDGC2020HD.SourceConfiguration
        ' Derived screens override this to say which source a control uses. Without an
        ' override, the per-unit helper always gets Unknown.
        Return IDGC2020HD.SourceConfiguration.Unknown
    End Function

    ''' <summary>
    ''' Gets the "source" configuration based of the BaslerComboBoxAndLabel
    ''' </summary>
    ''' <param name="sourceControlName">Name of the control containing the source name in the ControlTable cast to a BaslerComboBoxAndLabel</param>
    ''' <returns>SourceConfiguration of the appropriate source</returns>
    ''' <remarks></remarks>
    Protected Function GetSourceConfiguration(ByVal sourceControlName As String) As IDGC2020HD.SourceConfiguration
        ' Unknown is returned when the name is empty, when the control is missing or is not a
        ' BaslerComboBoxAndLabel, or when the index is not 0, 1 or 2 (for example -1 with no
        ' selection).
        Dim config As IDGC2020HD.SourceConfiguration = IDGC2020HD.SourceConfiguration.Unknown

        If String.IsNullOrEmpty(sourceControlName) = False Then
            Dim cbo As BaslerComboBoxAndLabel = TryCast(View.ControlTable(sourceControlName), BaslerComboBoxAndLabel)

            If cbo Is Nothing = False Then
                ' The list order is fixed: index 0 is Generator, 1 is Bus1 and 2 is Bus2.
                Select Case cbo.SelectedIndex
                    Case 0
                        config = IDGC2020HD.SourceConfiguration.Generator
                    Case 1
                        config = IDGC2020HD.SourceConfiguration.Bus1
                    Case 2
                        config = IDGC2020HD.SourceConfiguration.Bus2
                End Select
            End If
        End If

        Return config
    End Function

    ''' <summary>
    ''' The caller's params are replaced only when the dialog closes with OK. Cancelling or
    ''' closing any other way leaves them unchanged.
    ''' </summary>
    Protected Sub LaunchPIDCalculator(ByRef _params As PidParams)

        Dim controller As New PidCalcController
        controller.Params = _params

        Dim currentView = Me.View

        Dim viewText As String = MLString.ml_string(18265, "PID Calculator")
        controller.Initialize(App, "", viewText, False, "PidCalcView", "PidCalcController")

        ' Shown modally with this screen's view as owner, so the code below runs only after
        ' the calculator closes.
        Dim calcForm As Form = controller.View
        Try
            calcForm.ShowDialog(View)

            If controller.DialogResult = DialogResult.OK Then
                _params = controller.Params
            End If
        Finally
            controller.Destroy()
            calcForm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Sets the visibility of the alternate unit text boxes for NumericTextBoxAndLabel controls.
    ''' </summary>
    ''' <param name="controlNames">List of control names</param>
    ''' <param name="visible">To show the alt unit controls, provide True. To hide them, provide False.</param>
    ''' <remarks>The controls referred to by controlNames will be cast to NumericTextBoxAndLabel.</remarks>
    Protected Sub SetAltViewVisibility(ByVal controlNames() As String, ByVal visible As Boolean)
        ' Empty or null names are skipped. Every other name must map to a
        ' NumericTextBoxAndLabel or the cast throws.
        For Each name As String In controlNames
            If String.IsNullOrEmpty(name) = False Then
                CType(View.ControlTable(name), NumericTextBoxAndLabel).ShowAltUnitTextBox = visible
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets up a collection of controls in a NumericTextBoxAndLabel object with per unit units and conversions
    ''' </summary>
    ''' <param name="controlNames">A collection of control names. These will be cast to a NumericTextBoxAndLabel.</param>
    ''' <param name="specialConversion">A collection of special conversion delegates.</param>
    ''' <param name="displayFormat">Display format.</param>
    ''' <remarks></remarks>
    Protected Sub SetupPerUnitControls(ByVal controlNames() As String, _
                                       ByVal specialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate, _
                                       ByVal displayFormat As String)

        AddSpecialDisplayUnit(controlNames, PU_UNIT, specialConversion, displayFormat, True)

    End Sub

    ''' <summary>
    ''' Sets up a NumericTextBoxAndLabel object control with per unit units and conversions
    ''' </summary>
    ''' <param name="ctl">NumericTextBoxAndLabel object control.</param>
    ''' <param name="specialConversion">A collection of special conversion delegates.</param>
    ''' <param name="displayFormat">Display format.</param>
    ''' <remarks></remarks>
    Protected Sub SetupPerUnitControl(ByVal ctl As NumericTextBoxAndLabel, _
                                       ByVal specialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate, _
                                       ByVal displayFormat As String)

        AddSpecialDisplayUnit(ctl, PU_UNIT, specialConversion, displayFormat, True)

    End Sub

    ''' <summary>
    ''' Updates a collection of source controls to use the current BusInputStyle from the plugin. SelectedIndex values
    ''' for the control will be fixed up as well.
    ''' </summary>
    ''' <param name="controlNames">Collection of Control names to fix up.</param>
    ''' <remarks>Controls referred to by controlNames will be cast to BaslerComboBoxAndLabel.</remarks>
    Protected Sub UpdateSourceControl(ByVal controlNames() As String)

        For Each name As String In controlNames
            If String.IsNullOrEmpty(name) = False Then
                Dim cbo As BaslerComboBoxAndLabel = CType(View.ControlTable(name), BaslerComboBoxAndLabel)

                Dim sobj As ScreenObjectCollection.ScreenObjectItem = App.GetScreenObject(View, cbo, SettingsCollection.SettingCollectionTypeEnum.FileSet)
                ' Controls with no valid setting item behind them are left untouched, whatever
                ' the bus input style.
                If sobj Is Nothing = False AndAlso sobj.HasValidSettingItem = True Then
                    Select Case Plugin.BusInputStyle(SettingsCollection.SettingCollectionTypeEnum.FileSet)
                        Case IDGC2020HD.BusInputs.Basic
                            ' Basic style offers only Generator and Bus1. A stored Bus2 choice
                            ' (index 2) falls back to Generator (index 0) before the third
                            ' entry is removed.
                            Dim sel As Integer = cbo.SelectedIndex
                            If sel > 1 Then
                                sel = 0
                            End If
                            If cbo.Items.Count > 2 Then
                                cbo.Items.RemoveAt(2)
                            End If
                            ' Set to "0,1", matching the two entries left in the list.
                            ' Enhanced style clears it again.
                            cbo.Tag = "0,1"
                            cbo.SelectedIndex = sel

                            Dim key As String = String.Empty
                            Dim group As String = String.Empty
                            ' The coerced index is saved back so the stored setting matches
                            ' what the list now shows. It is saved even when it did not
                            ' change.
                            sobj.InsertSettingGroupInfo(key, group, App.SettingGroup(True))
                            App.SaveSetting(group, sel.ToString())

                        Case IDGC2020HD.BusInputs.Enhanced
                            cbo.Tag = Nothing
                            ' Enhanced style rebuilds the full list and keeps the current
                            ' selection, so a Bus2 entry removed under Basic returns.
                            ResetComboBoxItems(cbo.Name, cbo.SelectedIndex, True)
                    End Select
                End If
            End If
        Next

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Answers the helper's request for a control's source by deferring to the overridable
    ''' GetSourceConfigurationForControl.
    ''' </summary>
    Private Sub GetSourceConnection(ByVal sender As Object, ByVal currentControlName As String, ByRef sourceConnection As IDGC2020HD.SourceConfiguration)

        sourceConnection = GetSourceConfigurationForControl(currentControlName)

    End Sub

#End Region

End Class
