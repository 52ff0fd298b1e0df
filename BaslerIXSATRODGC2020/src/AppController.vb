Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.CustomControls

''' <summary>
''' This is the base for the device's settings controllers. It exposes the owning application
''' through the three device interfaces.
''' </summary>
Public MustInherit Class AppController
    Inherits BaseSettingsController

    Protected Sub New()
    End Sub


#Region " Class Variables "


    ''' <summary>
    ''' The helper is created on first use of PerUnitHelper and then reused for the controller's
    ''' lifetime.
    ''' </summary>
    Private _puHelper As PerUnitConversionHelper

    ''' <summary>
    ''' Per-unit conversions registered by SetDisplayUnitDelegate, by control name.
    ''' </summary>
    Private ReadOnly _perUnitConversions As New Dictionary(Of String, PerUnitConversion)

#End Region

#Region " Constants "

    ''' <summary>
    ''' This text is the display unit name registered for every per-unit control.
    ''' </summary>
    Protected Const PU_UNIT As String = "Per Unit"
    ''' <summary>
    ''' "#0" always shows at least one integer digit. Amps and Hz get 4 decimals, volts 3 and
    ''' other values 5, so 0.5 shows as "0.500" in volts.
    ''' </summary>
    Protected Const PU_AMPS_DISPLAY_FORMAT As String = "#0.0000"
    Protected Const PU_HZ_DISPLAY_FORMAT As String = "#0.0000"
    Protected Const PU_VOLT_DISPLAY_FORMAT As String = "#0.000"
    Protected Const PU_DEFAULT_DISPLAY_FORMAT As String = "#0.00000"

#End Region

#Region " Classes "

    Private Class PerUnitConversion
        Friend Property Conversion As NumericDisplayUnitAttribute.SpecialConversionDelegate
        Friend Property DisplayFormat As String
        Friend Property DisplayUnitIndex As Integer
    End Class

#End Region

#Region " Properties "

    Friend Property AEM As IAEM
    Friend Property CEM As ICEM
    Friend Property Dgc2020 As IDGC2020

    ''' <summary>
    ''' App must be available at first access, because the helper is built from it only once.
    ''' </summary>
    Protected ReadOnly Property PerUnitHelper() As PerUnitConversionHelper
        Get
            If _puHelper Is Nothing Then
                _puHelper = New PerUnitConversionHelper(App)
            End If

            Return _puHelper
        End Get
    End Property

#End Region

#Region " Overridden Methods "

    ''' <summary>Override the default initialize to set the Common Controller Specific Properties</summary>
    ''' <param name="app">The IApplication that owns this Controller</param>
    ''' <param name="viewNameSuffix">The suix that was added to the view and controller name.</param>
    ''' <param name="viewText">The text used to identify the View object.</param>
    ''' <param name="usesSettingGroups">True if the Controller should create SettingGroups for each setting.</param>
    ''' <param name="viewName">The name of the Setting Collection Enum that was given to the RegisterView Call.</param>
    ''' <param name="controllerName">The name of the Setting Collection Enum converted to a string.</param>
    Public Overrides Sub Initialize(ByVal app As MainLibrary.IApplication, ByVal viewNameSuffix As String,
                                    ByVal viewText As String, ByVal usesSettingGroups As Boolean,
                                    ByVal viewName As String, ByVal controllerName As String)
        ' The same app object is converted to each interface. If it does not implement one of
        ' them, the conversion throws InvalidCastException before the base initialization
        ' runs.
        AEM = app
        CEM = app
        Dgc2020 = app
        MyBase.Initialize(app, viewNameSuffix, viewText, usesSettingGroups, viewName, controllerName)

    End Sub

#End Region

#Region " General Methods "

    Friend Shared Function GetDisabledByStyleMessage() As String
        Return MLString.ml_string(5224, "This function is disabled by the current style number.")
    End Function

    Protected Sub SetAltViewVisibility(controlNames As String(), visible As Boolean)
        For Each ctlName In controlNames
            ' DirectCast throws InvalidCastException for any named control that is not a
            ' NumericTextBoxAndLabel.
            DirectCast(View.ControlTable(ctlName), NumericTextBoxAndLabel).ShowAltUnitTextBox = visible
        Next
    End Sub

    ''' <summary>Sets up per unit conversion on the given controls.</summary>
    ''' <param name="controlNames">The names of all the controls that should be set up.</param>
    ''' <param name="specialConversion">The delegate method that actually does the conversion.</param>
    ''' <param name="displayFormat">The string format to use for displaying a value that can be converted.</param>
    Protected Sub SetupPerUnitControls(controlNames() As String, specialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate, displayFormat As String)
        AddSpecialDisplayUnit(controlNames, PU_UNIT, specialConversion, displayFormat, True)
    End Sub

    ''' <summary>Sets up per unit conversion on the given control.</summary>
    ''' <param name="ctl">The control that should be set up.</param>
    ''' <param name="specialConversion">The delegate method that actually does the conversion.</param>
    ''' <param name="displayFormat">The string format to use for displaying a value that can be converted.</param>
    Protected Sub SetupPerUnitControl(ctl As NumericTextBoxAndLabel, specialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate, displayFormat As String)
        ' The cast selects the single-control overload of AddSpecialDisplayUnit.
        AddSpecialDisplayUnit(DirectCast(ctl, INumericControl), PU_UNIT, specialConversion, displayFormat, True)
    End Sub


    ''' <summary>Registers a per-unit conversion as alternate display unit number displayUnitIndex of the named controls.</summary>
    Protected Sub SetDisplayUnitDelegate(controlNames() As String, conversion As NumericDisplayUnitAttribute.SpecialConversionDelegate, displayUnitIndex As Integer)
        For Each ctlName In controlNames
            _perUnitConversions(ctlName) = New PerUnitConversion With {.Conversion = conversion, .DisplayFormat = PU_DEFAULT_DISPLAY_FORMAT, .DisplayUnitIndex = displayUnitIndex}
        Next
    End Sub

    ''' <summary>Gives the named controls the alternate display unit registered under unitIndex; controls without one are left as they are.</summary>
    Protected Sub InitAltDisplayUnit(controlNames() As String, unitIndex As Integer)
        For Each ctlName In controlNames
            Dim puConversion As PerUnitConversion = Nothing
            If _perUnitConversions.TryGetValue(ctlName, puConversion) AndAlso puConversion.DisplayUnitIndex = unitIndex Then
                AddSpecialDisplayUnit(ctlName, PU_UNIT, puConversion.Conversion, puConversion.DisplayFormat, True)
            End If
        Next
    End Sub

    ''' <summary>Gives each named numeric control the limits of its element attribute number rangeIndex.</summary>
    Protected Overloads Sub InitRangeAttribute(controlNames() As String, rangeIndex As Integer)
        For Each ctlName In controlNames
            InitRangeAttribute(DirectCast(View.ControlTable(ctlName), INumericControl), rangeIndex)
        Next
    End Sub

#End Region

End Class
