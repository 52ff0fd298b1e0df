Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Windows.Forms
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.TracerX

Partial Public MustInherit Class BaseController

#Region "Events"
#Region "Delegates"
    ' The event delegates are declared in BaseController.LayoutAndDelegates.vb.
#End Region

    Protected Event SetCtlEnabledState As SetCtlEnabledStateEventHandler

    'These events are a workaround for the problem of updating controls while the form is loading.
    'When these events are called, the control change events are suppressed. This allows the form to
    'be loaded with OnLoad and OnLayout enabled, thus showing the form to the user while it is being
    'serialized to the UI. Consequently, a form that takes a while to load will load like a BaseEditForm,
    'and an initializing screen won't be needed.
    ''' <summary>Called by UpdateAllControls before it takes any action </summary>
    Public Event BeginUpdateAllControls As BeginUpdateAllControlsEventHandler
    ''' <summary>Called by UpdateAllControls after it is completely finished, but before IsBusy is reset to False.</summary>
    Public Event ControlsUpdated As ControlsUpdatedEventHandler

#End Region

#Region "Members"
    ''' <summary>
    ''' Because this field is WithEvents, assigning it through App detaches any Handles methods
    ''' from the old application and attaches them to the new one. Setting it to Nothing
    ''' detaches them and sends Log back to Logger.Current.
    ''' </summary>
    Private WithEvents _app As IApplication
    Private _closeRequested As Boolean = False
    Private _isBusy As Boolean = False
    ''' <summary>
    ''' One ErrorProvider is created per controller and lives as long as the controller does.
    ''' </summary>
    Private ReadOnly _errorProvider As New ErrorProvider
    ''' <summary>
    ''' Keys are strings, so a repeated key replaces the earlier value when assigned through the
    ''' indexer.
    ''' </summary>
    Private ReadOnly _autoGenRuleConditions As New Dictionary(Of String, Boolean)
#End Region

