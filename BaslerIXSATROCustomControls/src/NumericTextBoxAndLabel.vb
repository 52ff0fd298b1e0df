' A Windows Forms user control that pairs a caption label with a numeric text box, an optional
' alternate text box, and a side label beside each box for a unit or note. Setting DeviceData
' raises DeviceDataChanged. Its handler resolves the display unit from the element attribute
' picked by SetConfigurationMembership, divides by the scaling factor, converts through
' ControlHelpers, and writes formatted text into both boxes. The shared field _currentTextBox
' decides which box and which unit every conversion, format and Text call uses, so focus, key and
' validation handlers set it before delegating. Keystrokes are filtered, Up/Down arrows validate
' and then step the value, and dirty tracking compares against a saved snapshot of the device
' data.
Imports Basler.IXSATRO.CustomControls.SmartTagDesigners
Imports Basler.IXSATRO.CustomControls.DesignerActionLists
Imports Basler.IXSATRO.DataLibrary
Imports System.ComponentModel
Imports Basler.Utilities
''' <summary>
''' The smart-tag designer is typed on NumericTextBoxAndLabelActionList, which supplies the
''' design-time actions for this control.
''' </summary>
<Designer(GetType(SmartTagScrollableControlDesigner(Of NumericTextBoxAndLabelActionList)))> _
Public Class NumericTextBoxAndLabel
    Inherits System.Windows.Forms.UserControl
    Implements IBaseTextBoxControl, INumericControl, INumericControlEvents, IColumnControl, ICompatibilityControl, IControlTesting, IAutoResizeable, IErrorAware

#Region "Private Variables"

    Private _allowDecimalPoint As Boolean
    Private _allowNegativeSign As Boolean
    ''' <summary>
    ''' The Friend fields below are reachable from the rest of the assembly as well as through the
    ''' interface properties.
    ''' </summary>
    Friend _allowUpDownArrows As Boolean
    ''' <summary>
    ''' Raw device value as a string; it is only ever shown after passing through GetFormattedValue,
    ''' never copied straight into a box.
    ''' </summary>
    Friend _deviceData As String
    Friend _deviceFormat As String
    Friend _deviceNumIncrement As String
    Friend _deviceNumMin As String
    Friend _deviceNumMax As String
    Friend _deviceNumZeroAllowed As Boolean
    ''' <summary>
    ''' Starts at 1 so dividing by it in GetFormattedValue leaves the value unchanged until a real
    ''' factor is set.
    ''' </summary>
    Friend _deviceScalingFactor As Double = 1
    Friend _errorType As ControlHelpers.NumericErrorType
    Friend _isValidObject As Boolean
    ''' <summary>
    ''' Keyed by configuration membership name; ConfigurationMembership must be one of the keys
    ''' before BaseUnit, SetConfigurationMembership or SetupElementAttributeDisplayUnit index the
    ''' list.
    ''' </summary>
    Friend _elementAttributes As New SortedList(Of String, ElementAttribute)
    Friend _configurationMembership As String = Nothing
    Private _errorprovider As New System.Windows.Forms.ErrorProvider
    Private _enterKeyPressed As Boolean
    Private _UseSpecialDisplayUnit As Boolean
    ''' <summary>
    ''' This one instance is mutated in place by SetupElementAttributeDisplayUnit and by the Unit
    ''' setter rather than replaced, so every reader sees the latest abbreviation, format and
    ''' conversion.
    ''' </summary>
    Private _ElementAttributeDisplayUnit As New Unit
    Private _SpecialDisplayUnit As Unit
    Private _SpecialAltDisplayUnit As Unit
    Private _useBaseDeviceUnitsOnly As Boolean = True
    Private _AlternateUnitFormat As String
    Private _UnitFormat As String
    Private _HideUnit As Boolean
    ''' <summary>
    ''' Baseline for dirty tracking and RestoreOldData; refreshed only by ResetControlDataDirty.
    ''' </summary>
    Private _oldControlData As String = String.Empty
    Private _controlDataDirty As Boolean
    ''' <summary>
    ''' Chooses which box and unit the conversion, formatting and Text members act on; handlers set
    ''' it before calling into ControlHelpers, and some methods save and restore it.
    ''' </summary>
    Private _currentTextBox As TextBoxType
    ''' <summary>
    ''' Last unit text written into the labels, so SetupElementAttributeDisplayUnit rebuilds labels
    ''' only when the unit actually changes.
    ''' </summary>
    Private _currentUnit As String
    Private _autoResize As Boolean = True
    Private _showAltUnitTextBox As Boolean
    Private _description As String
    Private _TextBoxReadOnlyColor As Color = SystemColors.Control
    Private _columnNumber As Integer = 1
    ''' <summary>
    ''' The helper receives the base class OnEnabledChanged and OnParentEnabledChanged as delegates,
    ''' so it can call the default behaviour the overrides below would otherwise bypass.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)
    Private _sideDescription As String
    Private _altSideDescription As String
    Private _useSideLabel As Boolean
    Private _IgnoreDeviceAndSettingsRead As Boolean
    Private _requiresConversion As Boolean = False
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

#End Region

