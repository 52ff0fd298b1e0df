Imports Basler.TracerX
Imports Basler.Utilities
Imports System.ComponentModel
Imports System.Net
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls.ControlHelpers

''' <summary>
''' User control for entering an IP address
''' </summary>
''' <remarks></remarks>
Public Class IpAddressControl
    Implements ICompatibilityControl
    Implements IColumnControl
    Implements IControlTesting
    Implements IAutoResizeable

    ''' <summary>
    ''' Section box. GetErrorType is shadowed so ValidateSection can write it.
    ''' </summary>
    Public Class IpNumericTextBox
        Inherits Basler.IXSATRO.CustomControls.BaseNumericControl
        <Browsable(False), _
    Description("Returns the type of error, NoErrors if there were no errors.")> _
        Public Shadows Property GetErrorType() As NumericErrorType
            Get
                Return _errorType
            End Get
            Set(ByVal Value As NumericErrorType)
                _errorType = Value
            End Set
        End Property
        ''' <summary>
        ''' Left empty, so base validation does nothing. Range checks happen in ValidateSection.
        ''' </summary>
        Public Overrides Sub ValidateData(ByVal e As System.ComponentModel.CancelEventArgs)

        End Sub
    End Class

    ''' <summary>
    ''' Kept as strings because the section limit, format and increment properties take strings.
    ''' </summary>
    Public Const IP_ADDR_MIN As String = "0"
    Public Const IP_ADDR_MAX As String = "255"
    Public Const IP_ADDR_INC As String = "1"
    Public Const IP_ADDR_FORMAT As String = "#0"

#Region "Data members"
    'Used to store previous value after successful validation
    Private _oldControldata As System.Net.IPAddress

    'ControlDirty flag
    Private _controlDataDirty As Boolean

    'Data to send
    Private _dataToSend As UInteger

    Private _enterKeyPressed As Boolean
    'Text to be displayed when hovering the mouse over the control
    Private _description As String = String.Empty
    Friend _allowUpDownArrows As Boolean
    Friend _deviceData As New System.Net.IPAddress(0)
    Friend _errorType As NumericErrorType
    Friend _isValidObject As Boolean
    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SectionValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Public Event SectionValidated(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Public Event SpinButtonChange(ByVal sender As Object, ByVal e As System.EventArgs)
    Private ReadOnly log As TracerX.Logger = _
      TracerX.Logger.GetLogger("Basler.IXSATRO.CustomControls.IpAddressControl")

#End Region 'Data members

#Region "Constructor"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ' Set max/min/increments for each of the four address blocks
        uiIP1.DeviceNumMax = IP_ADDR_MAX
        uiIP2.DeviceNumMax = IP_ADDR_MAX
        uiIP3.DeviceNumMax = IP_ADDR_MAX
        uiIP4.DeviceNumMax = IP_ADDR_MAX
        ' The port section allows 0 to 65535, while address sections allow 0 to 255.
        uiIPPort.DeviceNumMax = 65535.ToString()

        uiIP1.DeviceNumMin = IP_ADDR_MIN
        uiIP2.DeviceNumMin = IP_ADDR_MIN
        uiIP3.DeviceNumMin = IP_ADDR_MIN
        uiIP4.DeviceNumMin = IP_ADDR_MIN
        uiIPPort.DeviceNumMin = IP_ADDR_MIN

        uiIP1.DeviceFormat = IP_ADDR_FORMAT
        uiIP2.DeviceFormat = IP_ADDR_FORMAT
        uiIP3.DeviceFormat = IP_ADDR_FORMAT
        uiIP4.DeviceFormat = IP_ADDR_FORMAT
        uiIPPort.DeviceFormat = IP_ADDR_FORMAT


        uiIP1.DeviceNumIncrement = IP_ADDR_INC
        uiIP2.DeviceNumIncrement = IP_ADDR_INC
        uiIP3.DeviceNumIncrement = IP_ADDR_INC
        uiIP4.DeviceNumIncrement = IP_ADDR_INC
        uiIPPort.DeviceNumIncrement = IP_ADDR_INC

        'Since none of the blocks should be all zeros.
        uiIP1.DeviceNumZeroAllowed = False
        uiIP2.DeviceNumZeroAllowed = False
        uiIP3.DeviceNumZeroAllowed = False
        uiIP4.DeviceNumZeroAllowed = False
        uiIPPort.DeviceNumZeroAllowed = False
    End Sub

#End Region 'Constructor

#Region "ICompatibilityControl"

    ''' <summary>
    ''' The base implementations are passed, not the overrides below. The overrides call into the
    ''' helper, so passing them would loop back.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, _
                                                                      AddressOf MyBase.OnParentEnabledChanged)

    ''' <summary>
    ''' Indicates whether the control is compatible with the device.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal Value As Boolean)
            _compatibilityHelper.IsCompatible = Value
        End Set
    End Property

    ''' <summary>
    ''' Called when the Enabled property value has changed. Enables or
    ''' disables the control based on IsCompatible.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub

    ''' <summary>
    ''' Called when the ParentEnabled property value has changed. Enables or
    ''' disables the control based on IsCompatible.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnParentEnabledChanged(ByVal e As EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    ''' <summary>
    ''' Sets the control's enabled state. For ICompatibilityControls this should be the underlying
    ''' control's state, and is not affected by the IsCompatible property, for example, calling SetEnabled(false)
    ''' sets the underlying control to disabled, and IsCompatible is unaffected. Calling SetEnabled(true)
    ''' sets the underlying control to enabled but the control may still be disabled indirectly if IsCompatible
    ''' is false.
    ''' </summary>
    ''' <param name="enabled"></param>
    ''' <remarks></remarks>
    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) _
    Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

#End Region

#Region "IControlTesting"
    ''' <summary>
    ''' Event raised after control receives keyPress message
    ''' </summary>
    ''' <param name="keysPressed">contains keyboard information for UDB_TESTAUTO</param>
    ''' <remarks></remarks>
    Public Event KeysPressedForTesting(ByVal keysPressed As IControlTesting.KeyUpTestOptions) _
    Implements IControlTesting.KeysPressedForTesting

#End Region

#Region "Properties"

    <Browsable(True), DefaultValue(False), Category("Basler Properties"), _
    Description("Set to True to allow the use of the Up and Down arrow keys to change the value.")> _
    Public Property AllowUpDownArrows() As Boolean
        Get
            Return _allowUpDownArrows
        End Get
        Set(ByVal Value As Boolean)
            _allowUpDownArrows = Value
            uiIP1.AllowUpDownArrows = Value
            uiIP2.AllowUpDownArrows = Value
            uiIP3.AllowUpDownArrows = Value
            uiIP4.AllowUpDownArrows = Value
        End Set
    End Property

    ''' <summary>
    ''' This property is used to set the description for this control. 
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(True), Category("Basler Properties"), _
     Description("Description for control.")> _
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal Value As String)
            _description = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets or retrieves the data for the device.
    ''' </summary>
    ''' <value>string IP Address</value>
    ''' <returns>string containing IP address</returns>
    ''' <remarks></remarks>
    <Browsable(False), _
     Description("Sets or retrieves the data for the device.")> _
    Public Property DeviceData() As String
        Get
            ' Numeric form of the stored address, the same kind of number the setter accepts.
            Return BinaryUtils.ByteArrayToUInt32(_deviceData.GetAddressBytes()).ToString
        End Get
        Set(ByVal value As String)
            ' IPAddress(Int64) throws for values below 0 or above 4294967295, and Convert.ToInt64
            ' throws for non-numeric text. The new value also becomes the baseline, so loading
            ' device data never marks the control dirty.
            _deviceData = New System.Net.IPAddress(Convert.ToInt64(value))
            DeviceDataChanged()
        End Set
    End Property

    ''' <summary>
    ''' Returns the type of error, NoErrors if there were no errors.
    ''' </summary>
    ''' <value></value>
    ''' <remarks>This property is called as NumericControl_Validating(sender.GetErrorType)</remarks>
    <Browsable(False), _
    Description("Returns the type of error, NoErrors if there were no errors.")> _
    Public ReadOnly Property GetErrorType() As Basler.IXSATRO.CustomControls.ControlHelpers.NumericErrorType
        Get
            Return _errorType
        End Get
    End Property

    ''' <summary>
    ''' Returns true if the object was setup correctly.<br></br>
    ''' Used in conjunction with the UserInterfaceValidate function.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Browsable(False), _
      Description("Returns true if the object was setup correctly.")> _
    Public Property IsValidObject() As Boolean
        Get
            Return _isValidObject
        End Get
        Set(ByVal Value As Boolean)
            _isValidObject = Value
            uiIP1.IsValidObject = Value
            uiIP2.IsValidObject = Value
            uiIP3.IsValidObject = Value
            uiIP4.IsValidObject = Value
        End Set
    End Property

    ''' <summary>
    ''' The reason for the background turning red is if the setting
    ''' is invalid based on some other setting.  
    ''' </summary>
    ''' <value></value>
    ''' <returns>True or false</returns>
    ''' <remarks></remarks>
    <Browsable(False), _
     Category("Basler Properties")> _
    Public ReadOnly Property ControlDataDirty() As Boolean
        Get
            ' While the background is OrangeRed, the control reports not dirty whatever the stored
            ' flag says.
            If Me.BackColor.Equals(Color.OrangeRed) Then
                Return False
            End If
            Return _controlDataDirty
        End Get
    End Property

    ''' <summary>
    ''' Stores the bit value of the number to send to the device.
    ''' </summary>
    ''' <value> string</value>
    ''' <returns>string</returns>
    ''' <remarks></remarks>
    <Browsable(False), _
     Category("Basler Properties")> _
    Public ReadOnly Property DataToSend() As String
        Get
            ' Holds 0 until a validation finds the address different from the baseline.
            Return _dataToSend.ToString
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the IP address in text format
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Basler Properties")> _
    Public Property IPAddressText() As String
        Get
            ' Built from the current section texts, which may not have been validated yet.
            Return String.Format("{0}.{1}.{2}.{3}", uiIP1.Text, uiIP2.Text, uiIP3.Text, uiIP4.Text)
        End Get
        Set(ByVal value As String)
            'Splitting the value into 4 segments separated by a dot.
            Dim ipAddress() As String = value.Split(CType(".", Char))

            ' Any other number of parts is ignored and leaves the sections unchanged, for example
            ' "10.0.0". Parts are not range-checked here and _deviceData is not updated.
            If 4 = ipAddress.Length Then
                uiIP1.Text = ipAddress(0)
                uiIP2.Text = ipAddress(1)
                uiIP3.Text = ipAddress(2)
                uiIP4.Text = ipAddress(3)
            End If
        End Set
    End Property

    <Browsable(True), Category("Basler Properties"), _
       Description("Show/Hide the IP Port control"), DefaultValue(False)> _
    Public Property ShowIpPort() As Boolean
        Get
            Return uiIPPort.Visible
        End Get
        Set(ByVal Value As Boolean)
            ' The separator is shown and hidden together with the port.
            uiIPPort.Visible = Value
            uiIpPortSeparator.Visible = Value
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only affects designer serialization. It does not put 2102 into the port
    ''' section.
    ''' </summary>
    <Browsable(True), Category("Basler Properties"), _
       Description("IP Port value"), DefaultValue("2102")> _
    Public Property IpPortValue() As String
        Get
            Return uiIPPort.Text
        End Get
        Set(ByVal Value As String)
            uiIPPort.Text = Value
        End Set
    End Property

    Private _OutOfRangeMax As String
    Public Property OutOfRangeMax() As String
        Get
            Return _OutOfRangeMax
        End Get
        Set(ByVal value As String)
            _OutOfRangeMax = value
        End Set
    End Property

    Private _OutOfRangeMin As String
    Public Property OutOfRangeMin() As String
        Get
            Return _OutOfRangeMin
        End Get
        Set(ByVal value As String)
            _OutOfRangeMin = value
        End Set
    End Property

#End Region 'Properties

#Region "Functions"

    ''' <summary>
    ''' Resets the control values and turns off Control Data dirty.
    ''' </summary>
    ''' <remarks>Used to overwrite changes in private data versus the
    ''' UI control or private data from the UI control.</remarks>
    Public Sub ResetControlDataDirty()
        ' A new IPAddress is built from the bytes, so the baseline does not share an instance with
        ' _deviceData.
        _oldControldata = New System.Net.IPAddress(_deviceData.GetAddressBytes()) 'Storing the previous value
        _controlDataDirty = False
    End Sub

    ''' <summary>
    ''' Restores the old UI data into the private data as well
    ''' and resets the control dirty flag.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RestoreOldData()
        ' Requires a baseline from DeviceData or ResetControlDataDirty. Until then _oldControldata
        ' is Nothing.
        log.VerboseFormat("RestoreOldData: old = {0}", _oldControldata)
        uiIP1.Text = _oldControldata.GetAddressBytes()(3).ToString()
        uiIP2.Text = _oldControldata.GetAddressBytes()(2).ToString()
        uiIP3.Text = _oldControldata.GetAddressBytes()(1).ToString()
        uiIP4.Text = _oldControldata.GetAddressBytes()(0).ToString()
        ' _dataToSend is left as it was. Only the texts, _deviceData and the dirty flag return to
        ' the baseline.
        _deviceData = New System.Net.IPAddress(_oldControldata.GetAddressBytes())

        'Resetting the Control Data Dirty flag if restoration is successful
        _controlDataDirty = False
    End Sub

    ''' <summary>
    ''' Event raised when focus is on Text Box and key is pressed for testing purposes
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IPAddressControl_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp, _
    uiIP1.KeyUp, uiIP2.KeyUp, uiIP3.KeyUp, uiIP4.KeyUp, uiIPPort.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Enter is reported only when a KeyPress with Cr reached this control before the
            ' KeyUp. The flag is cleared on every KeyUp, so one press raises at most one event.
            If _enterKeyPressed Then
                RaiseEvent EnterKeyPressed(sender, e)
            End If
        End If

        ' Raise event for testing.
        Dim keysPressed As IControlTesting.KeyUpTestOptions = CheckTestKeyPresses(e)

        If (keysPressed <> 0) Then
            RaiseEvent KeysPressedForTesting(keysPressed)
        End If
        _enterKeyPressed = False
    End Sub

    ''' <summary>
    ''' Event raised when focus is on Text Box and key is pressed
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IPAddressControl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress, _
    uiIP1.KeyPress, uiIP2.KeyPress, uiIP3.KeyPress, uiIP4.KeyPress, uiIPPort.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            _enterKeyPressed = True
        End If
    End Sub

    Private Sub IPAddressControl_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating
        ' Sections are checked in order 1 to 4, and focus goes to the first one with an error. The
        ' port section is not checked here.
        If Not (uiIP1.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            e.Cancel = True
            uiIP1.Focus()
            Exit Sub
        End If

        If Not (uiIP2.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            e.Cancel = True
            uiIP2.Focus()
            Exit Sub
        End If

        If Not (uiIP3.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            e.Cancel = True
            uiIP3.Focus()
            Exit Sub
        End If

        If Not (uiIP4.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            e.Cancel = True
            uiIP4.Focus()
            Exit Sub
        End If

        ' The dirty flag is only ever set here. Only ResetControlDataDirty and RestoreOldData
        ' clear it. If no baseline exists yet, Equals(Nothing) is False and the value counts as
        ' changed.
        If Not _deviceData.Equals(_oldControldata) Then
            'Calculating value to send to the device
            _dataToSend = BinaryUtils.ByteArrayToUInt32(_deviceData.GetAddressBytes())

            'Setting the data dirty flag
            _controlDataDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Populate section text fields based on device data. Used only when device changes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DeviceDataChanged()
        ' GetAddressBytes puts the lowest-order byte of the stored number first, so index 3 feeds
        ' uiIP1. For example, 3232235777 gives bytes 1, 1, 168, 192 and shows as 192.168.1.1.
        uiIP1.Text = _deviceData.GetAddressBytes()(3).ToString()
        uiIP2.Text = _deviceData.GetAddressBytes()(2).ToString()
        uiIP3.Text = _deviceData.GetAddressBytes()(1).ToString()
        uiIP4.Text = _deviceData.GetAddressBytes()(0).ToString()

        'Storing this value to check whether the value has changed
        _oldControldata = New System.Net.IPAddress(_deviceData.GetAddressBytes())
    End Sub

    ''' <summary>
    ''' Section validation.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiIP_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles uiIP1.Validating, _
    uiIP2.Validating, uiIP3.Validating, uiIP4.Validating, uiIPPort.Validating
        ' A hidden port section holds no port to check (Mono's Form.Close validates hidden boxes too).
        If sender Is uiIPPort AndAlso Not ShowIpPort Then Return
        ' This validation succeded.
        If ValidateSection(CType(sender, IpNumericTextBox)) Then
            RaiseEvent SectionValidated(Me, e)
            IPAddressControl_Validating(Me, e)
            Return
        End If

        ' The validation failed, raise the events.
        e.Cancel = True
        RaiseEvent SectionValidated(Me, e)
    End Sub

    ''' <summary>
    ''' Validating the entire Ip Address control
    ''' </summary>
    ''' <returns>
    ''' True, if validation succeeded
    ''' False, if validation failed.
    ''' </returns>
    ''' <remarks></remarks>
    Public Function ValidateIpAddress() As Boolean
        ' Range-checks the four address sections in order. It also rebuilds _deviceData from all
        ' four texts and updates the dirty state.
        Return ValidateSection(uiIP1) AndAlso ValidateSection(uiIP2) AndAlso _
            ValidateSection(uiIP3) AndAlso ValidateSection(uiIP4)
    End Function

    ''' <summary>
    ''' Only the given section is range-checked, but SetDeviceData rebuilds _deviceData from all
    ''' four section texts. Text still unvalidated in the other sections is included, and
    ''' non-numeric text counts as 0. The port section is checked against its own limits but never
    ''' goes into _deviceData.
    ''' </summary>
    Public Function ValidateSection(ByVal numTxtBox As IpNumericTextBox) As Boolean
        '  Note:  Parameters/Phase Compensation requires invalid data warnings for
        '      IP Address and IP Port Number controls.

        '  For IP Address, we check for minimum and maximum value.
        '  this should be done in the integer format.

        ' Storing the section text in a local variable to work on.
        Dim localStringValueToSend As String = numTxtBox.Text

        ' Reset on every call. They only take the section's own limits when a range check fails,
        ' for example 0 and 65535 for the port.
        OutOfRangeMin = "0"
        OutOfRangeMax = IP_ADDR_MAX

        If Not IsNumeric(localStringValueToSend) Then
            numTxtBox.GetErrorType = NumericErrorType.NotNumericError
            Return False
        Else
            Dim dblValueToSend As Double
            Try
                dblValueToSend = CDbl(localStringValueToSend)
            Catch exp As Exception
                Return False
            End Try

            'Check that values entered are within the limits of the equipments
            If (CInt(numTxtBox.DeviceNumMin) <= dblValueToSend And CInt(numTxtBox.DeviceNumMax) >= dblValueToSend) Then
                'Value within the range. Reset error type
                numTxtBox.GetErrorType = NumericErrorType.NoErrors 'Value has passed all validation

                'Store the validated value
                numTxtBox.DeviceData = localStringValueToSend

                'DecoratedTextBox clips out many control keys, re-add the value to get full enter keyup.
                numTxtBox.Text = numTxtBox.DeviceData

                ' Set the device data.
                SetDeviceData()

                If Not (_deviceData.Equals(_oldControldata)) Then
                    'Calculating value to send to the device
                    _dataToSend = BinaryUtils.ByteArrayToUInt32(_deviceData.GetAddressBytes())

                    'Setting the data dirty flag
                    _controlDataDirty = True
                End If
                Return True
            Else
                'Value is out of range. Set error type
                numTxtBox.GetErrorType = NumericErrorType.OutOfRangeError
                OutOfRangeMin = numTxtBox.DeviceNumMin
                OutOfRangeMax = numTxtBox.DeviceNumMax
                Return False
            End If
        End If
    End Function

#Region "on-screen spin buttons"

    ''' <summary>
    ''' Handle up and down arrow keys
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub uiIP_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles uiIP1.KeyDown, _
    uiIP2.KeyDown, uiIP3.KeyDown, uiIP4.KeyDown, uiIPPort.KeyDown
        Dim tmpValue As Double
        Dim newIncValue As Double
        Dim increase As Boolean
        Dim newVal As Double

        'Traping up and down arrows key press if allowed
        If Me._isValidObject AndAlso (Me._allowUpDownArrows) AndAlso _
            ((e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Down)) Then
            'Calling UserInterfaceValidate to store the data provided by the user (if valid)
            Dim validatingArgs As New CancelEventArgs
            ' Runs section validation first, so DeviceData holds what the user typed before it is
            ' stepped.
            uiIP_Validating(sender, validatingArgs)

            'Assignment of ipNumericTextBox
            Dim ipNumericTextBox As IpNumericTextBox = CType(sender, IpNumericTextBox)

            'Finding out the decimal separator used by the system.
            Dim numDecimalSeparator As Char = Format(1.1, "0.0")(1)

            'Assigning the min, max, increment from DeviceNumMin, DeviceNumMax and DeviceNumIncrement 
            Dim min As Double = CDbl(ipNumericTextBox.DeviceNumMin.Replace(".", numDecimalSeparator))
            Dim max As Double = CDbl(ipNumericTextBox.DeviceNumMax.Replace(".", numDecimalSeparator))
            Dim inc As Double = CDbl(ipNumericTextBox.DeviceNumIncrement.Replace(".", numDecimalSeparator))

            increase = CBool(IIf(e.KeyCode = Keys.Up, True, False))

            'Getting the newincremented value
            newIncValue = FormatUtils.GetIncrementFromFormat(CDbl(ipNumericTextBox.DeviceData), ipNumericTextBox.DeviceFormat, inc, increase)

            'Storing the deviceData value to calculate the new value
            newVal = CDbl(ipNumericTextBox.DeviceData)

            'Adding the new increment to the newVal
            If e.KeyCode = Keys.Down Then newIncValue *= -1
            tmpValue = newVal + newIncValue

            'Check that the value is within the range and set it to min/max otherwise.
            If tmpValue < min Then
                If (e.KeyCode = Keys.Down) AndAlso ipNumericTextBox.DeviceNumZeroAllowed AndAlso _
                    (min > 0) Then
                    ipNumericTextBox.DeviceData = "0"
                Else
                    ipNumericTextBox.DeviceData = min.ToString
                End If

            ElseIf tmpValue > max Then
                If (e.KeyCode = Keys.Up) AndAlso ipNumericTextBox.DeviceNumZeroAllowed AndAlso _
                (max < 0) Then
                    ipNumericTextBox.DeviceData = "0"
                Else
                    ipNumericTextBox.DeviceData = max.ToString
                End If

            Else
                'Within the range.
                ipNumericTextBox.DeviceData = tmpValue.ToString
            End If

            'Update the Text field
            ipNumericTextBox.Text = ipNumericTextBox.DeviceData
            ipNumericTextBox.Refresh()
            Me.Refresh()

            'Suppress the up/down arrow key press from moving off the control
            e.Handled = True

            'Raise spin button event
            Dim args As New EventArgs
            ' Raised after the box text is updated, so handlers read the stepped value.
            RaiseEvent SpinButtonChange(sender, args)
        End If
    End Sub

#End Region 'on-screen spin buttons

    Private Sub SetDeviceData()
        Dim result As Int64

        result += ConvertTextToInt(uiIP4)
        result += 256 * ConvertTextToInt(uiIP3)
        result += CLng(256 ^ 2 * ConvertTextToInt(uiIP2))
        result += CLng(256 ^ 3 * ConvertTextToInt(uiIP1))

        ' Set the device data when the sections form a valid 32-bit address.
        If result >= 0 AndAlso result <= UInteger.MaxValue Then
            _deviceData = New System.Net.IPAddress(result)
        End If

    End Sub
    ' Converts the text in the control to int.

    Private Function ConvertTextToInt(ByVal ctl As Control) As Int32
        If (IsNumeric(ctl.Text)) Then
            Return CInt(ctl.Text)
        Else
            Return 0
        End If

    End Function

#End Region 'Functions

    ''' <summary>
    ''' Same redirect as uiIP1_Enter, for focus given to the control itself.
    ''' </summary>
    Private Sub IpAddressControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        'First validating whether all the four Ip address blocks were passed with valid inputs. 
        If Not (uiIP1.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP1.Focus()
            Exit Sub
        End If

        If Not (uiIP2.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP2.Focus()
            Exit Sub
        End If

        If Not (uiIP3.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP3.Focus()
            Exit Sub
        End If

        If Not (uiIP4.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP4.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Entering the control through uiIP1 moves focus to the first section in error instead.
    ''' </summary>
    Private Sub uiIP1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiIP1.Enter
        ' Validate the control that has the focus but will be changed to the "enter" control.
        'First validating whether all the four Ip address blocks were passed with valid inputs. 
        If Not (uiIP1.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP1.Focus()
            Exit Sub
        End If

        If Not (uiIP2.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP2.Focus()
            Exit Sub
        End If

        If Not (uiIP3.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP3.Focus()
            Exit Sub
        End If

        If Not (uiIP4.GetErrorType = ControlHelpers.NumericErrorType.NoErrors) Then
            uiIP4.Focus()
            Exit Sub
        End If
    End Sub

#Region "IColumnControl Members"

    Private _columnNumber As Integer = 1
    ''' <summary>
    ''' Column number the control is in within a UserMarginDefinition.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Basler Properties")> _
    <DefaultValue(1)> _
    <Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal Value As Integer)
            ' Values below 1 are stored as 1, for example 0 or -3.
            If Value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = Value
            End If
        End Set
    End Property

    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
    ''' <summary>
    ''' Specifies the column alignment within the column on a UserMarginDefinition.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal Value As ColumnControlAlignment)
            _columnAlignment = Value
        End Set
    End Property

#End Region

#Region "IAutoResizable"

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return True
        End Get
    End Property

    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ' The size is measured to uiIP4's right edge plus its margin. The dashes take the section
        ' height.
        Me.Height = uiIP1.Height + uiIP1.Margin.Bottom
        Me.Width = uiIP4.Right + uiIP4.Margin.Right
        uiDash1.Height = uiIP1.Height
        uiDash2.Height = uiDash1.Height
        uiDash3.Height = uiDash1.Height
    End Sub
#End Region

    Protected Overrides Sub WndProc(ByRef m As Message)
        If Not ControlHelpers.SelectOwnControlOnFocus(Me, m) Then MyBase.WndProc(m)
    End Sub

End Class
