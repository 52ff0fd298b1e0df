Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary

Public Class _87NController
    Inherits AppController

#Region "Private Members"
    Private _app As IDGC2020HD

    ''' <summary>
    ''' Sets the application reference.
    ''' </summary>
    ''' <param name="app"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Initialize(ByVal app As IApplication, ByVal viewNameSuffix As String, ByVal viewText As String)
        ' Throws InvalidCastException unless the application implements IDGC2020HD.
        _app = CType(app, IDGC2020HD)
        MyBase.Initialize(app, viewNameSuffix, viewText)
    End Sub

#End Region

#Region "Public Constants"
    Public Const IOP_MINIMUM_ATTR_GROUP_NAME As String = "_87N_Iop_Min_ATTR"
#End Region

#Region "Private readonly string collections"
    ''' <summary>
    ''' These controls follow SinglePhaseMode as a group. The low-line scale control is handled
    ''' separately because it also depends on the plugin's low-line setting.
    ''' </summary>
    Private ReadOnly singlePhaseControls As String() = New String() {"SinglePhaseSource",
                                                                     "SinglePhaseIop_Minimum",
                                                                     "SinglePhaseTime_Delay",
                                                                     "SinglePhaseOvercorrection_Coefficient",
                                                                     "SinglePhaseCT_Flip",
                                                                     "SinglePhaseAlmConfig",
                                                                     "SinglePhaseTransientDelayTime"}

    Private ReadOnly threePhaseControls As String() = New String() {"ThreePhaseSource",
                                                                    "ThreePhaseIop_Minimum",
                                                                    "ThreePhaseTime_Delay",
                                                                    "ThreePhaseOvercorrection_Coefficient",
                                                                    "ThreePhaseCT_Flip",
                                                                    "ThreePhaseAlmConfig",
                                                                    "ThreePhaseTransientDelayTime"}

    Private ReadOnly _sourceControls As String() = {"SinglePhaseSource", "ThreePhaseSource"}
    Private ReadOnly _iopControls As String() = {"SinglePhaseIop_Minimum", "ThreePhaseIop_Minimum"}

#End Region

#Region "BaseController overrides"

    ''' <summary>
    ''' AppController has a default disabled message, but this AppController is dependent on a property
    ''' on the DGC2020_HD base FDApp itself, so our app here supplies the override validation for such
    ''' </summary>
    Protected Overrides Sub DisplayFunctionDisabledMessage()
        ' The disabled message is the by-style message, matching the style check in
        ' FunctionDisabledCheck.
        Me.View.ShowFunctionDisabledMessage(AppController.GetDisabledByStyleMessage(), String.Empty, True)
    End Sub

    ''' <summary>
    ''' Disabled state comes from the application's style rules for F87, evaluated against the
    ''' active protection data.
    ''' </summary>
    Protected Overrides Function FunctionDisabledCheck() As Boolean
        'This base function is still named by the functions as disabled vocabulary, but now, these funcitons are used 'always'
        Return MyBase.FDApp.IsFunctionDisabledbyStyle(MainLibrary.FunctionListEnum.F87, "", DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
    End Function

#End Region

#Region "Event Handlers"
    Private Sub _87NController_AutoGenControlsAdded() Handles Me.AutoGenControlsAdded
        ' Both Iop minimum boxes show per-unit values to four decimals and convert through
        ' IoPConversion.
        MyBase.SetupPerUnitControls(_iopControls, AddressOf Me.IoPConversion, "#0.0000")

        MyBase.AddRule("SinglePhaseMode", AddressOf Me.SetEnabledState1P)
        MyBase.AddRule("ThreePhaseMode", AddressOf Me.SetEnabledState3P)
    End Sub

    Private Sub _87NController_ControlsUpdated(initializedState As Boolean) Handles Me.ControlsUpdated
        ' "And" evaluates both sides. The control is enabled only if low line is enabled and a
        ' mode other than index 0 is selected. Keep in step with SetEnabledState1P and
        ' SetEnabledState3P.
        Me.View.ControlTable("SinglePhaseLowLineScale").Enabled = Plugin.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) And MyBase.GetSelectedIndex("SinglePhaseMode") > 0
        Me.View.ControlTable("ThreePhaseLowLineScale").Enabled = Plugin.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) And MyBase.GetSelectedIndex("ThreePhaseMode") > 0

        ' Source properties reside on the Utility object, but we want those
        ' shown under our Protection tree...
        UpdateSourceControl(_sourceControls)
    End Sub
#End Region

#Region "Private Functions and Methods"

    ''' <summary>
    ''' This function is the callback function for the plugin's UMC composite custom text box callback
    ''' </summary>
    ''' <param name="controlName">The name of the control calling this method</param>
    ''' <param name="e">The event arguments to include if the callback is updating the UI or the database</param>
    ''' <returns></returns>
    Private Function IoPConversion(controlName As String, e As CustomControls.SpecialConversionEventArgs) As Double
        ' Undo divides by the CT mode's integer value; the other direction multiplies by it. For a
        ' value of 5, 0.4 becomes 2.0 and 2.0 becomes 0.4 again. A CT value of 0 makes Undo return
        ' Infinity or NaN rather than throw.
        Return If(e.Undo, e.Value / CInt(Plugin.CT(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)), CInt(Plugin.CT(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)) * e.Value)
    End Function

    Private Sub SetEnabledState1P()
        ' Applies the enabled dependency for the whole group first, then sets the low-line scale,
        ' which has an extra condition.
        MyBase.SetEnabledDependency("SinglePhaseMode", 0, singlePhaseControls)
        Me.View.ControlTable("SinglePhaseLowLineScale").Enabled = Plugin.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) And MyBase.GetSelectedIndex("SinglePhaseMode") > 0
    End Sub

    Private Sub SetEnabledState3P()
        MyBase.SetEnabledDependency("ThreePhaseMode", 0, threePhaseControls)
        Me.View.ControlTable("ThreePhaseLowLineScale").Enabled = Plugin.IsLowLineEnabled(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData) And MyBase.GetSelectedIndex("ThreePhaseMode") > 0
    End Sub
#End Region

#Region "Public Functions and Methods"
    ''' <summary>
    ''' We are hiding the '1A' or '5A' items from Advanced window when CTSecondary is set to 5A or 1A accordingly
    ''' </summary>
    Public Overloads Shared Function GetConfigurationMembership(ByVal app As MainLibrary.IApplication, ByVal settingName As String,
                                               ByVal attributeGroup As String) As String

        ' Stays empty when the attribute group is not the Iop minimum group or when the CT mode is
        ' neither 1A nor 5A.
        Dim _cachedItemList As String = String.Empty

        ' Only the Iop minimum group depends on the CT secondary rating. The name must match
        ' IOP_MINIMUM_ATTR_GROUP_NAME exactly.
        If attributeGroup = IOP_MINIMUM_ATTR_GROUP_NAME Then
            Select Case CType(app, IDGC2020HD).CT(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.ActiveProtectionData)
                Case IDGC2020HD.CtModes._1A
                    _cachedItemList = "1A"
                Case IDGC2020HD.CtModes._5A
                    _cachedItemList = "5A"
            End Select
        End If

        Return _cachedItemList
    End Function
#End Region

End Class