#Region "Private Enums"
    ''' <summary>
    ''' TextBox types available for the numeric control.
    ''' </summary>
    ''' <remarks></remarks>
    Private Enum TextBoxType
        ''' <summary>
        ''' The main box, which always exists and is always visible.
        ''' </summary>
        Normal
        ''' <summary>
        ''' The second box, shown only when ShowAltUnitTextBox is True, and able to use its own
        ''' special display unit.
        ''' </summary>
        Alternate
    End Enum

#End Region

#Region "Constructor"
    ''' <summary>
    ''' Builds the child controls, lays them out, and wires data changes to redisplay.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must follow InitializeComponent because the layout reads the sizes and positions of the
        ' child label and text boxes.
        ResizeControl()

        ' Subscribing here makes every DeviceData assignment reformat both text boxes.
        AddHandler DeviceDataChanged, AddressOf NumericTextBoxAndLabel_DeviceDataChanged

    End Sub
#End Region

#Region "Private Events"

    ''' <summary>
    ''' Raised only by the DeviceData setter; RestoreOldData and AfterValidating call the handler
    ''' directly instead of raising it.
    ''' </summary>
    Friend Event DeviceDataChanged()

#End Region

#Region "Properties"

    ''' <summary>
    ''' When True and SpecialDisplayUnit is set, GetDisplayUnit prefers the special unit, and
    ''' DeviceScalingFactor reports 1.
    ''' </summary>
    Public Property UseSpecialDisplayUnit() As Boolean Implements INumericControl.UseSpecialDisplayUnit
        Get
            Return _UseSpecialDisplayUnit
        End Get
        Set(ByVal value As Boolean)
            _UseSpecialDisplayUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Fallback display unit built from the element attribute or its default display range.
    ''' </summary>
    Private Property ElementAttributeDisplayUnit() As Unit
        Get
            Return _ElementAttributeDisplayUnit
        End Get
        Set(ByVal value As Unit)
            _ElementAttributeDisplayUnit = value
        End Set
    End Property


    ''' <summary>
    ''' Used for both boxes when UseSpecialDisplayUnit is True, unless the alternate box has its own
    ''' SpecialAltDisplayUnit.
    ''' </summary>
    Public Property SpecialDisplayUnit() As Unit Implements INumericControl.SpecialDisplayUnit
        Get
            Return _SpecialDisplayUnit
        End Get
        Set(ByVal value As Unit)
            _SpecialDisplayUnit = value
        End Set
    End Property


    ''' <summary>
    ''' Takes effect only for the alternate box and only while ShowAltUnitTextBox is True.
    ''' </summary>
    Public Property SpecialAltDisplayUnit() As Unit Implements INumericControl.SpecialAltDisplayUnit
        Get
            Return _SpecialAltDisplayUnit
        End Get
        Set(ByVal value As Unit)
            _SpecialAltDisplayUnit = value
        End Set
    End Property


    ''' <summary>
    ''' Read by the key filter: a "-" is let through only when this is True and the box is empty or
    ''' its whole text is selected.
    ''' </summary>
    <Browsable(False), _
     Category("Basler Properties"), _
     Description("Set to True to allow a decimal point to be entered."), _
     DefaultValue(False)> _
    Public Property AllowNegativeSign() As Boolean Implements INumericControl.AllowNegativeSign
        Get
            Return _allowNegativeSign
        End Get
        Set(ByVal value As Boolean)
            _allowNegativeSign = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the key filter; when element attributes exist, the display format can also permit a
    ''' decimal separator even while this is False.
    ''' </summary>
    <Browsable(False), _
    Category("Basler Properties"), _
    Description("Set to True to allow a leading negative sign to be entered."), _
    DefaultValue(False)> _
    Public Property AllowDecimalPoint() As Boolean Implements INumericControl.AllowDecimalPoint
        Get
            Return _allowDecimalPoint
        End Get
        Set(ByVal value As Boolean)
            _allowDecimalPoint = value
        End Set
    End Property

    ''' <summary>
    ''' Gates the Up/Down arrow handling in both KeyDown handlers.
    ''' </summary>
    <Browsable(True), _
    Category("Basler Properties"), _
    Description("Set to True to allow the use of the Up and Down arrow keys to change the value."), _
    DefaultValue(False)> _
    Public Property AllowUpDownArrows() As Boolean Implements INumericControl.AllowUpDownArrows
        Get
            Return _allowUpDownArrows
        End Get
        Set(ByVal value As Boolean)
            _allowUpDownArrows = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and exposed here; the range check that reads it lives outside this file.
    ''' </summary>
    <Browsable(True), _
     Category("Basler Properties"), _
    Description("Determines if the base units are used for range checking or it another range that is set is used."), _
     DefaultValue(True)> _
    Public Property UseBaseDeviceUnitsOnly As Boolean Implements INumericControl.UseBaseDeviceUnitsOnly
        Get
            Return _useBaseDeviceUnitsOnly
        End Get
        Set(value As Boolean)
            _useBaseDeviceUnitsOnly = value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property ControlName As String Implements INumericControl.ControlName
        Get
            Return Me.Name
        End Get
    End Property

    ''' <summary>
    ''' Assigning this always raises DeviceDataChanged, which reformats the boxes when the value is
    ''' not empty.
    ''' </summary>
    <Browsable(False), _
     DefaultValue(""), _
     Description("Sets or retrieves the data for the device.")> _
    Public Property DeviceData() As String Implements INumericControl.DeviceData
        Get
            Return _deviceData
        End Get
        Set(ByVal value As String)
            _deviceData = value
            RaiseEvent DeviceDataChanged()
        End Set
    End Property

    ''' <summary>
    ''' Decimal-place format used by GetFormattedValue when the display unit has no DisplayFormat of
    ''' its own.
    ''' </summary>
    <Browsable(False), _
    DefaultValue(""), _
    Description("Sets the format to be used for the device data.")> _
    Public Property DeviceFormat() As String Implements INumericControl.DeviceFormat
        Get
            Return _deviceFormat
        End Get
        Set(ByVal value As String)
            _deviceFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a string; GetFormattedIncrement parses it with the regional decimal separator, and
    ''' it is also passed to FormatUtils.Format.
    ''' </summary>
    <Browsable(False), _
    DefaultValue(""), _
    Description("Sets the increment value for the device data.")> _
    Public Property DeviceNumIncrement() As String Implements INumericControl.DeviceNumIncrement
        Get
            Return _deviceNumIncrement
        End Get
        Set(ByVal value As String)
            _deviceNumIncrement = value
        End Set
    End Property

    ''' <summary>
    ''' The divisor applied to raw device data before unit conversion.
    ''' </summary>
    <Browsable(False), _
    DefaultValue(1)> _
    Public Property DeviceScalingFactor() As Double Implements INumericControl.DeviceScalingFactor
        Get
            ' A special display unit makes the stored factor irrelevant, so the getter returns 1
            ' without touching the field.
            If Not UseSpecialDisplayUnit Then
                Return _deviceScalingFactor
            Else
                Return 1
            End If
        End Get
        Set(ByVal value As Double)
            SetDeviceScalingFactor(value)
        End Set
    End Property

    ''' <summary>
    ''' Overwritten with the element attribute's Minimum whenever SetConfigurationMembership finds a
    ''' matching attribute.
    ''' </summary>
    <Browsable(False), _
    DefaultValue(""), _
    Description("Sets the minimum setting allowed.")> _
    Public Property DeviceNumMin() As String Implements INumericControl.DeviceNumMin
        Get
            Return _deviceNumMin
        End Get
        Set(ByVal value As String)
            _deviceNumMin = value
        End Set
    End Property

    <Browsable(False), _
    DefaultValue(""), _
    Description("Sets the maximum setting allowed.")> _
    Public Property DeviceNumMax() As String Implements INumericControl.DeviceNumMax
        Get
            Return _deviceNumMax
        End Get
        Set(ByVal value As String)
            _deviceNumMax = value
        End Set
    End Property

    ''' <summary>
    ''' Derived in SetConfigurationMembership from the attribute's ZeroDisable flag together with a
    ''' positive minimum.
    ''' </summary>
    <Browsable(False), _
    Description("Set true is 0 is an allowed setting when the minimum value is not 0.")> _
    Public Property DeviceNumZeroAllowed() As Boolean Implements INumericControl.DeviceNumZeroAllowed
        Get
            Return _deviceNumZeroAllowed
        End Get
        Set(ByVal value As Boolean)
            _deviceNumZeroAllowed = value
        End Set
    End Property

    ''' <summary>
    ''' Reports the attribute's own base unit rather than the display unit once attributes exist.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property BaseUnit() As String Implements INumericControl.BaseUnit
        Get
            ' With no attributes, the only unit known is the display unit set through the Unit
            ' property.
            If _elementAttributes.Count = 0 Then
                Return ElementAttributeDisplayUnit.Abbreviation
            Else
                ' Indexes by ConfigurationMembership, so membership has to be a key of the list
                ' once the list is non-empty.
                Return _elementAttributes(ConfigurationMembership).Unit.Abbreviation
            End If
        End Get
    End Property

    ''' <summary>
    ''' Composite format applied to the alternate box's unit abbreviation by GetFormattedUnit, e.g.
    ''' "[{0}]" with "V" gives "[V]".
    ''' </summary>
    Public Property AlternateUnitFormat() As String
        Get
            Return _AlternateUnitFormat
        End Get
        Set(ByVal value As String)
            _AlternateUnitFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Composite format for the main box's unit abbreviation; an empty or Nothing value shows the
    ''' bare abbreviation.
    ''' </summary>
    Public Property UnitFormat() As String Implements INumericControl.UnitFormat
        Get
            Return _UnitFormat
        End Get
        Set(ByVal value As String)
            _UnitFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Hides the unit only in the Unit getter, and so in the caption when the alternate box is off;
    ''' side labels built from GetFormattedUnit ignore it.
    ''' </summary>
    Public Property HideUnit() As Boolean Implements INumericControl.HideUnit
        Get
            Return _HideUnit
        End Get
        Set(ByVal value As Boolean)
            _HideUnit = value
        End Set
    End Property

    ''' <summary>
    ''' The getter and setter are not symmetric: reading formats the current box's display unit,
    ''' while writing sets only the fallback unit's abbreviation.
    ''' </summary>
    <Browsable(False)> _
    Public Property Unit() As String Implements INumericControl.Unit
        Get
            ' An empty return makes UpdateLabels show the bare description without a unit in
            ' parentheses.
            If HideUnit Then
                Return String.Empty
            Else
                Return GetFormattedUnit(_currentTextBox)
            End If

        End Get
        Set(ByVal value As String)
            ' Changes the shared fallback unit in place, so BaseUnit also returns this value while
            ' no attributes exist.
            ElementAttributeDisplayUnit.Abbreviation = value
        End Set
    End Property

    <Browsable(False)> _
    ReadOnly Property GetErrorType() As ControlHelpers.NumericErrorType Implements INumericControl.GetErrorType
        Get
            Return _errorType
        End Get
    End Property

    ''' <summary>
    ''' When False, the validating handler returns at once and arrow stepping is disabled.
    ''' </summary>
    <Browsable(False), _
    Description("Returns true if the object was setup correctly.")> _
    Public Property IsValidObject() As Boolean Implements INumericControl.IsValidObject
        Get
            Return _isValidObject
        End Get
        Set(ByVal value As Boolean)
            _isValidObject = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so entries added by callers are seen directly by this control.
    ''' </summary>
    <Browsable(False)> _
    ReadOnly Property ElementAttributes() As SortedList(Of String, ElementAttribute) Implements INumericControl.ElementAttributes
        Get
            Return _elementAttributes
        End Get
    End Property

    ''' <summary>
    ''' Set only through SetConfigurationMembership, which also pulls the limits for that key.
    ''' </summary>
    <Browsable(False)> _
    ReadOnly Property ConfigurationMembership() As String Implements INumericControl.ConfigurationMembership
        Get
            Return _configurationMembership
        End Get
    End Property

    ''' <summary>
    ''' Selects the element attribute for a configuration and copies its range, increment,
    ''' multiplier and format into the device fields.
    ''' </summary>
    Public Sub SetConfigurationMembership(ByVal value As String) Implements INumericControl.SetConfigurationMembership
        _configurationMembership = value
        ' Resets to the main box so the conversions below use the main box's unit.
        _currentTextBox = TextBoxType.Normal
        ' With no attributes or no membership, only the name and box are updated, and the limits
        ' keep their previous values.
        If _elementAttributes.Count > 0 AndAlso Not _configurationMembership Is Nothing Then
            ' SortedList.Item throws when the key is missing, so membership must name an existing
            ' attribute.
            Dim specificElementAttribute As ElementAttribute = _elementAttributes.Item(_configurationMembership)
            _deviceNumMin = specificElementAttribute.Minimum.ToString
            _deviceNumMax = specificElementAttribute.Maximum.ToString
            _deviceNumIncrement = specificElementAttribute.Increment.ToString
            ' The unit multiplier is stored straight into the field, bypassing
            ' SetDeviceScalingFactor.
            _deviceScalingFactor = specificElementAttribute.Unit.GetMultiplier
            _deviceFormat = specificElementAttribute.NumFormat
            'This needs to be invoked before SetAllowableCharacters
            _deviceNumZeroAllowed = specificElementAttribute.ZeroDisable AndAlso CDbl(_deviceNumMin) > 0.0
            ' The zero rule just above works like this: ZeroDisable with minimum 5 gives True,
            ' while minimum 0 gives False, since zero is then already in range. The helpers are
            ' notified first, and the allowed-character set is rebuilt afterwards from the new
            ' limits.
            ControlHelpers.ConfigurationMembershipChanged(Me, value)

            ControlHelpers.SetAllowableCharacters(Me)

        End If

    End Sub

    ''' <summary>
    ''' Works out which unit the boxes display for the current membership and whether the value has
    ''' to be converted to reach it.
    ''' </summary>
    Private Sub SetupElementAttributeDisplayUnit()
        ' Cleared first, so every early exit below leaves the control reporting that no conversion
        ' is needed.
        _requiresConversion = False
        If _elementAttributes.Count > 0 AndAlso Not _configurationMembership Is Nothing Then
            Dim displayunit As Unit
            Dim ixsatroEnc As String = String.Empty
            Dim specificElementAttribute As ElementAttribute = _elementAttributes.Item(_configurationMembership)
            ' Display ranges take priority over the attribute's own unit when any are defined.
            If specificElementAttribute.DisplayRangeAttributes.Length > 0 Then
                ' The default range is the first one whose encoding is not empty; its encoding
                ' later acts as the display format.
                Dim defaultDisplayRange As DisplayRangeAttribute = specificElementAttribute.DisplayRangeAttributes.Where(Function(rangeAttr) (rangeAttr.IxsatroEncoding <> String.Empty)).FirstOrDefault()
                ' Without a default, a message names the first range's group, and the method exits
                ' before allowed characters and labels are refreshed.
                If defaultDisplayRange Is Nothing Then
                    CustomMessageBoxController.ShowMessage(String.Format("A default display range needs to be set for the display range group '{0}'!", _
                                                                         specificElementAttribute.DisplayRangeAttributes(0).Group), "", "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
                    Exit Sub
                End If
                ' The chosen range supplies both the unit and the decimal-place format for
                ' display.
                displayunit = defaultDisplayRange.Unit
                ixsatroEnc = defaultDisplayRange.IxsatroEncoding

            Else
                ' With no display ranges, the base unit is shown as is, and the display format is
                ' left empty so _deviceFormat is used.
                displayunit = specificElementAttribute.Unit
            End If
            ' Compares the base unit with the chosen display unit; the result is exposed through
            ' RequiresConversion.
            _requiresConversion = ControlHelpers.NumericControlRequiresConversion(specificElementAttribute.Unit, displayunit)

            ' Copies fields into the shared fallback unit rather than replacing it, so
            ' GetDisplayUnit keeps returning the same object.
            ElementAttributeDisplayUnit.Abbreviation = displayunit.Abbreviation
            ElementAttributeDisplayUnit.DisplayFormat = ixsatroEnc
            ElementAttributeDisplayUnit.Conversion = displayunit.Conversion
        End If
        ' Runs even with no attributes, so the allowed characters always follow the current
        ' settings.
        ControlHelpers.SetAllowableCharacters(Me)

        ' Compares the formatted unit of the current box with the last one shown, so labels and
        ' layout are rebuilt only on a real change.
        If Me.Unit <> _currentUnit Then
            UpdateLabels()
            _currentUnit = Me.Unit
        End If
    End Sub

    ''' <summary>
    ''' Special conversion delegate of the display unit for whichever box is current.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property SpecialConversion() As NumericDisplayUnitAttribute.SpecialConversionDelegate Implements INumericControl.SpecialConversion
        Get
            Return GetDisplayUnit(_currentTextBox).ConversionMethod
        End Get
    End Property

    ''' <summary>
    ''' Interface access to the text routes to the box chosen by _currentTextBox; the Normal branch
    ''' goes through the overridden Text, which for the main box reads and writes uiTextBox.
    ''' </summary>
    <Browsable(False)> _
    Private Property INumericControl_Text() As String Implements INumericControl.Text
        Get
            If _currentTextBox = TextBoxType.Alternate Then
                Return uiAltTextBox.Text
            Else
                Return Me.Text
            End If
        End Get
        Set(ByVal value As String)
            If _currentTextBox = TextBoxType.Alternate Then
                uiAltTextBox.Text = value
            Else
                Me.Text = value
            End If

        End Set
    End Property

    ''' <summary>
    ''' Adder and multiplier come from the current box's display unit, so they change as focus moves
    ''' between boxes.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property ConversionAdder() As Double Implements INumericControl.ConversionAdder
        Get
            Return GetDisplayUnit(_currentTextBox).GetAdder()
        End Get
    End Property

    <Browsable(False)> _
    Public ReadOnly Property ConversionMultiplier() As Double Implements INumericControl.ConversionMultiplier
        Get
            Return GetDisplayUnit(_currentTextBox).GetMultiplier()
        End Get
    End Property

    ''' <summary>
    ''' Constant False, so callers never get min/max conversion from this control.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property ConvertMinMaxValues() As Boolean Implements INumericControl.ConvertMinMaxValues
        Get

            Return False


        End Get
    End Property

    ''' <summary>
    ''' Selecting everything on entry lets the first keystroke replace the value; the key filter
    ''' treats fully selected text as empty.
    ''' </summary>
    Private Sub uiAltTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAltTextBox.Enter
        uiAltTextBox.SelectAll()
        ' Recording the box here makes later formatting, conversion and validation use the
        ' alternate box's unit.
        _currentTextBox = TextBoxType.Alternate
        RaiseEvent EnterChild(Me, e)
    End Sub

    Private Sub uiTextBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTextBox.Enter
        uiTextBox.SelectAll()
        _currentTextBox = TextBoxType.Normal
        RaiseEvent EnterChild(Me, e)

    End Sub

    ''' <summary>
    ''' Both Leave handlers re-raise as LeaveChild with this control, not the inner box, as sender.
    ''' </summary>
    Private Sub uiAltTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAltTextBox.Leave
        RaiseEvent LeaveChild(Me, e)
    End Sub

    Private Sub uiTextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTextBox.Leave

        RaiseEvent LeaveChild(Me, e)

    End Sub

    ''' <summary>
    ''' Filters keystrokes for both boxes; setting e.Handled drops the character. The decimal
    ''' separator is allowed only once, plus digits, control keys and a leading minus.
    ''' </summary>
    Private Sub BaseNumericControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiTextBox.KeyPress, uiAltTextBox.KeyPress
        Dim baseTextBox As System.Windows.Forms.TextBox = DirectCast(sender, System.Windows.Forms.TextBox)

        ' Get the decimal separator
        Dim decimalSeparator As Char = FormatUtils.GetRegionalDecimalSeparator()(0)

        ' Get the current entry
        Dim currentText As String = baseTextBox.Text
        ' If the whole text is selected, the key will replace it, so checks run as if the box were
        ' empty; "12.5" fully selected still accepts "-" or a separator.
        If baseTextBox.SelectedText = currentText Then currentText = ""
        'Check if the boxtype is alternate, then only retrieve the display unit for it.
        If _elementAttributes.Count > 0 Then
            ' With attributes present, only the first decimal separator is judged here, against
            ' the display format of the box that received the key.
            If e.KeyChar = decimalSeparator AndAlso _
                        currentText.IndexOf(decimalSeparator) = -1 Then
                Dim specificElementAttributeDisplayunit As Unit
                ' The box is told apart by control name, because _currentTextBox may not match the
                ' sender yet.
                If baseTextBox.Name = "uiAltTextBox" Then
                    specificElementAttributeDisplayunit = GetDisplayUnit(TextBoxType.Alternate)
                Else
                    specificElementAttributeDisplayunit = GetDisplayUnit(TextBoxType.Normal)

                End If
                ' A non-empty display format can permit decimals on its own; the flag is the
                ' fallback when the format does not.
                If specificElementAttributeDisplayunit.DisplayFormat <> String.Empty Then

                    If Not ControlHelpers.CheckAllowDecimalPoint(specificElementAttributeDisplayunit.DisplayFormat) AndAlso _
                        Not _allowDecimalPoint Then
                        e.Handled = True
                    End If
                Else

                    ' With no display format, only the AllowDecimalPoint flag decides.
                    If Not _allowDecimalPoint Then
                        e.Handled = True
                    End If

                End If

            Else
                ' Every other key, including a second separator, falls through to the general
                ' checks below.
                GoTo defaultcheck
            End If
        Else
' General rules: one separator when allowed, any digit or control key, and a minus only into an
' empty or fully selected box.
defaultcheck:

            ' Decimal point processing
            If e.KeyChar = decimalSeparator AndAlso _
                _allowDecimalPoint AndAlso _
                currentText.IndexOf(decimalSeparator) = -1 Then
                ' Leaving e.Handled False here lets the separator reach the box.
                Exit Sub
            End If

            ' Allow digits and control characters
            If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then
                ' Enter is a control character and passes the check above, but it is swallowed so
                ' the box does not act on it; the Enter flag is tracked in uiTextBox_KeyPress.
                If e.KeyChar = vbCr Then e.Handled = True
                Exit Sub
            End If

            ' Allow leading negative signs
            If e.KeyChar = "-" AndAlso _allowNegativeSign AndAlso _
                currentText = "" Then
                ' Anything that reaches past this point, such as letters, a second minus or a
                ' second separator, is dropped.
                Exit Sub
            End If

            ' Kill everything else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Converts a displayed number back to base units using the current box's multiplier, adder and
    ''' special conversion; SpecialConversionType.Unknown is passed as the conversion kind.
    ''' </summary>
    Public Function ConvertToBaseUnits(ByVal data As Double) As Double Implements INumericControl.ConvertToBaseUnits
        Return ControlHelpers.ConvertToBaseUnits(Me.Name, data, ConversionMultiplier, ConversionAdder, SpecialConversion, SpecialConversionType.Unknown)
    End Function

    ''' <summary>
    ''' Normalises the decimal separator through FormatUtils before CDbl, then reuses the Double
    ''' overload.
    ''' </summary>
    Public Function ConvertToBaseUnits(ByVal data As String) As Double Implements INumericControl.ConvertToBaseUnits
        Return ConvertToBaseUnits(CDbl(FormatUtils.SetDecimalSeparator(data)))
    End Function

    ''' <summary>
    ''' The inverse of ConvertToBaseUnits, using the same current-box conversion values.
    ''' </summary>
    Public Function ConvertFromBaseUnits(ByVal data As Double) As Double Implements INumericControl.ConvertFromBaseUnits
        Return ControlHelpers.ConvertFromBaseUnits(Me.Name, data, ConversionMultiplier, ConversionAdder, SpecialConversion)
    End Function

    ''' <summary>
    ''' Private but still reachable through the interface; it parses like the ConvertToBaseUnits
    ''' string overload.
    ''' </summary>
    Private Function ConvertFromBaseUnits(ByVal data As String) As Double Implements INumericControl.ConvertFromBaseUnits
        Return ConvertFromBaseUnits(CDbl(FormatUtils.SetDecimalSeparator(data)))
    End Function

    ''' <summary>
    ''' Finds the smallest multiple of the increment that shows as non-zero in the current display
    ''' format, e.g. increment 0.01 shown with no decimals keeps growing i until a multiple rounds
    ''' away from 0.
    ''' </summary>
    Public Function GetFormattedIncrement() As String Implements INumericControl.GetFormattedIncrement
        Dim newValue As String
        Dim newValueFormatted As String
        Dim i As Integer
        Do
            i += 1
            ' Multiplies the parsed increment by 1, 2, 3 and so on until one of them formats as
            ' non-zero.
            newValue = (CDbl(FormatUtils.SetDecimalSeparator(_deviceNumIncrement)) * i).ToString
            ' The adder is forced to 0 because a step size must not pick up an offset such as a
            ' temperature shift; only the multiplier applies.
            newValueFormatted = GetFormattedValue(newValue, ConversionMultiplier, 0)
        Loop While CDbl(newValueFormatted) = 0
        ' Returns the formatted text rather than the raw multiple, so the step matches what the
        ' box can show.
        Return newValueFormatted
    End Function

    ''' <summary>
    ''' Formats with the current box's conversion values.
    ''' </summary>
    Public Function GetFormattedValue(ByVal value As String) As String Implements INumericControl.GetFormattedValue
        Return GetFormattedValue(value, ConversionMultiplier, ConversionAdder)
    End Function

    ''' <summary>
    ''' Turns a raw device value into display text by scaling, converting and applying the decimal
    ''' format.
    ''' </summary>
    Public Function GetFormattedValue(ByVal value As String, ByVal multiplier As Double, ByVal adder As Double) As String

        Dim formattedValue As String
        Dim rawValue As Double

        ' Decimal places come from the current box's display unit first.
        Dim decimalPlaces As String = GetDisplayUnit(_currentTextBox).DisplayFormat

        ' Late-bound division of the string by the scaling factor, e.g. "250" with factor 10 gives
        ' 25 before unit conversion.
        rawValue = value / (DeviceScalingFactor)
        ' Falls back to the attribute's NumFormat when the display unit does not define one.
        If decimalPlaces = String.Empty Then
            decimalPlaces = _deviceFormat
        End If
        ' The increment is also passed to FormatUtils.Format along with the converted value and
        ' the decimal-place format.
        formattedValue = FormatUtils.Format(ControlHelpers.ConvertFromBaseUnits(Me.Name, rawValue, multiplier, adder, SpecialConversion), decimalPlaces, _deviceNumIncrement)

        Return formattedValue

    End Function

