' SetConfigurationMembership is the setup step. It picks one ElementAttributes entry by key,
' copies its minimum, maximum, increment, scaling multiplier, format and zero rule into the
' fields, then fills the element display unit from the first display range that has an encoding.
' GetDisplayUnit chooses between that unit and the special display unit. Unit, the conversion
' multiplier, adder and method, and GetFormattedValue all go through it, so one flag switches how
' every value is shown. Key filtering, validation and stepping are done by ControlHelpers with
' this control as argument, and ValidateData acts only once IsValidObject is True.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

''' <summary>
''' Text box holding one numeric device setting. The device value (DeviceData) is kept as a string in
''' device units; the text shows it divided by the scaling factor and converted to the display unit.
''' Keys are filtered to what the range and format allow, and ValidateData checks the entered text
''' against the range and step (ControlHelpers.CheckNumValue).
''' </summary>
Public Class BaseNumericControl
    Inherits System.Windows.Forms.TextBox
    Implements INumericControl

#Region "Member Variables"
    ''' <summary>
    ''' Nothing until first set. ValidateData treats Nothing or non-numeric text as "0", and
    ''' SetConfigurationMembership reformats only when this is numeric.
    ''' </summary>
    Protected Friend _deviceData As String
    ''' <summary>
    ''' These four stay empty until set directly or by SetConfigurationMembership, which writes the
    ''' attribute's values as strings.
    ''' </summary>
    Protected Friend _deviceFormat As String = String.Empty
    Protected Friend _deviceNumIncrement As String = String.Empty
    Protected Friend _deviceNumMin As String = String.Empty
    Protected Friend _deviceNumMax As String = String.Empty
    Protected Friend _deviceNumZeroAllowed As Boolean
    ''' <summary>
    ''' Starts at 1, meaning no scaling, and is replaced by the attribute unit's multiplier.
    ''' DeviceScalingFactor returns 1 instead while UseSpecialDisplayUnit is True.
    ''' </summary>
    Protected Friend _deviceScalingFactor As Double = 1
    ''' <summary>
    ''' Starts at NoErrors and is handed to ControlHelpers.NumericControlValidating in ValidateData.
    ''' GetErrorType returns it.
    ''' </summary>
    Protected Friend _errorType As ControlHelpers.NumericErrorType = ControlHelpers.NumericErrorType.NoErrors
    ''' <summary>
    ''' False by default, so ValidateData returns at once until a caller sets IsValidObject.
    ''' </summary>
    Protected Friend _isValidObject As Boolean
    ''' <summary>
    ''' Keyed by configuration name. SortedList keys are unique, and its indexer throws
    ''' KeyNotFoundException for an absent key, so SetConfigurationMembership and BaseUnit need the
    ''' chosen key to be present.
    ''' </summary>
    Protected Friend _elementAttributes As New SortedList(Of String, ElementAttribute)
    ''' <summary>
    ''' Nothing means no configuration is chosen. BaseUnit then uses the display unit's
    ''' abbreviation.
    ''' </summary>
    Protected Friend _configurationMembership As String = Nothing
    Protected Friend _allowUpDownArrows As Boolean
    ''' <summary>When set, every key down steps the value (Up steps up, any other key down).</summary>
    Protected Friend _forceKeyDownProcessing As Boolean
    Private _allowDecimalPoint As Boolean
    Private _allowNegativeSign As Boolean
    ''' <summary>
    ''' True by default. This class only stores it and exposes it through the property.
    ''' </summary>
    Private _useBaseDeviceUnitsOnly As Boolean = True
    Private _ignoreDeviceAndSettingsRead As Boolean
    ''' <summary>
    ''' Set by SetConfigurationMembership from comparing the device unit with the chosen display
    ''' unit. False until then.
    ''' </summary>
    Private _requiresConversion As Boolean
    Private _useSpecialDisplayUnit As Boolean
    ''' <summary>
    ''' Never replaced after construction. SetConfigurationMembership, the Unit setter and
    ''' AddDisplayUnitDelegate each change fields of this one object, so what one of them sets
    ''' survives the others.
    ''' </summary>
    Private _elementAttributeDisplayUnit As New Unit
    ''' <summary>
    ''' Nothing until assigned. While it is Nothing, GetDisplayUnit ignores UseSpecialDisplayUnit.
    ''' </summary>
    Private _specialDisplayUnit As Unit
    Private _specialAltDisplayUnit As Unit
    ''' <summary>
    ''' A composite format whose {0} receives the abbreviation. Null or empty means the bare
    ''' abbreviation is shown.
    ''' </summary>
    Private _unitFormat As String
    Private _hideUnit As Boolean
