Imports System.ComponentModel
Imports Basler.IXSATRO.DataLibrary

''' <summary>
''' Contract for numeric inputs that keep min, max, increment and data as strings and convert
''' between display units and base device units. DeviceNumZeroAllowed lets 0 through below a nonzero
''' minimum: with min 5 it accepts 0, or 5 up to the max.
''' </summary>
Public Interface INumericControl

    ''' <summary>
    ''' With no special conversion, ConversionMultiplier and ConversionAdder both read 0, so scaling
    ''' by the multiplier unchecked would turn every value into 0. SpecialConversionType tells
    ''' whether the value, the min and max, or the increment needs the special handling.
    ''' </summary>
    <Browsable(False)>
    ReadOnly Property SpecialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate

    ''' <summary>
    ''' Allows a negative sign to be entered if set to true
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(False),
    DefaultValue(False),
        Category("Basler Properties"),
        Description("Set to True to allow a decimal point to be entered.")>
    Property AllowNegativeSign() As Boolean

    ''' <summary>
    ''' Allows a decimal point to be entered if set to true
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(False),
    DefaultValue(False),
        Category("Basler Properties"),
        Description("Set to True to allow a leading negative sign to be entered.")>
    Property AllowDecimalPoint() As Boolean

    ''' <summary>
    ''' If true, enables the up and down arrow keys to increase and
    ''' decrease the data value by the increment amount.
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(True),
    DefaultValue(False),
        Category("Basler Properties"),
        Description("Set to True to allow the use of the Up and Down arrow keys to change the value.")>
    Property AllowUpDownArrows() As Boolean

    ''' <summary>
    ''' Set to True for the numeric text box control to use the base
    ''' device units for range checking.  Set to false to use some other range.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(True),
    DefaultValue(True),
        Category("Basler Properties"),
        Description("Determines if the base units are used for range checking or it another range that is set is used.")>
    Property UseBaseDeviceUnitsOnly() As Boolean

    ''' <summary>
    ''' Sets or retrieves the Name of the control or Description property
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False)>
    ReadOnly Property ControlName() As String

    ''' <summary>
    ''' Sets or retrieves the Display value of the control and Data value of the device
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Sets or retrieves the data for the device.")>
    Overloads Property DeviceData() As String

    ''' <summary>
    ''' Sets the format to be used for the device data. If the value is empty,
    ''' #0 is used for the format.  This format is given to the ToString() method
    ''' to format the device data properly.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Sets the format to be used for the device data.")>
    Overloads Property DeviceFormat() As String

    ''' <summary>
    ''' Sets or retrieves the increment value for the device
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Sets the increment value for the device data.")>
    Overloads Property DeviceNumIncrement() As String

    ''' <summary>
    ''' The scaling factor is a value that represents the
    ''' number of decimal places that are used for the device numeric min and max
    ''' values.  This scaling factor is used to scale the string value of the
    ''' device numeric data before the value is assigned to the numeric text box
    ''' control.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(False)>
    ReadOnly Property DeviceScalingFactor() As Double

    ''' <summary>
    ''' Sets the int value for the minimum setting allowed
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Sets the minimum setting allowed.")>
    Overloads Property DeviceNumMin() As String

    ''' <summary>
    ''' Sets the int value for the maximum setting allowed
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Sets the maximum setting allowed.")>
    Overloads Property DeviceNumMax() As String

    ''' <summary>
    ''' For controls with a Min Value not equal to 0, set true if 0 is an allowed setting
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Set true if 0 is an allowed setting when the minimum value is not 0.")>
    Overloads Property DeviceNumZeroAllowed() As Boolean

    ''' <summary>
    ''' Unit used for display and printing purposes
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Unit used for display and printing purposes")>
    Overloads Property Unit As String

    ''' <summary>
    ''' Base device unit
    ''' </summary>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Base device unit")>
    ReadOnly Property BaseUnit() As String

    ''' <summary>
    ''' Will return Unit.ConversionMultiplier when using special conversions
    ''' Will return 0 when a special conversion is not used
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)>
    ReadOnly Property ConversionMultiplier() As Double

    ''' <summary>
    ''' Will return Unit.ConversionAdder when using special conversions
    ''' Will return 0 when a special conversion is not used
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)>
    ReadOnly Property ConversionAdder() As Double

    ''' <summary>
    ''' Returns True when the increment should be converted using the unit conversion factors.
    ''' Some increments are whole numbers and do not need to be converted.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)>
    ReadOnly Property ConvertMinMaxValues() As Boolean

    ''' <summary>
    ''' Returns true if the object was setup correctly
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False),
    Description("Returns true if the object was setup correctly.")>
    Property IsValidObject() As Boolean

    ''' <summary>
    ''' List of element attributes. Only contains element attributes for elements in this relay element
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)>
    ReadOnly Property ElementAttributes() As SortedList(Of String, ElementAttribute)

    ''' <summary>
    ''' Element Attribute specific element could be a member of.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Stored as setting / configurationSetting / Math / Enable.Value </remarks>
    <Browsable(False)>
    ReadOnly Property ConfigurationMembership() As String

    ''' <summary>
    ''' Typed Unit objects, while Unit and BaseUnit are plain strings.
    ''' </summary>
    <Browsable(False)>
    Overloads Property SpecialDisplayUnit() As Unit

    <Browsable(False)>
    Overloads Property SpecialAltDisplayUnit() As Unit

    <Browsable(False)>
    Property UnitFormat() As String

    Property HideUnit As Boolean

    Property UseSpecialDisplayUnit As Boolean

    ''' <summary>
    ''' The displayed string, distinct from DeviceData, which holds the value for the device.
    ''' </summary>
    <Browsable(False)>
    Overloads Property Text() As String

    ''' <summary>
    ''' The selected part of the text; a key typed over a full selection replaces the whole text.
    ''' </summary>
    <Browsable(False)>
    ReadOnly Property SelectedText() As String

    ''' <summary>
    ''' Why the last validation failed, NoErrors when it passed.
    ''' </summary>
    <Browsable(False)>
    ReadOnly Property GetErrorType() As ControlHelpers.NumericErrorType

    ''' <summary>
    ''' Test for the data value and vadidate for eleigable range.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks>Could be entire element or an element attribute</remarks>
    Overloads Sub ValidateData(ByVal e As CancelEventArgs)

    ''' <summary>
    ''' Performs the unit conversion if applicable
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ConvertToBaseUnits(ByVal data As Double) As Double

    ''' <summary>
    ''' Performs the unit conversion if applicable
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ConvertFromBaseUnits(ByVal data As Double) As Double

    ''' <summary>
    ''' String overloads still return a Double; turning the result back into text is a separate
    ''' step, as with GetFormattedValue.
    ''' </summary>
    Function ConvertToBaseUnits(ByVal data As String) As Double

    Function ConvertFromBaseUnits(ByVal data As String) As Double

    ''' <summary>
    ''' A function here, unlike the ReadOnly property of IBaseTextBoxControl.
    ''' </summary>
    Function IsReadOnly() As Boolean

    ''' <summary>
    ''' With SpecialConversionType.Increment the increment depends on the current value, so this
    ''' result can change whenever the value changes.
    ''' </summary>
    Function GetFormattedIncrement() As String

    ''' <summary>
    ''' When DeviceFormat is empty, #0 is the format, and it drops decimals: 12.7 becomes "13".
    ''' </summary>
    Function GetFormattedValue(ByVal value As String) As String

    ''' <summary>
    ''' Each call moves the value one increment, as the arrow keys do when AllowUpDownArrows is
    ''' true.
    ''' </summary>
    Sub IncrementUp()

    Sub IncrementDown()

    ''' <summary>
    ''' ConfigurationMembership is read-only, so this method is how the interface assigns it.
    ''' </summary>
    Sub SetConfigurationMembership(ByVal value As String)

    ''' <summary>
    ''' Flag to ignore device write value update
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False)>
    Property IgnoreDeviceAndSettingsRead() As Boolean

    ''' <summary>
    ''' Tells whether the unit conversion applies, since ConvertToBaseUnits and ConvertFromBaseUnits
    ''' convert only if applicable.
    ''' </summary>
    Function RequiresConversion() As Boolean

    ''' <summary>
    ''' Gives display unit index (0: the unit the value is shown in) a special conversion.
    ''' </summary>
    Sub AddDisplayUnitDelegate(ByVal index As Integer, ByVal conversion As NumericDisplayUnitAttribute.SpecialConversionDelegate)

    <Browsable(False)>
    Property Visible() As Boolean

    <Browsable(False)>
    Property Enabled() As Boolean

    ''' <summary>
    ''' Shows the validated value again in the control's display format, before the screen saves it.
    ''' </summary>
    Sub AfterValidating()

End Interface