#End Region

#Region "Show Alt Unit"

    ''' <summary>
    ''' Only stored here; ResizeControl does not read it.
    ''' </summary>
    <Browsable(True) _
    , Category("Basler Properties") _
    , Description("Set true to have the control auto resized based on the length of the description text") _
    , DefaultValue(True)> _
    Public Property AutoResize() As Boolean
        Get
            Return _autoResize
        End Get
        Set(ByVal value As Boolean)
            _autoResize = value
        End Set
    End Property


    ''' <summary>
    ''' Toggles the alternate box and its side label together, then rebuilds the layout and the
    ''' labels.
    ''' </summary>
    <Browsable(True), _
    Category("Basler Properties") _
    , Description("Set true to have the alternate unit text box visible also") _
    , DefaultValue(False)> _
    Public Property ShowAltUnitTextBox() As Boolean
        Get
            Return _showAltUnitTextBox
        End Get
        Set(ByVal value As Boolean)
            _showAltUnitTextBox = value
            ' Visibility must be set before ResizeControl, which sizes the height from whichever
            ' box is shown.
            If _showAltUnitTextBox Then
                uiAltTextBox.Visible = True
                uiAltSideLabel.Visible = True
            Else
                uiAltTextBox.Visible = False
                uiAltSideLabel.Visible = False
            End If
            ' UpdateLabels also calls ResizeControl, so layout is refreshed again after the label
            ' text changes.
            ResizeControl()
            UpdateLabels()
        End Set
    End Property

#End Region

#Region "Numeric Control Events"

    ''' <summary>
    ''' Child box events are re-raised through these events with this control as sender, so callers
    ''' subscribe once.
    ''' </summary>
    Public Event EnterChild(ByVal sender As Object, ByVal e As System.EventArgs) Implements INumericControlEvents.EnterChild
    Public Event LeaveChild(ByVal sender As Object, ByVal e As System.EventArgs) Implements INumericControlEvents.LeaveChild
    ''' <summary>
    ''' ValidatedChild is raised after the current box is recorded, so subscribers can read the
    ''' matching Text and unit.
    ''' </summary>
    Public Event ValidatedChild(ByVal sender As Object, ByVal e As System.EventArgs) Implements INumericControlEvents.ValidatedChild
    Public Event ValidatingChild(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Implements INumericControlEvents.ValidatingChild
    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs) Implements INumericControlEvents.EnterKeyPressed
    Public Event KeyDownError(ByVal sender As Object, ByVal e As System.EventArgs) Implements INumericControlEvents.KeyDownError
    Public Event SpinButtonChange(ByVal sender As Object, ByVal e As System.EventArgs) Implements INumericControlEvents.SpinButtonChange
    ''' <summary>
    ''' Raised through OnSpinChangeValidating, so code outside the class can raise it via the
    ''' interface.
    ''' </summary>
    Public Event SpinChangeValidating(ByVal sender As Object, ByVal e As SpinChangeValidatingEventArgs) Implements INumericControlEvents.SpinChangeValidating
    ''' <summary>
    ''' Friend entry point that lets other code in the assembly raise SpinChangeValidating on this
    ''' control.
    ''' </summary>
    Friend Sub OnSpinChangeValidating(ByVal e As SpinChangeValidatingEventArgs)
        RaiseEvent SpinChangeValidating(Me, e)
    End Sub
    ''' <summary>
    ''' Interface route to the same raise, for callers that only hold INumericControlEvents.
    ''' </summary>
    Private Sub INumericControlEvents_OnSpinChangeValidating(ByVal e As SpinChangeValidatingEventArgs) Implements INumericControlEvents.OnSpinChangeValidating
        OnSpinChangeValidating(e)
    End Sub