#End Region

    ''' <summary>Raised by every assignment of DeviceData.</summary>
    Public Event DeviceDataChanged()

#Region "Properties"
    <Browsable(False), DefaultValue(""), Description("Sets or retrieves the data for the device.")>
    Public Property DeviceData() As String Implements INumericControl.DeviceData
        Get
            Return _deviceData
        End Get
        Set(ByVal value As String)
            ' The event is raised even when the new value equals the old one.
            _deviceData = value
            RaiseEvent DeviceDataChanged()
        End Set
    End Property

    <Browsable(False), DefaultValue(""), Description("Sets the format to be used for the device data.")>
    Public Property DeviceFormat() As String Implements INumericControl.DeviceFormat
        Get
            Return _deviceFormat
        End Get
        Set(ByVal value As String)
            _deviceFormat = value
        End Set
    End Property

    <Browsable(False), DefaultValue(""), Description("Sets the increment value for the device data.")>
    Public Property DeviceNumIncrement() As String Implements INumericControl.DeviceNumIncrement
        Get
            Return _deviceNumIncrement
        End Get
        Set(ByVal value As String)
            _deviceNumIncrement = value
        End Set
    End Property

    <Browsable(False), DefaultValue(""), Description("Sets the minimum setting allowed.")>
    Public Property DeviceNumMin() As String Implements INumericControl.DeviceNumMin
        Get
            Return _deviceNumMin
        End Get
        Set(ByVal value As String)
            _deviceNumMin = value
        End Set
    End Property

    <Browsable(False), DefaultValue(""), Description("Sets the maximum setting allowed.")>
    Public Property DeviceNumMax() As String Implements INumericControl.DeviceNumMax
        Get
            Return _deviceNumMax
        End Get
        Set(ByVal value As String)
            _deviceNumMax = value
        End Set
    End Property

    <Browsable(False), Description("Set true if 0 is an allowed setting when the minimum value is not 0.")>
    Public Property DeviceNumZeroAllowed() As Boolean Implements INumericControl.DeviceNumZeroAllowed
        Get
            Return _deviceNumZeroAllowed
        End Get
        Set(ByVal value As Boolean)
            _deviceNumZeroAllowed = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property DeviceScalingFactor() As Double Implements INumericControl.DeviceScalingFactor
        Get
            ' A special display unit carries its own conversion.
            If UseSpecialDisplayUnit Then Return 1
            Return _deviceScalingFactor
        End Get
    End Property

    <Browsable(False), DefaultValue(False)>
    Public Property AllowNegativeSign() As Boolean Implements INumericControl.AllowNegativeSign
        Get
            Return _allowNegativeSign
        End Get
        Set(ByVal value As Boolean)
            _allowNegativeSign = value
        End Set
    End Property

    <Browsable(False), DefaultValue(False)>
    Public Property AllowDecimalPoint() As Boolean Implements INumericControl.AllowDecimalPoint
        Get
            Return _allowDecimalPoint
        End Get
        Set(ByVal value As Boolean)
            _allowDecimalPoint = value
        End Set
    End Property

    <Browsable(True), DefaultValue(False), Category("Basler Properties"),
     Description("Set to True to allow the use of the Up and Down arrow keys to change the value.")>
    Public Property AllowUpDownArrows() As Boolean Implements INumericControl.AllowUpDownArrows
        Get
            Return _allowUpDownArrows
        End Get
        Set(ByVal value As Boolean)
            _allowUpDownArrows = value
        End Set
    End Property

    <Browsable(True), DefaultValue(True), Category("Basler Properties")>
    Public Property UseBaseDeviceUnitsOnly() As Boolean Implements INumericControl.UseBaseDeviceUnitsOnly
        Get
            Return _useBaseDeviceUnitsOnly
        End Get
        Set(ByVal value As Boolean)
            _useBaseDeviceUnitsOnly = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property ControlName() As String Implements INumericControl.ControlName
        Get
            Return Me.Name
        End Get
    End Property

    <Browsable(False), Description("Returns the type of error, NoErrors if there were no errors.")>
    Public ReadOnly Property GetErrorType() As ControlHelpers.NumericErrorType Implements INumericControl.GetErrorType
        Get
            Return _errorType
        End Get
    End Property

    <Browsable(False), Description("Returns true if the object was setup correctly.")>
    Public Property IsValidObject() As Boolean Implements INumericControl.IsValidObject
        Get
            Return _isValidObject
        End Get
        Set(ByVal value As Boolean)
            _isValidObject = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property ElementAttributes() As SortedList(Of String, ElementAttribute) Implements INumericControl.ElementAttributes
        Get
            Return _elementAttributes
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property ConfigurationMembership() As String Implements INumericControl.ConfigurationMembership
        Get
            Return _configurationMembership
        End Get
    End Property

    <Browsable(False)>
    Public Property IgnoreDeviceAndSettingsRead() As Boolean Implements INumericControl.IgnoreDeviceAndSettingsRead
        Get
            Return _ignoreDeviceAndSettingsRead
        End Get
        Set(ByVal value As Boolean)
            _ignoreDeviceAndSettingsRead = value
        End Set
    End Property

    Public Property UseSpecialDisplayUnit() As Boolean Implements INumericControl.UseSpecialDisplayUnit
        Get
            Return _useSpecialDisplayUnit
        End Get
        Set(ByVal value As Boolean)
            _useSpecialDisplayUnit = value
        End Set
    End Property

    <Browsable(False)>
    Public Property SpecialDisplayUnit() As Unit Implements INumericControl.SpecialDisplayUnit
        Get
            Return _specialDisplayUnit
        End Get
        Set(ByVal value As Unit)
            _specialDisplayUnit = value
        End Set
    End Property

    <Browsable(False)>
    Public Property SpecialAltDisplayUnit() As Unit Implements INumericControl.SpecialAltDisplayUnit
        Get
            Return _specialAltDisplayUnit
        End Get
        Set(ByVal value As Unit)
            _specialAltDisplayUnit = value
        End Set
    End Property

    <Browsable(False)>
    Public Property UnitFormat() As String Implements INumericControl.UnitFormat
        Get
            Return _unitFormat
        End Get
        Set(ByVal value As String)
            _unitFormat = value
        End Set
    End Property

    Public Property HideUnit() As Boolean Implements INumericControl.HideUnit
        Get
            Return _hideUnit
        End Get
        Set(ByVal value As Boolean)
            _hideUnit = value
        End Set
    End Property

    ''' <summary>The display unit's abbreviation, put through UnitFormat ("{0}") when one is set.</summary>
    <Browsable(False)>
    Public Property Unit() As String Implements INumericControl.Unit
        Get
            ' With abbreviation "V" and UnitFormat "[{0}]" the result is "[V]". HideUnit overrides
            ' both and gives an empty string.
            If HideUnit Then Return String.Empty
            Dim abbreviation As String = GetDisplayUnit().Abbreviation
            If String.IsNullOrEmpty(_unitFormat) Then Return abbreviation
            Return String.Format(_unitFormat, abbreviation)
        End Get
        Set(ByVal value As String)
            ' The setter writes only the element display unit. While a special display unit is
            ' active, the getter does not return what was set here.
            _elementAttributeDisplayUnit.Abbreviation = value
        End Set
    End Property

    <Browsable(False)>
    Public ReadOnly Property BaseUnit() As String Implements INumericControl.BaseUnit
        Get
            ' Without attributes or a chosen membership, the display unit's abbreviation stands in
            ' for the base unit.
            If _elementAttributes.Count = 0 OrElse _configurationMembership Is Nothing Then
                Return _elementAttributeDisplayUnit.Abbreviation
            End If
            ' Otherwise the attribute's own unit is used, which differs from Unit when a display
            ' range chose another unit. A membership key missing from the list throws here.
            Return _elementAttributes(_configurationMembership).Unit.Abbreviation
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property SpecialConversion() As NumericDisplayUnitAttribute.SpecialConversionDelegate Implements INumericControl.SpecialConversion
        Get
            ' This, ConversionMultiplier and ConversionAdder all read GetDisplayUnit, so toggling
            ' UseSpecialDisplayUnit changes all three together.
            Return GetDisplayUnit().ConversionMethod
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property ConversionMultiplier() As Double Implements INumericControl.ConversionMultiplier
        Get
            Return GetDisplayUnit().GetMultiplier()
        End Get
    End Property

    <Browsable(False)>
    Public ReadOnly Property ConversionAdder() As Double Implements INumericControl.ConversionAdder
        Get
            Return GetDisplayUnit().GetAdder()
        End Get
    End Property

    ''' <summary>Minimum and maximum are kept in device units and never converted here.</summary>
    <Browsable(False)>
    Public ReadOnly Property ConvertMinMaxValues() As Boolean Implements INumericControl.ConvertMinMaxValues
        Get
            Return False
        End Get
    End Property

    Private ReadOnly Property INumericControl_SelectedText() As String Implements INumericControl.SelectedText
        Get
            ' Exposes TextBox.SelectedText through the interface by an explicit, private
            ' implementation, so no second public member of that name is added.
            Return Me.SelectedText
        End Get
    End Property

    Public Overrides Property Text() As String Implements INumericControl.Text
        Get
            ' Overridden only to implement INumericControl.Text. Reads and writes go straight to
            ' the TextBox.
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' The unit the text is shown in: the special display unit when it is in use, else the unit of
    ''' the element attribute (or of its default display range).
    ''' </summary>
    Protected Function GetDisplayUnit() As Unit
        ' Needs both the flag and an assigned unit. With the flag set but no unit, the element
        ' display unit is returned.
        If UseSpecialDisplayUnit AndAlso _specialDisplayUnit IsNot Nothing Then
            Return _specialDisplayUnit
        End If
        Return _elementAttributeDisplayUnit
    End Function

    ''' <summary>
    ''' Takes range, step, scaling and format from the element attribute named by value (a key of
    ''' ElementAttributes) and shows the value in that attribute's display unit.
    ''' </summary>
    Public Sub SetConfigurationMembership(ByVal value As String) Implements INumericControl.SetConfigurationMembership
        ' Stored before the early exit, so ConfigurationMembership and BaseUnit follow the new key
        ' even when nothing else changes.
        _configurationMembership = value
        ' With no attributes or a Nothing key, range, step, format and the character filter keep
        ' their previous state.
        If _elementAttributes.Count = 0 OrElse value Is Nothing Then Exit Sub

        ' Throws KeyNotFoundException when value is not a key of ElementAttributes.
        Dim attr As ElementAttribute = _elementAttributes.Item(value)
        _deviceNumMin = attr.Minimum.ToString
        _deviceNumMax = attr.Maximum.ToString
        _deviceNumIncrement = attr.Increment.ToString
        ' The device unit's multiplier becomes the scaling factor, which GetFormattedValue and
        ' GetFormattedIncrement divide by.
        _deviceScalingFactor = attr.Unit.GetMultiplier
        _deviceFormat = attr.NumFormat
        ' Zero is marked allowed only when it lies below the range. With ZeroDisable set, minimum
        ' "0.5" gives True, minimum "0" gives False, and a non-numeric minimum gives False.
        _deviceNumZeroAllowed = attr.ZeroDisable AndAlso IsNumeric(_deviceNumMin) AndAlso CDbl(_deviceNumMin) > 0.0

        Dim displayUnit As Unit = attr.Unit
        Dim displayFormat As String = String.Empty
        If attr.DisplayRangeAttributes IsNot Nothing AndAlso attr.DisplayRangeAttributes.Length > 0 Then
            ' The first range with a non-empty encoding is the default. When none has one,
            ' FirstOrDefault gives Nothing and the attribute's own unit is kept with an empty
            ' format, so GetFormattedValue falls back to _deviceFormat.
            Dim defaultRange As DisplayRangeAttribute = attr.DisplayRangeAttributes.Where(Function(r) r.IxsatroEncoding <> String.Empty).FirstOrDefault()
            If defaultRange IsNot Nothing Then
                displayUnit = defaultRange.Unit
                displayFormat = defaultRange.IxsatroEncoding
            End If
        End If
        ' Compares the device unit with the chosen display unit. RequiresConversion reports the
        ' result.
        _requiresConversion = ControlHelpers.NumericControlRequiresConversion(attr.Unit, displayUnit)
        ' Copied field by field into the existing object, so a ConversionMethod set earlier by
        ' AddDisplayUnitDelegate is kept.
        _elementAttributeDisplayUnit.Abbreviation = displayUnit.Abbreviation
        _elementAttributeDisplayUnit.DisplayFormat = displayFormat
        _elementAttributeDisplayUnit.Conversion = displayUnit.Conversion

        ' Existing data is passed on only when it is numeric. Nothing, empty or non-numeric data
        ' skips this step.
        If Not String.IsNullOrEmpty(_deviceData) AndAlso IsNumeric(_deviceData) Then
            ControlHelpers.ConfigurationMembershipChanged(Me, value)
        End If
        ' Runs on every path past the early exit, so the key filter follows the newly loaded
        ' attributes.
        ControlHelpers.SetAllowableCharacters(Me)
    End Sub

    ''' <summary>
    ''' Checks the text against range and step; on success DeviceData takes the value (base units).
    ''' A subclass that keeps its own baseline and dirty flag overrides this.
    ''' </summary>
    Public Sub AfterValidating() Implements INumericControl.AfterValidating
        ' Only raises the event and does not touch _deviceData, so listeners see whatever
        ' DeviceData already holds.
        RaiseEvent DeviceDataChanged()
    End Sub

    Public Overridable Sub ValidateData(ByVal e As CancelEventArgs) Implements INumericControl.ValidateData
        ' Returns without touching e, so before setup this control never cancels the validation.
        If Not _isValidObject Then Exit Sub
        Dim dirty As Boolean
        ' The baseline handed to the helper: Nothing or "abc" becomes "0", while "12.5" stays
        ' "12.5".
        Dim oldData As String = If(IsNumeric(_deviceData), _deviceData, "0")
        ControlHelpers.NumericControlValidating(Me, e, oldData, dirty, _errorType)
    End Sub

    Public Function ConvertToBaseUnits(ByVal data As Double) As Double Implements INumericControl.ConvertToBaseUnits
        ' Uses the display unit's multiplier, adder and special method, so the result depends on
        ' which unit GetDisplayUnit picks. SpecialConversionType.Unknown is passed as the
        ' conversion type.
        Return ControlHelpers.ConvertToBaseUnits(Me.Name, data, ConversionMultiplier, ConversionAdder, SpecialConversion, SpecialConversionType.Unknown)
    End Function

    Public Function ConvertToBaseUnits(ByVal data As String) As Double Implements INumericControl.ConvertToBaseUnits
        ' The string overloads normalise the decimal separator first. CDbl throws
        ' InvalidCastException for text that is not a number.
        Return ConvertToBaseUnits(CDbl(FormatUtils.SetDecimalSeparator(data)))
    End Function

    Public Function ConvertFromBaseUnits(ByVal data As Double) As Double Implements INumericControl.ConvertFromBaseUnits
        Return ControlHelpers.ConvertFromBaseUnits(Me.Name, data, ConversionMultiplier, ConversionAdder, SpecialConversion)
    End Function

    Public Function ConvertFromBaseUnits(ByVal data As String) As Double Implements INumericControl.ConvertFromBaseUnits
        Return ConvertFromBaseUnits(CDbl(FormatUtils.SetDecimalSeparator(data)))
    End Function

    Public Function IsReadOnly() As Boolean Implements INumericControl.IsReadOnly
        Return Me.ReadOnly
    End Function

    Public Function RequiresConversion() As Boolean Implements INumericControl.RequiresConversion
        Return _requiresConversion
    End Function

    ''' <summary>Device value to display text: scaled, converted to the display unit, formatted.</summary>
    Public Function GetFormattedValue(ByVal value As String) As String Implements INumericControl.GetFormattedValue
        Dim format As String = GetDisplayUnit().DisplayFormat
        If String.IsNullOrEmpty(format) Then format = _deviceFormat
        ' Example: device value "1500" with scaling factor 1000 gives 1.5. That is then converted
        ' to the display unit and formatted with the display range's format, or with _deviceFormat
        ' when the range has none.
        Dim rawValue As Double = CDbl(FormatUtils.SetDecimalSeparator(value)) / DeviceScalingFactor
        Return FormatUtils.Format(ConvertFromBaseUnits(rawValue), format, _deviceNumIncrement)
    End Function

    ''' <summary>The smallest multiple of the increment that the display format shows as non-zero.</summary>
    Public Function GetFormattedIncrement() As String Implements INumericControl.GetFormattedIncrement
        Dim increment As Double = CDbl(FormatUtils.SetDecimalSeparator(_deviceNumIncrement))
        ' A zero step would make the loop below endless, since every multiple would format as 0.
        If increment = 0 Then Return "0"
        Dim formatted As String
        Dim i As Integer
        Do
            i += 1
            ' Uses only the multiplier, not the adder or a special method, and the device format
            ' rather than the display format. For example, step 0.001 under a two-decimal format
            ' prints 0 at i = 1, so i keeps growing until the product shows as non-zero, 0.01 at i
            ' = 10 at the latest.
            formatted = FormatUtils.Format(increment * i / DeviceScalingFactor * ConversionMultiplier, _deviceFormat, _deviceNumIncrement)
        Loop While CDbl(formatted) = 0
        Return formatted
    End Function

    Public Sub IncrementUp() Implements INumericControl.IncrementUp
        ' This class decides only the direction. Stepping and bounds are handled in
        ' ControlHelpers.NumericControlIncrement.
        ControlHelpers.NumericControlIncrement(Me, True)
    End Sub

    Public Sub IncrementDown() Implements INumericControl.IncrementDown
        ControlHelpers.NumericControlIncrement(Me, False)
    End Sub

    Public Sub AddDisplayUnitDelegate(ByVal index As Integer, ByVal conversion As NumericDisplayUnitAttribute.SpecialConversionDelegate) Implements INumericControl.AddDisplayUnitDelegate
        ' Only one display unit exists, so any other index is refused with
        ' ArgumentOutOfRangeException.
        If index <> 0 Then Throw New ArgumentOutOfRangeException("index", index, "Only display unit 0 exists.")
        ' Attached to the element display unit only. While a special display unit is in use, that
        ' unit's own ConversionMethod applies instead.
        _elementAttributeDisplayUnit.ConversionMethod = conversion
    End Sub

    ''' <summary>
    ''' The explicit Visible and Enabled members map the interface's properties onto the control's
    ''' own.
    ''' </summary>
    Private Property INumericControl_Visible() As Boolean Implements INumericControl.Visible
        Get
            Return Me.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.Visible = value
        End Set
    End Property

    Private Property INumericControl_Enabled() As Boolean Implements INumericControl.Enabled
        Get
            Return Me.Enabled
        End Get
        Set(ByVal value As Boolean)
            Me.Enabled = value
        End Set
    End Property

    ''' <summary>Drops keys that cannot be part of a value the range and format allow.</summary>
    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        ' Filtering runs before the base call, because TextBox.OnKeyPress raises KeyPress, so
        ' subscribers see e only after the helper has processed it.
        ControlHelpers.NumericControlKeyPress(Me, e)
        MyBase.OnKeyPress(e)
    End Sub
#End Region

End Class