#Region "Properties"
    ''' <summary>
    ''' This is a public mutable field, so any holder of the controller can add names to it or
    ''' clear it.
    ''' </summary>
    Public IgnoredRefreshControls As New List(Of String)()

    Private _log As Logger

    Public Property App() As IApplication
        Get
            Return _app
        End Get
        Set(ByVal value As IApplication)
            _app = value
        End Set
    End Property

    Public ReadOnly Property CloseRequested() As Boolean
        Get
            Return _closeRequested
        End Get
    End Property

    ''' <summary>
    ''' This is a plain flag; setting it does not stop or start any timer by itself. It only
    ''' takes effect where update code checks it.
    ''' </summary>
    Private _DisableUpdateTimer As Boolean
    ''' <summary>Gets or sets a flag that determines whether UpdateFromPC() operations are suspended</summary>
    Public Property DisableUpdateTimer() As Boolean
        Get
            Return _DisableUpdateTimer
        End Get
        Set(ByVal value As Boolean)
            _DisableUpdateTimer = value
        End Set
    End Property

    Protected Property EventHandlersInitialized As Boolean
    Protected Property FunctionDisabled As Boolean

    Private _InitializedForCCValue As Integer
    ''' <summary>
    ''' The value of the Comm Config that was in place at the time the form was Initialized.
    ''' </summary>
    Public Property InitializedForCCValue() As Integer
        Get
            Return _InitializedForCCValue
        End Get
        Set(ByVal value As Integer)
            _InitializedForCCValue = value
        End Set
    End Property

    Private _Initialized As Boolean
    'Set to False at the beginning of Initialize and set to True at the end.
    Public Property Initialized() As Boolean
        Get
            Return _Initialized
        End Get
        Set(ByVal value As Boolean)
            _Initialized = value
        End Set
    End Property

    '          ********* The handlers for the form's BeginUpdateAllControls and *********
    '          ********* ControlsUpdated events must be in the constructor for *********
    '          ********* the code that uses these properties to have an effect. *********
    Public ReadOnly Property IsBusy() As Boolean
        Get
            Return _isBusy
        End Get
    End Property

    Private _SettingsChangedSinceLastUpdate As Boolean
    Public Property SettingsChangedSinceLastUpdate() As Boolean
        Get
            Return _SettingsChangedSinceLastUpdate
        End Get
        Set(ByVal value As Boolean)
            _SettingsChangedSinceLastUpdate = value
        End Set
    End Property

    Private _UsesSettingGroups As Boolean
    Public Property UsesSettingGroups() As Boolean
        Get
            Return _UsesSettingGroups
        End Get

        Set(ByVal value As Boolean)
            _UsesSettingGroups = value
        End Set
    End Property

    ''' <summary>
    ''' This field is also WithEvents, so replacing the view through the View setter moves its
    ''' Handles bindings to the new view.
    ''' </summary>
    Private WithEvents _view As BaseView
    Public Overridable Property View() As BaseView
        Get
            Return _view
        End Get
        Set(ByVal value As BaseView)
            _view = value
        End Set
    End Property

    Private _ViewActive As Boolean
    Public Property ViewActive() As Boolean
        Get
            Return _ViewActive
        End Get
        Set(ByVal value As Boolean)
            _ViewActive = value
        End Set
    End Property

    Private _AutoGenView As IView
    'An object that is defined in the autogen form.
    Protected Property AutoGenView() As IView
        Get
            Return _AutoGenView
        End Get
        Set(ByVal value As IView)
            _AutoGenView = value
        End Set
    End Property

    ''' <summary>
    ''' The field starts as an empty Hashtable, but the setter accepts any value, including
    ''' Nothing. Code that reads Rules should not assume it is non-null after a derived class
    ''' assigns it.
    ''' </summary>
    Private _Rules As New Hashtable
    Protected Property Rules() As Hashtable
        Get
            Return _Rules
        End Get
        Set(ByVal value As Hashtable)
            _Rules = value
        End Set
    End Property

    Private _AutoGenRules As AutoGenRulesCollection
    Protected Property AutoGenRules() As AutoGenRulesCollection
        Get
            Return _AutoGenRules
        End Get
        Set(ByVal value As AutoGenRulesCollection)
            _AutoGenRules = value
        End Set
    End Property

    'Contains a string to identify the view when it's persisted and reloaded in Visual Studio.
    Private _PersistString As String
    Public Property PersistString() As String
        Get
            Return _PersistString
        End Get
        Set(ByVal value As String)
            _PersistString = value
        End Set
    End Property

    ''' <summary>
    ''' With no application attached, the shared Logger.Current is returned and nothing is
    ''' cached. Once _app is set, the first call creates a logger named after the concrete
    ''' derived type, so each screen class writes under its own name. That logger is kept in
    ''' _log and reused even if App is later changed or cleared.
    ''' </summary>
    Protected ReadOnly Property Log As Logger
        Get
            If _app Is Nothing Then
                'During testing, during design, etc.
                Return Logger.Current
            Else
                'ApplicationLog-> BaseController -> Controller file -> Specific Controller.vb
                If _log Is Nothing Then _log = Logger.GetLogger(Me.GetType.FullName)
                ' The same logger instance is returned on every call after the first.
                Return _log
            End If
        End Get
    End Property
    Private Property SuppressSendDataToDeviceDisplay As Boolean = False

#End Region

#Region "Methods"

    Public MustOverride Sub UpdateViewControls()

    Protected MustOverride Sub Initialize(app As IApplication, viewNameSuffix As String, viewText As String)

    Protected MustOverride Function GetDescFromSettingNameRef(settingNameRef As String) As String

    ''' <summary>Adds the SpecialAltDisplayUnit property to the numeric controls.</summary>
    ''' <param name="controlNames">Array of string containing the names of the numeric text box controls that use the special unit.</param>
    Protected Sub AddSpecialAltDisplayUnit(controlNames() As String, conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate, unitFormat As String, altUnitFormat As String)
        ' An empty array does nothing, and a Nothing array throws NullReferenceException. If a
        ' name is repeated, the control is simply configured again with the same values.
        For Each ctl As String In controlNames
            AddSpecialAltDisplayUnit(ctl, conversionMethod, unitFormat, altUnitFormat)
        Next
    End Sub
    ''' <summary>Adds the SpecialAltDisplayUnit property to the numeric controls.</summary>
    ''' <param name="controlName">String containing the name of the numeric text box control that use the special unit.</param>
    Protected Sub AddSpecialAltDisplayUnit(controlName As String, conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate, unitFormat As String, altUnitFormat As String)
        ' View must be set before this is called. DirectCast throws InvalidCastException if
        ' the entry under controlName is not a NumericTextBoxAndLabel.
        Dim ctl As NumericTextBoxAndLabel = DirectCast(View.ControlTable(controlName), NumericTextBoxAndLabel)
        AddSpecialAltDisplayUnit(ctl, conversionMethod, unitFormat, altUnitFormat)
    End Sub
    ''' <summary>Adds the SpecialAltDisplayUnit property to the numeric controls.</summary>
    ''' <param name="ctl">The actual control.</param>
    Protected Sub AddSpecialAltDisplayUnit(ctl As NumericTextBoxAndLabel, conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate, unitFormat As String, altUnitFormat As String)
        ' No Abbreviation is set here. UseBaseUnitAbbreviation is set instead, so the control
        ' keeps its own unit text and only the conversion changes. UnitFormat and
        ' AlternateUnitFormat on the control are overwritten on every call.
        Dim CurrentUnitConverted As New CustomUnit
        CurrentUnitConverted.UseBaseUnitAbbreviation = True
        CurrentUnitConverted.ConversionMethod = conversionMethod
        ctl.SpecialAltDisplayUnit = CurrentUnitConverted
        ctl.UnitFormat = unitFormat
        ctl.AlternateUnitFormat = altUnitFormat
    End Sub

    ''' <summary>Adds the SpecialDisplayUnit property to the numeric controls. When the SettingsMode is SI and the class is derived from BaseEditFrom the value of the control will be shown in SpecialDisplayUnit.
    ''' When some special property carries a value, e.g. Transformer Manufacture Date and the raw value of this property is derived from its actual value, e.g. difference to a base year
    ''' then the SpecialDisplayUnit allow the UI update and the data update work together without any side effect.
    ''' </summary>
    Protected Sub AddSpecialDisplayUnit(controlNames() As String, unit As String, conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate, Optional displayFormat As String = "", Optional isAlternateUnit As Boolean = False)
        ' An empty array does nothing, and a Nothing array throws NullReferenceException. If a
        ' name appears twice, the second call replaces the first unit with an identical new
        ' one.
        For Each ctl As String In controlNames
            AddSpecialDisplayUnit(ctl, unit, conversionMethod, displayFormat, isAlternateUnit)
        Next
    End Sub

    ''' <summary>Adds the SpecialDisplayUnit property to the numeric controls. When the SettingsMode is SI and the class is derived from BaseEditFrom the value of the control will be shown in SpecialDisplayUnit.
    ''' When some special property carries a value, e.g. Transformer Manufacture Date and the raw value of this property is derived from its actual value, e.g. difference to a base year
    ''' then the SpecialDisplayUnit allow the UI update and the data update work together without any side effect.
    ''' </summary>
    ''' <param name="conversionMethod">The method used for converting a raw value to the representation value that is
    ''' expected for the control.</param>
    ''' <param name="displayFormat">A string formatter for the value, 
    ''' e.g. "{0:#,###,###.0}" to show commas between thousands and one decimal in value.</param>
    ''' <param name="isAlternateUnit">Optional. Default value = False.
    ''' If set, then it indicates this is applying to an alternate display unit and not a regular display unit.</param>
    Protected Sub AddSpecialDisplayUnit(controlName As String, unit As String, conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate, Optional displayFormat As String = "", Optional isAlternateUnit As Boolean = False)
        ' This overload accepts any INumericControl, which is broader than the alternate-unit
        ' overload that requires a NumericTextBoxAndLabel. DirectCast throws if the entry does
        ' not implement the interface.
        Dim ctl As INumericControl = DirectCast(View.ControlTable(controlName), INumericControl)
        AddSpecialDisplayUnit(ctl, unit, conversionMethod, displayFormat, isAlternateUnit)
    End Sub

    ''' <summary>Adds the SpecialDisplayUnit property to the numeric controls. When the SettingsMode is SI and the class is derived from BaseEditFrom the value of the control will be shown in SpecialDisplayUnit.
    ''' When some special property carries a value, e.g. Transformer Manufacture Date and the raw value of this property is derived from its actual value, e.g. difference to a base year
    ''' then the SpecialDisplayUnit allow the UI update and the data update work together without any side effect.
    ''' </summary>
    Protected Sub AddSpecialDisplayUnit(ctl As INumericControl, unit As String, conversionMethod As NumericDisplayUnitAttribute.SpecialConversionDelegate, Optional displayFormat As String = "", Optional isAlternateUnit As Boolean = False)
        ' A new CustomUnit is created for each control, so controls never share one unit
        ' instance. Only one slot is written, chosen by isAlternateUnit; the other slot keeps
        ' whatever it held. Calling again for the same control replaces the earlier unit in
        ' that slot.
        Dim CurrentUnitConverted As New CustomUnit
        CurrentUnitConverted.Abbreviation = unit
        CurrentUnitConverted.ConversionMethod = conversionMethod
        CurrentUnitConverted.DisplayFormat = displayFormat
        If isAlternateUnit Then
            ctl.SpecialAltDisplayUnit = CurrentUnitConverted
        Else
            ctl.SpecialDisplayUnit = CurrentUnitConverted
        End If
    End Sub

    Private _fdApp As IFunctionDisabledApp

    ''' <summary>
    ''' This only records the request; nothing is closed here. The flag is read back through
    ''' CloseRequested.
    ''' </summary>
    Public Sub RequestClose()
        _closeRequested = True
    End Sub
#End Region

    Public Const IgnoreApplyFont As String = "IgnoreApplyFont"

#Region "Layout"

    ' Filtered controls for resizing in Layouting code: OnLayout, AutoResizeControls, HScaleFactOverride, ResizeAndLayoutScreen ...
    Protected _filteredControls As New List(Of Control)
    Protected ResizeAndLayoutScreenOnlyOnce As Boolean = False

#End Region

#Region "Partitioned Events"
    ' Defined in Legacy controller too

    Public Event BeginInitUpdateAllControls As BeginInitUpdateAllControlsEventHandler

    Public Event EndUpdateAllControls As EndUpdateAllControlsEventHandler

    Public Event EndInitUpdateAllControls As EndInitUpdateAllControlsEventHandler
#End Region

#Region "AutoGen Events"

    ''' <summary>BaseController, Controller, LegacyEditController raise this event</summary>
    Public Event BeforeViewUpdated As BeforeViewUpdatedEventHandler

    ''' <summary>Controller raises this event, BaseController Handles it, and calls SetUpUI()</summary>
    Public Event ViewUpdated As ViewUpdatedEventHandler ' View is Soc, Dfr, Com, Mdl, ...

    ''' <summary>Controller raises this event, BaseController Handles it, and calls SetUpUI()</summary>
    Public Event InitViewUpdated As InitViewUpdatedEventHandler ' View is Soc, Dfr, Com, Mdl, ...

#End Region

#Region "AutoGen Methods"

    Private _LayoutController As BaseControllerFormatResizeAndLayout

    Private _ViewLoaded As Boolean
    Private _IsAutoGen As Boolean

#End Region ' AutoGen Methods

#Region "Refresh pace and Partitioned Events"

    Private _uacInit As Boolean = False

#End Region

End Class