#End Region

#Region "INumericControl Implementation"

    ''' <summary>
    ''' track if data has changed by the user
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ControlDataDirty() As Boolean Implements IBaseTextBoxControl.ControlDataDirty
        Get
            ' While the control's back colour is OrangeRed, it reports not dirty whatever the flag
            ' holds.
            If Me.BackColor.Equals(Color.OrangeRed) Then
                Return False
            End If

            Return _controlDataDirty
        End Get
    End Property

    ''' <summary>
    ''' Sends the raw device string, not the formatted box text.
    ''' </summary>
    Public ReadOnly Property DataToSend() As String Implements IBaseTextBoxControl.DataToSend
        Get
            Return _deviceData
        End Get
    End Property


    ''' <summary>
    ''' Caption text; changing it rebuilds the labels, and with them the unit suffix and the layout.
    ''' </summary>
    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("String to be displayed in the Label")> _
    <Localizable(True)> _
    Public Property Description() As String Implements IBaseTextBoxControl.Description
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value

            UpdateLabels()
        End Set


    End Property

    ''' <summary>
    ''' Back colour given to both boxes when ReadOnly is set to True; it is read at that moment, so
    ''' later changes apply only on the next set.
    ''' </summary>
    <Browsable(False)> _
    <DefaultValue("Control")> _
    <Localizable(False)> _
    Public Property TextBoxReadOnlyColor As Color
        Get
            Return _TextBoxReadOnlyColor
        End Get
        Set(ByVal value As Color)
            _TextBoxReadOnlyColor = value
        End Set
    End Property

    ''' <summary>
    ''' Reads from the main box only; the setter keeps both boxes in step, so the main box stands
    ''' for both.
    ''' </summary>
    Public Property [ReadOnly]() As Boolean Implements IBaseTextBoxControl.ReadOnly
        Get
            Return uiTextBox.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            uiTextBox.ReadOnly = value
            uiAltTextBox.ReadOnly = value
            ' Read-only boxes take the configured colour; editable ones take Window when enabled
            ' and Control when disabled.
            If value Then
                uiTextBox.BackColor = TextBoxReadOnlyColor
                uiAltTextBox.BackColor = TextBoxReadOnlyColor
            Else
                If Me.Enabled Then
                    uiTextBox.BackColor = System.Drawing.SystemColors.Window
                    uiAltTextBox.BackColor = System.Drawing.SystemColors.Window
                Else
                    uiTextBox.BackColor = System.Drawing.SystemColors.Control
                    uiAltTextBox.BackColor = System.Drawing.SystemColors.Control
                End If
            End If

            ' Invalidate forces a repaint so the new back colour shows at once.
            uiTextBox.Invalidate()
            uiAltTextBox.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Makes the current device data the new baseline, which is then compared against and restored
    ''' by RestoreOldData.
    ''' </summary>
    Public Sub ResetControlDataDirty() Implements IBaseTextBoxControl.ResetControlDataDirty
        _oldControlData = _deviceData
        _controlDataDirty = False
    End Sub

    ''' <summary>
    ''' Puts back the baseline value and redisplays it through the change handler without raising
    ''' DeviceDataChanged.
    ''' </summary>
    Public Sub RestoreOldData() Implements IBaseTextBoxControl.RestoreOldData
        _deviceData = _oldControlData
        NumericTextBoxAndLabel_DeviceDataChanged()
        _controlDataDirty = False
    End Sub

    ''' <summary>
    ''' Reformats both boxes from the device data, replacing whatever the user typed with the
    ''' formatted value.
    ''' </summary>
    Public Sub AfterValidating() Implements INumericControl.AfterValidating
        NumericTextBoxAndLabel_DeviceDataChanged()
    End Sub

    ''' <summary>
    ''' Runs the same validation that the focus change would run, for the box that currently has
    ''' focus.
    ''' </summary>
    Public Sub ValidateData(ByVal e As System.ComponentModel.CancelEventArgs) Implements INumericControl.ValidateData
        ' If neither box has focus, the main box is assumed.
        If Me.uiAltTextBox.Focused Then
            _currentTextBox = NumericTextBoxAndLabel.TextBoxType.Alternate
            NumericTextBox_ValidatingChild(Me, e)
        Else
            _currentTextBox = NumericTextBoxAndLabel.TextBoxType.Normal
            NumericTextBox_ValidatingChild(Me, e)
        End If
    End Sub
#End Region

#Region "IColumnControl Implementation"

    ''' <summary>
    ''' Column position used by the column layout; values below 1 are stored as 1.
    ''' </summary>
    <Category("Basler Properties") _
     , DefaultValue(1) _
     , Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Clamps, e.g. 0 or -3 become 1, so the column is always one-based.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property
#End Region

#Region "Error Provider Space"

    ''' <summary>
    ''' Always False, so column layout never reserves error-icon space for this control.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return False
        End Get
    End Property

#End Region

#Region "ICompatibilityControl Implementation"

    ''' <summary>
    ''' Compatibility state is held entirely by the helper.
    ''' </summary>
    <Browsable(False), _
    DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    ''' <summary>
    ''' Base OnEnabledChanged is not called here; the helper was given it as a delegate in the field
    ''' initialiser.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' The helper decides the effective enabled state and sets it through MyBase, which avoids
    ''' re-entering the Enabled property of this class.
    ''' </summary>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        MyBase.Enabled = enabled
    End Sub

#End Region

#Region "IControlTesting Implementation"
    ''' <summary>
    ''' Raised from KeyUp whenever ControlHelpers.CheckTestKeyPresses recognises a test key
    ''' combination.
    ''' </summary>
    Public Event KeysPressedForTesting(ByVal whichKey As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Writes the formatted device data into both boxes, each with its own display unit.
    ''' </summary>
    Private Sub NumericTextBoxAndLabel_DeviceDataChanged()
        ' Nothing or empty data leaves both boxes as they are.
        If Not _deviceData Is Nothing AndAlso _deviceData <> String.Empty Then
            ' Saves the active box because the formatting below switches _currentTextBox.
            Dim dispBox As TextBoxType = _currentTextBox
            ' Refreshes the display unit and conversion flag first so formatting uses the current
            ' membership.
            SetupElementAttributeDisplayUnit()
            ' GetFormattedValue reads the unit through _currentTextBox, so it is switched before
            ' each box is formatted.
            _currentTextBox = TextBoxType.Normal
            Me.Text = GetFormattedValue(_deviceData)
            ' The alternate box is formatted even when hidden, so it is already correct once
            ' shown.
            _currentTextBox = NumericTextBoxAndLabel.TextBoxType.Alternate
            Me.AltText = GetFormattedValue(_deviceData)
            ' Restores the box the user was in, so focus-dependent conversions keep working.
            _currentTextBox = dispBox
        End If
    End Sub
    ''' <summary>
    ''' Handles both the control's own and the main box's KeyDown: Up/Down step the value when
    ''' arrows are allowed and the control is valid and editable.
    ''' </summary>
    Private Sub uiTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown, uiTextBox.KeyDown
        'Validate Invalid data first.
        If _isValidObject AndAlso _allowUpDownArrows AndAlso _
                                        uiTextBox.ReadOnly = False AndAlso _
                                        (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
            Dim MockValidateEvent As New System.ComponentModel.CancelEventArgs
            Me.uiTextBox_Validating(sender, MockValidateEvent)
            ' Invalid text is not stepped; KeyDownError is raised and the key goes on unhandled.
            If MockValidateEvent.Cancel Then
                RaiseEvent KeyDownError(Me, e)
                Return
            End If
            ' Marks the main box so the increment helper uses its unit and text.
            _currentTextBox = TextBoxType.Normal

            ' IIf returns Object, which is converted to Boolean: True for Up, False for Down.
            Dim directionUp As Boolean = IIf(e.KeyCode = Keys.Up, True, False)

            ControlHelpers.NumericControlIncrement(Me, directionUp)

            ' Refresh repaints right away so the stepped value shows before the event fires.
            Me.Refresh()
            e.Handled = True

            ' Unlike the other events, the sender here is the inner text box, not this control.
            RaiseEvent SpinButtonChange(sender, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Same stepping as the main box, but it validates and steps the alternate box with its own
    ''' unit.
    ''' </summary>
    Private Sub uiAltTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiAltTextBox.KeyDown
        'Validate Invalid data first.
        If _isValidObject AndAlso _allowUpDownArrows AndAlso _
                                        uiTextBox.ReadOnly = False AndAlso _
                                        (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then

            ' Validation runs against the alternate box first, because a value that fails to parse
            ' cannot be stepped.
            Dim MockValidateEvent As New System.ComponentModel.CancelEventArgs
            Me.uiAltTextBox_Validating(sender, MockValidateEvent)
            If MockValidateEvent.Cancel Then
                RaiseEvent KeyDownError(Me, e)
                Return
            End If

            ' Must be Alternate so NumericControlIncrement reads and writes the alternate box and
            ' its unit.
            _currentTextBox = TextBoxType.Alternate
            Dim directionUp As Boolean = IIf(e.KeyCode = Keys.Up, True, False)

            ControlHelpers.NumericControlIncrement(Me, directionUp)

            Me.Refresh()

            e.Handled = True

            RaiseEvent SpinButtonChange(sender, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Recording the box before raising lets the ValidatingChild handler validate the right text
    ''' and unit.
    ''' </summary>
    Private Sub uiAltTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiAltTextBox.Validating
        _currentTextBox = TextBoxType.Alternate

        RaiseEvent ValidatingChild(Me, e)
    End Sub


    ''' <summary>
    ''' Raising ValidatingChild also runs NumericTextBox_ValidatingChild, which handles this
    ''' control's own event.
    ''' </summary>
    Private Sub uiTextBox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiTextBox.Validating
        _currentTextBox = TextBoxType.Normal

        RaiseEvent ValidatingChild(Me, e)
    End Sub


    ''' <summary>
    ''' Both Validated handlers record their box, so ValidatedChild subscribers see matching values.
    ''' </summary>
    Private Sub uiAltTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiAltTextBox.Validated
        _currentTextBox = TextBoxType.Alternate
        RaiseEvent ValidatedChild(Me, e)
    End Sub

    Private Sub uiTextBox_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiTextBox.Validated
        _currentTextBox = TextBoxType.Normal
        RaiseEvent ValidatedChild(Me, e)
    End Sub

    ''' <summary>
    ''' Track if the data has changed by the user as well as 
    ''' provide validating routine. 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' When using Grid, we can't invoke DirtyDataChanged event of the 
    ''' user control because of the signature( 2 args). Due to this 
    ''' limitation, we need to track the ControlDataDirty flag(named
    ''' _controlDataDirty ). 
    '''  
    ''' </remarks>
    Private Sub NumericTextBox_ValidatingChild(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.ValidatingChild
        ' A control not set up correctly is never validated and never marked dirty.
        If Not _isValidObject Then Return

        ' The helper receives the baseline, dirty flag and error type along with the event args,
        ' and can cancel the event.
        ControlHelpers.NumericControlValidating(Me, e, _oldControlData, _controlDataDirty, _errorType)

    End Sub


    ''' <summary>
    ''' Raises EnterKeyPressed only when the Enter KeyUp follows an Enter KeyPress seen by a box,
    ''' and reports any test key combination.
    ''' </summary>
    Private Sub uiTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles uiTextBox.KeyUp, uiAltTextBox.KeyUp

        ' An Enter KeyUp with no matching KeyPress, e.g. after Enter pressed in another control
        ' moved focus here, does not raise the event.
        If e.KeyCode = Keys.Enter And _enterKeyPressed = True Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        Dim keyPress As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)

        If keyPress <> IControlTesting.KeyUpTestOptions.None Then
            RaiseEvent KeysPressedForTesting(keyPress)
        End If

        ' Cleared after every key release, so a single Enter press raises the event at most once.
        _enterKeyPressed = False

    End Sub

    ''' <summary>
    ''' Runs alongside the filtering KeyPress handler for both boxes and only records that Enter
    ''' reached a box.
    ''' </summary>
    Private Sub uiTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles uiTextBox.KeyPress, uiAltTextBox.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            'Determines if the enter key was actually pressed or the iis translated into an enter key
            _enterKeyPressed = True
        End If

    End Sub
#End Region

#Region " TextBox Control "

    ''' <summary>
    ''' Sets both boxes to the same size and then rebuilds the layout around them.
    ''' </summary>
    <Browsable(True) _
    , Category("Basler Properties") _
    , Description("Get or Set the size of the ComboBox Control")> _
    Public Property TextBoxSize() As Size
        Get
            Return uiTextBox.Size
        End Get

        Set(ByVal value As Size)
            uiTextBox.Size = value
            uiAltTextBox.Size = value
            ResizeControl()
        End Set
    End Property

    ''' <summary>
    ''' Exposes the main inner box; assigning a new box replaces the field only and does not
    ''' re-parent, lay out or rewire it.
    ''' </summary>
    <Browsable(True) _
       , Category("Basler Properties") _
       , Description("TextBox Control")> _
    Public Property TextBox() As System.Windows.Forms.TextBox
        Get
            Return uiTextBox
        End Get
        Set(ByVal value As System.Windows.Forms.TextBox)
            uiTextBox = value
        End Set
    End Property

    <Browsable(True) _
   , Category("Basler Properties") _
   , Description("TextBox Control")> _
    Public ReadOnly Property Control() As System.Windows.Forms.Control
        Get
            Return uiTextBox
        End Get
    End Property

    <Browsable(True) _
   , Category("Basler Properties") _
   , Description("Label Control")> _
    Public ReadOnly Property Label() As System.Windows.Forms.Label
        Get
            Return uiLabel
        End Get
    End Property

    <Browsable(True) _
   , Category("Basler Properties") _
   , Description("Side Label Control")> _
    Public Property SideLabel() As System.Windows.Forms.Label
        Get
            Return uiSideLabel
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            uiSideLabel = value
        End Set
    End Property

    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("String to be displayed in the side label")> _
    <Localizable(True)> _
    Public Property SideDescription() As String
        Get
            Return _sideDescription
        End Get
        Set(ByVal value As String)
            _sideDescription = value

            UpdateLabels()
        End Set


    End Property

    <Browsable(True)> _
    <Category("Basler Properties")> _
    <Description("String to be displayed in the alt side label")> _
    <Localizable(True)> _
    Public Property AltSideDescription() As String
        Get
            Return _altSideDescription
        End Get
        Set(ByVal value As String)
            _altSideDescription = value
            UpdateLabels()

        End Set


    End Property

    <Category("Basler Properties")> _
    <Description("Boolean which determines whether side label is used")> _
    <DefaultValue(False)> _
    Public Property UseSideLabel() As Boolean
        Get
            Return _useSideLabel
        End Get
        Set(ByVal value As Boolean)
            _useSideLabel = value
            UpdateLabels()
        End Set
    End Property

#End Region

#Region "Backcolor Changed"
    ''' <summary>
    ''' Keeps the main box and the caption in step with the control's back colour.
    ''' </summary>
    Private Sub BaslerTextBoxAndLabel_BackColorChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.BackColorChanged

        uiTextBox.BackColor = Me.BackColor
        uiLabel.BackColor = Me.BackColor

    End Sub
#End Region


#Region "Text Property access"
    ''' <summary>
    ''' Reads from whichever box is current, but always writes to the main box; use AltText to write
    ''' the alternate box.
    ''' </summary>
    <Browsable(True) _
    , DefaultValue("") _
    , Category("Basler Properties") _
    , Description("String to be displayed in the TextBox")> _
    Public Overrides Property Text() As String
        Get
            ' The Alternate branch is what makes conversions read the alternate box while it is
            ' active.
            If _currentTextBox = TextBoxType.Alternate Then
                Return uiAltTextBox.Text
            Else
                Return uiTextBox.Text
            End If

        End Get

        Set(ByVal value As String)
            ' Writes to the main box regardless of _currentTextBox.
            uiTextBox.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Direct access to the alternate box text, used when formatting device data for it.
    ''' </summary>
    <Browsable(True) _
    , DefaultValue("") _
    , Category("Basler Properties") _
    , Description("String to be displayed in the Alternate TextBox")> _
    Public Property AltText() As String
        Get
            Return uiAltTextBox.Text
        End Get

        Set(ByVal value As String)
            uiAltTextBox.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and exposed here for code that reads device data and settings.
    ''' </summary>
    <Browsable(False)> _
    Public Property IgnoreDeviceAndSettingsRead() As Boolean Implements INumericControl.IgnoreDeviceAndSettingsRead
        Get
            Return _IgnoreDeviceAndSettingsRead
        End Get
        Set(ByVal value As Boolean)
            _IgnoreDeviceAndSettingsRead = value
        End Set
    End Property
#End Region

#Region "IErrorAware interface"

    ''' <summary>
    ''' Shows an error icon beside the main side label, not the text box, using the given alignment,
    ''' padding and blink settings.
    ''' </summary>
    Public Sub SetError(message As String, Optional alignment As ErrorIconAlignment = ErrorIconAlignment.MiddleRight, Optional padding As Integer = 2, Optional blinkrate As Integer = 500, Optional style As ErrorBlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError) Implements IErrorAware.SetError

        With Me._errorprovider
            ' Clears any earlier error before the icon placement and blink settings change, so the
            ' new message is set on a clean state.
            .SetError(Me.uiSideLabel, String.Empty)
            .SetIconAlignment(Me.uiSideLabel, alignment)
            .SetIconPadding(Me.uiSideLabel, padding)
            .BlinkRate = blinkrate
            .BlinkStyle = style
            ' An empty message clears the icon, as ErrorProvider does.
            .SetError(Me.uiSideLabel, message)
        End With

    End Sub

#End Region

    'Make room for unit label
    Private Sub ResizeControl()
        ' Stacks the boxes under the caption: a label bottom of 15 with margin 3 puts the main box
        ' at 18, and a box height of 20 puts the alternate box at 41.
        uiTextBox.Top = uiLabel.Bottom + uiLabel.Margin.Bottom
        uiSideLabel.Top = uiTextBox.Top
        ' The 3-pixel gap is also used for the side labels and the bottom padding.
        uiAltTextBox.Top = uiTextBox.Bottom + 3
        uiAltSideLabel.Top = uiAltTextBox.Top
        uiSideLabel.Left = uiTextBox.Right + 3
        uiAltSideLabel.Left = uiAltTextBox.Right + 3
        ' The alternate side label takes the main box's width, so both side labels can line up.
        uiAltSideLabel.Width = uiTextBox.Width
        ' The width covers the wider of the caption and the box, plus side labels only when used,
        ' plus one box height; e.g. 100, 80, side labels 40 and 30, height 20 gives 160.
        Dim controlWidth As Integer = Math.Max(uiTextBox.Width, uiLabel.Size.Width)
        Dim textBoxHeight As Integer = uiTextBox.Height
        Dim sidelabelWidth As Integer = If(_useSideLabel, Math.Max(uiSideLabel.Width, uiAltSideLabel.Width), 0)

        Me.Width = controlWidth + sidelabelWidth + textBoxHeight
        ' The height ends at the lowest visible box plus 3, so a hidden alternate box takes no
        ' space.
        Me.Height = If(_showAltUnitTextBox, uiAltTextBox.Bottom, uiTextBox.Bottom)
        Me.Height += 3
    End Sub

    ''' <summary>
    ''' Reads from the main box only, even while the alternate box is current.
    ''' </summary>
    ReadOnly Property SelectedText() As String Implements INumericControl.SelectedText
        Get
            Return uiTextBox.SelectedText
        End Get
    End Property

    ''' <summary>
    ''' Friend setter lets helper code in the assembly mark the data dirty or clean.
    ''' </summary>
    Friend Sub SetControlDataDirty(ByVal value As Boolean)
        _controlDataDirty = value
    End Sub

    ''' <summary>
    ''' Rebuilds the caption and side label text from the description, side descriptions and units,
    ''' then redoes the layout.
    ''' </summary>
    Private Sub UpdateLabels()
        ' With the alternate box shown, units move from the caption into the side labels.
        If Me.ShowAltUnitTextBox Then
            ' Forces side labels on so ResizeControl leaves width for the unit text; the field is
            ' set directly, so UpdateLabels is not called again.
            _useSideLabel = True
            'Set up Normal
            If Me.SideDescription <> String.Empty Then
                uiLabel.Text = String.Format("{0} ({1})", Me.Description, Me.SideDescription)
            Else
                uiLabel.Text = Me.Description
            End If

            ' Units are shown only when element attributes exist; otherwise both side labels are
            ' blanked.
            If _elementAttributes.Count > 0 Then

                ' The main unit needs a membership; the alternate unit can still come from
                ' SpecialAltDisplayUnit.
                If Not Me.ConfigurationMembership Is Nothing Then
                    uiSideLabel.Text = Me.GetFormattedUnit(TextBoxType.Normal)
                Else
                    uiSideLabel.Text = String.Empty
                End If

                uiAltSideLabel.Text = Me.GetFormattedUnit(TextBoxType.Alternate)
            Else
                uiSideLabel.Text = String.Empty
                uiAltSideLabel.Text = String.Empty
            End If
        Else
            ' Without the alternate box, the unit rides in the caption, e.g. "Speed (rpm)", unless
            ' HideUnit or an empty unit leaves the bare description.
            If Me.Unit = String.Empty Then
                uiLabel.Text = Me.Description
            Else
                uiLabel.Text = String.Format("{0} ({1})", Me.Description, Me.Unit)
            End If

            ' The side label is filled only when used; it is not cleared when turned off.
            If _useSideLabel Then
                uiSideLabel.Text = _sideDescription

            End If
        End If
        ' Label text changes can alter widths, so layout is recomputed last.
        ResizeControl()
    End Sub


#Region "BaslerControl Methods"
    ''' <summary>
    ''' Reports the main box's state, which the ReadOnly setter keeps equal to the alternate box's.
    ''' </summary>
    Public Function IsReadOnly() As Boolean Implements INumericControl.IsReadOnly
        Return uiTextBox.ReadOnly
    End Function
#End Region

    Public Sub IncrementDown() Implements INumericControl.IncrementDown

    End Sub

    Public Sub IncrementUp() Implements INumericControl.IncrementUp

    End Sub

    ''' <summary>
    ''' Value last computed by SetupElementAttributeDisplayUnit; False until device data has been
    ''' displayed at least once.
    ''' </summary>
    Public Function RequiresConversion() As Boolean Implements INumericControl.RequiresConversion
        Return _requiresConversion
    End Function

#Region "IColumnControl implementation"

    ''' <summary>
    ''' Alignment of the control within its column.
    ''' </summary>
    <Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Like TextBoxSize, but changes only the width of both boxes.
    ''' </summary>
    Public Sub SetTextBoxWidth(ByVal w As Integer)
        uiTextBox.Width = w
        uiAltTextBox.Width = w
        ResizeControl()
    End Sub

    ''' <summary>
    ''' Lets outside layout code rerun ResizeControl, e.g. after fonts or text change.
    ''' </summary>
    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ResizeControl()
    End Sub


    ''' <summary>
    ''' Picks the unit for a box: the alternate box's special unit first, then the shared special
    ''' unit, then the element-attribute unit.
    ''' </summary>
    Private Function GetDisplayUnit(ByVal boxType As TextBoxType) As Unit
        ' The alternate special unit applies only while the alternate box is visible; otherwise
        ' the alternate box falls back like the main box.
        If boxType = TextBoxType.Alternate AndAlso Me.ShowAltUnitTextBox AndAlso Not Me.SpecialAltDisplayUnit Is Nothing Then
            Return Me.SpecialAltDisplayUnit
        ElseIf Me.UseSpecialDisplayUnit AndAlso Not Me.SpecialDisplayUnit Is Nothing Then
            Return Me.SpecialDisplayUnit
        Else
            ' The fallback is never Nothing because the field is created with New.
            Return Me.ElementAttributeDisplayUnit
        End If
    End Function

    ''' <summary>
    ''' Builds the unit text for a box from its display unit and that box's format string.
    ''' </summary>
    Private Function GetFormattedUnit(ByVal boxType As TextBoxType) As String
        Dim foundUnit As Unit = GetDisplayUnit(boxType)
        Dim Abbreviation As String = foundUnit.Abbreviation
        ' A CustomUnit can ask to show the element-attribute abbreviation instead of its own.
        If TypeOf foundUnit Is CustomUnit AndAlso DirectCast(foundUnit, CustomUnit).UseBaseUnitAbbreviation Then
            Abbreviation = Me.ElementAttributeDisplayUnit.Abbreviation
        End If
        Dim formatString As String
        ' Each box has its own format string.
        If boxType = TextBoxType.Alternate Then
            formatString = Me.AlternateUnitFormat
        Else
            formatString = Me.UnitFormat
        End If

        ' No format means the abbreviation is used as is.
        If String.IsNullOrEmpty(formatString) Then
            Return Abbreviation
        Else
            ' The format gets the abbreviation as argument {0}.
            Return String.Format(formatString, Abbreviation)
        End If
    End Function
    ''' <summary>
    ''' Writes the field only; the getter still returns 1 while UseSpecialDisplayUnit is True.
    ''' </summary>
    Public Sub SetDeviceScalingFactor(ByVal value As Double)
        _deviceScalingFactor = value
    End Sub

    ''' <summary>
    ''' Lets the helper handle focus-related messages first; a handled message never reaches the
    ''' base WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        If Not ControlHelpers.SelectOwnControlOnFocus(Me, m) Then MyBase.WndProc(m)
    End Sub

End Class
