Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DataLibrary.Unit
Imports Basler.Utilities
Imports System.ComponentModel
Imports System.Drawing.Design
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraEditors
Imports System.Text


''' <summary>
''' Contains static or shared methods used by various custom controls. 
''' This class should not be instantiated.
''' </summary>
Public Class ControlHelpers
    Private Shared ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("CustomControls::ControlHelpers")

    ''' <summary>
    ''' Encapsulates the settings necessary for converting device units to display units
    ''' and back.
    ''' </summary>
    Public Structure ConversionSettings
        Public ConversionMultiplier As Double
        Public ConversionAdder As Double
        Public SpecialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate
        Public ConvertMinMaxValues As Boolean
        Public Sub New(ByVal conversionMultiplier As Double, ByVal conversionAdder As Double, ByVal specialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate, ByVal convertMinMaxValues As Boolean)
            Me.ConversionMultiplier = conversionMultiplier
            Me.ConversionAdder = conversionAdder
            Me.SpecialConversion = specialConversion
            Me.ConvertMinMaxValues = convertMinMaxValues
        End Sub
    End Structure

    ''' <summary>
    ''' Enumerations of error numbers used in validation of the control data
    ''' </summary>
    Public Enum NumericErrorType
        ''' <summary>
        ''' Zero means valid. Callers test for NoErrors before showing a message.
        ''' </summary>
        NoErrors = 0
        OutOfRangeError
        NumIncrementError
        NotNumericError
        ' Names the screens use.
        OutOfRange = OutOfRangeError
        MinMax = OutOfRangeError
        Increment = NumIncrementError
        InvalidIncrement = NumIncrementError
        NotNumeric = NotNumericError
        NonNumeric = NotNumericError
        NumericInvalid = NotNumericError
    End Enum

    ''' <summary>
    ''' Validate numeric increment is error free
    ''' </summary>
    ''' <returns>true if increment is safe, otherwise false</returns>
    Public Shared Function CheckNumIncrement(ByVal data As String, ByVal numIncrement As String) As Boolean
        Dim retval As Boolean = False
        ' ToString below formats with the current culture, so the regional separator is the one to
        ' look for.
        Dim decsep As String = FormatUtils.GetRegionalDecimalSeparator()

        ' A non-numeric increment returns False without logging. data must parse, or CDbl throws.
        If IsNumeric(numIncrement) Then
            ' The quotient must print with no decimal separator, i.e. be a whole multiple. For
            ' example, 2.5 / 0.5 = 5 passes and 2.4 / 0.5 = 4.8 fails.
            If (CDbl(data) / CDbl(numIncrement)).ToString().IndexOf(decsep) = -1 Then
                retval = True
            Else
                retval = False
            End If

            If retval = False Then
                log.ErrorFormat("CheckNumIncrement(data:={0}, numIncrement:={1}) is false", data, numIncrement)
            End If
        End If

        Return retval
    End Function

    ''' <summary>
    ''' Converts the given value to the display unit.
    ''' </summary>
    ''' <param name="controlName">The name of the form or control</param>
    ''' <param name="data">The data in base device units.</param>
    ''' <param name="convSettings">Conversion settings appropriate for the context of the data.</param>
    ''' <returns>
    ''' Modified data in display units.
    ''' </returns>
    Public Shared Function ConvertFromBaseUnits(ByVal controlName As String, ByVal data As Double, ByVal convSettings As ControlHelpers.ConversionSettings) As Double
        Return ConvertFromBaseUnits(controlName, data, convSettings.ConversionMultiplier, convSettings.ConversionAdder, convSettings.SpecialConversion)
    End Function

    ''' <summary>
    ''' Converts the given value to the display unit.
    ''' </summary>
    ''' <param name="controlName">The name of the form or control</param>
    Public Shared Function ConvertFromBaseUnits(ByVal controlName As String, ByVal data As Double, ByVal conversionMultiplier As Double, ByVal conversionAdder As Double, Optional ByVal SpecialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate = Nothing) As Double

        ' Default to no conversion should either suggested null values appear
        Dim modifiedData As Double = data

        ' When we have a special conversion we handle it first.
        If SpecialConversion IsNot Nothing Then
            Dim sce As SpecialConversionEventArgs
            sce = New SpecialConversionEventArgs(modifiedData, True, SpecialConversionType.Value)
            ' The special conversion sees the raw device value, before the multiplier and adder.
            modifiedData = SpecialConversion(controlName, sce)
        End If

        ' Handle the conversion multiplier
        modifiedData = modifiedData * conversionMultiplier

        ' Handle the conversion adder
        modifiedData = modifiedData + conversionAdder

        ' Display = special(data) * multiplier + adder. For example, data 5 with multiplier 2 and
        ' adder 10 gives 20.
        Return modifiedData

    End Function

    ''' <summary>
    ''' Converts the given value (either a value, minimum, or maximum) to device base units.
    ''' </summary>
    ''' <param name="controlName">The name of the form or control</param>
    ''' <param name="data">The data in display units.</param>
    ''' <param name="convSettings">Conversion settings appropriate for the context of the data.</param>
    ''' <param name="scType">The kind of conversion to perform.</param>
    ''' <returns>
    ''' Modified data in base device units.
    ''' </returns>
    Public Shared Function ConvertToBaseUnits(ByVal controlName As String, ByVal data As Double, ByVal convSettings As ControlHelpers.ConversionSettings, ByVal scType As SpecialConversionType) As Double
        Return ConvertToBaseUnits(controlName, data, convSettings.ConversionMultiplier, convSettings.ConversionAdder, convSettings.SpecialConversion, scType)
    End Function


    ''' <summary>
    ''' Converts the given value to device base units.
    ''' </summary>
    ''' <param name="controlName">The name of the form or control</param>
    ''' <param name="data">Data we want to convert</param>
    Public Shared Function ConvertToBaseUnits(ByVal controlName As String, ByVal data As Double, ByVal conversionMultiplier As Double, ByVal conversionAdder As Double, Optional ByVal SpecialConversion As NumericDisplayUnitAttribute.SpecialConversionDelegate = Nothing, Optional ByVal sctype As SpecialConversionType = SpecialConversionType.Unknown) As Double

        Dim modifiedData As Double

        ' Exact reverse of ConvertFromBaseUnits. Undo adder and multiplier first, then apply the
        ' special conversion. For example, 20 with multiplier 2 and adder 10 gives 5.
        modifiedData = ConvertToBaseUnits(data, conversionMultiplier, conversionAdder)

        ' When we have a special conversion we apply it after the conversion
        ' multiplier and adder.
        If SpecialConversion IsNot Nothing Then
            Dim sce As SpecialConversionEventArgs
            sce = New SpecialConversionEventArgs(modifiedData, False, sctype)
            modifiedData = SpecialConversion(controlName, sce)
        End If

        Return modifiedData

    End Function

    ''' <summary>
    ''' Handles the Conversion Adder and Conversion Multiplier
    ''' </summary>
    ''' <param name="data">The data to be converted</param>
    ''' <param name="conversionMultiplier">The conversion multiplier</param>
    ''' <param name="conversionAdder">The conversion adder</param>
    Public Shared Function ConvertToBaseUnits(ByVal data As Double, ByVal conversionMultiplier As Double, ByVal conversionAdder As Double) As Double
        ' A zero multiplier does not throw here. Double division yields Infinity or NaN.
        Dim result As Double

        ' Handle the conversion adder
        result = data - conversionAdder

        ' Handle the conversion multiplier
        result = result / conversionMultiplier

        Return result
    End Function

    ''' <summary>
    ''' Steps the value of the numeric up or down in increments depending on the numeric increment
    ''' of the given numeric control and if the key is being held down long enough to skip a beat.
    ''' </summary>
    ''' <param name="sender">The numeric control making this call</param>
    ''' <param name="isKeyUp">True if incrementing up, false if decrementing down</param>
    Friend Shared Sub NumericControlIncrement(ByVal sender As INumericControl, ByVal isKeyUp As Boolean)
        ' Text, DeviceData, DeviceNumMin and DeviceNumMax must all parse with CDbl, or an
        ' InvalidCastException escapes.
        With sender
            Dim incValue As Double = 0
            ' A non-numeric increment counts as 0, and GetIncrementFromFormat decides the step
            ' from the format.
            If IsNumeric(.DeviceNumIncrement) Then
                incValue = CDbl(FormatUtils.SetDecimalSeparator(.DeviceNumIncrement))
            End If
            Dim Old As Double = CDbl(.DeviceData)
            Dim inc As Double = FormatUtils.GetIncrementFromFormat(Old, .DeviceFormat, incValue, isKeyUp)

            If Not isKeyUp Then
                inc = inc * -1
            End If
            Dim cur As Double = CDbl(.Text)
            Dim newValue As Double = CDbl(.DeviceData)
            Dim valueChanged As Boolean = False
            ' When zero is allowed outside the range, stepping up from 0 jumps straight to the
            ' minimum. Stepping down from the minimum goes to 0 and skips nothing in between.
            If (.DeviceNumZeroAllowed AndAlso (inc > 0 AndAlso Old = 0 AndAlso CDbl(.DeviceNumMin) <> 0)) Then
                .DeviceData = .DeviceNumMin
                valueChanged = True
            ElseIf (.DeviceNumZeroAllowed AndAlso (inc <= 0 AndAlso .DeviceData = .DeviceNumMin)) Then
                .DeviceData = CStr(0)
                valueChanged = True
            End If
            ' Keep adding steps until the formatted result differs from the shown text, so a step
            ' finer than the display precision still moves the value. The step is recomputed each
            ' pass from the current value. A result outside min..max ends the loop with DeviceData
            ' unchanged.
            While Not valueChanged
                inc = FormatUtils.GetIncrementFromFormat(newValue, .DeviceFormat, incValue, isKeyUp)
                If Not isKeyUp Then
                    inc = inc * -1
                End If

                ' CDec keeps 15 significant digits, so 0.1 + 0.2 lands on 0.3 rather than
                ' 0.30000000000000004.
                newValue = CDec(newValue + inc)

                If CDbl(.GetFormattedValue(newValue.ToString)) <> cur Then
                    valueChanged = True
                    If newValue >= CDbl(.DeviceNumMin) AndAlso newValue <= CDbl(.DeviceNumMax) Then
                        .DeviceData = newValue.ToString
                    End If
                End If
            End While

            ' Re-read so that a refused out-of-range step reports the unchanged value to handlers.
            newValue = CDbl(.DeviceData)

            Dim args As New SpinChangeValidatingEventArgs()
            args.OriginalValue = Old
            args.NewValue = newValue
            args.NumIncrement = inc.ToString()
            args.Cancel = False

            ' Handlers may cancel or replace NewValue. DeviceData takes args.NewValue only when
            ' not cancelled.
            If TypeOf sender Is INumericControlEvents Then
                CType(sender, INumericControlEvents).OnSpinChangeValidating(args)
            End If

            If Not args.Cancel Then
                .DeviceData = args.NewValue.ToString()

                ' Only these two concrete types are marked dirty here.
                If TypeOf sender Is NumericTextBox Then
                    CType(sender, NumericTextBox).SetControlDataDirty(True)
                ElseIf TypeOf sender Is NumericTextBoxAndLabel Then
                    CType(sender, NumericTextBoxAndLabel).SetControlDataDirty(True)
                End If

            End If
        End With
    End Sub

    ''' <summary>
    ''' Handles numeric based key press events for the specified control.
    ''' </summary>
    ''' <param name="sender">The control in question</param>
    ''' <param name="e">Arguments associated with the event being handled</param>
    Friend Shared Sub NumericControlKeyPress(ByVal sender As INumericControl, ByVal e As KeyPressEventArgs)
        Dim localDecimalSeparator As String = FormatUtils.GetRegionalDecimalSeparator

        With sender

            ' save original text value so it can be restored in case key results in something not valid
            ' (needed for windows mobile devices
            Dim originalText As String = .Text

            ' if the text box is highlighted and being overwritten, treat the text as
            ' empty (and therefore allow negative sign)
            If (.SelectedText = originalText) Then
                ' With the whole text selected the key replaces it, so checks below see an empty
                ' field.
                originalText = ""
            End If

            ' With element attributes, the decimal separator is judged by the element's NumFormat
            ' and AllowDecimalPoint. Setting e.Handled rejects the key.
            If .ElementAttributes.Count > 0 AndAlso e.KeyChar = localDecimalSeparator Then
                ' if only one decimal allowed and already exists, don't allow another
                If originalText.IndexOf(localDecimalSeparator) <> -1 Then
                    ' Ding!
                    e.Handled = True
                ElseIf (sender.ConfigurationMembership Is Nothing OrElse sender.ElementAttributes(sender.ConfigurationMembership).NumFormat <> "") AndAlso Not CheckAllowDecimalPoint(sender.ElementAttributes(sender.ConfigurationMembership).NumFormat) Then
                    e.Handled = True
                ElseIf (sender.ConfigurationMembership Is Nothing OrElse sender.ElementAttributes(sender.ConfigurationMembership).NumFormat <> "") AndAlso Not sender.AllowDecimalPoint Then
                    e.Handled = True
                End If
            ElseIf Not (sender.AllowDecimalPoint And e.KeyChar = localDecimalSeparator And originalText.IndexOf(localDecimalSeparator) = -1) Then
                If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
                    ' Enter Key doesn't insert a Return
                    If e.KeyChar = ControlChars.Cr Then
                        e.Handled = True
                    End If
                ElseIf Not (sender.AllowNegativeSign And e.KeyChar = "-" And originalText = "") Then
                    e.Handled = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Tests whether or not we have a scenario where the current base unit of the device requires
    ''' conversion to another display unit.
    ''' </summary>
    ''' <param name="baseUnit">The base unit of the device.</param>
    ''' <param name="displayUnit">The unit to which we may convert.</param>
    ''' <returns>If the base unit requires conversion.</returns>
    Friend Shared Function NumericControlRequiresConversion(ByVal baseUnit As DataLibrary.Unit, ByVal displayUnit As DataLibrary.Unit) As Boolean
        ' Units are compared by conversion name only. A missing conversion reads as empty, so two
        ' units without one need no conversion.
        Dim baseConversion As String = String.Empty
        Dim unitConversion As String = String.Empty

        If baseUnit.Conversion IsNot Nothing Then
            baseConversion = baseUnit.Conversion.Name
        End If

        If displayUnit.Conversion IsNot Nothing Then
            unitConversion = displayUnit.Conversion.Name
        End If

        If baseConversion <> unitConversion Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Validates the numeric control value for out of range and numeric step
    ''' </summary>
    ''' <param name="sender">The sender</param>
    ''' <param name="e">The arguments</param>
    ''' <param name="oldControlData">The old value</param>
    Friend Shared Sub NumericControlValidating(ByVal sender As INumericControl, ByVal e As CancelEventArgs, ByVal oldControlData As String, ByRef controlDataDirty As Boolean, ByRef errorType As NumericErrorType)
        If Not CheckNumValue(sender, sender.Text, oldControlData, controlDataDirty, errorType) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the numeric control value for out of range and numeric step
    ''' </summary>
    ''' <param name="sender">The control to be validated</param>
    ''' <returns>True if validation passed, false if validation failed</returns>
    Friend Shared Function CheckNumValue(ByVal sender As INumericControl, ByVal newText As String, ByVal oldControlData As String, ByRef controlDataDirty As Boolean, ByRef errorType As NumericErrorType) As Boolean
        ' On success DeviceData is overwritten with the base-unit value. controlDataDirty is only
        ' ever set here, never cleared, and only when the value differs numerically from
        ' oldControlData, which must parse.
        With sender
            If Not IsNumeric(newText) Then
                errorType = NumericErrorType.NotNumericError
                Return False
            End If

            Dim increment As Double
            If IsNumeric(.DeviceNumIncrement) Then
                increment = CDbl(FormatUtils.SetDecimalSeparator(.DeviceNumIncrement))
            Else
                increment = 0
            End If

            Dim convSettings = New ControlHelpers.ConversionSettings _
                        (.ConversionMultiplier, .ConversionAdder, .SpecialConversion, .ConvertMinMaxValues)

            ' Numeric data set by the user
            Dim data As Double

            ' Minimum and maximum allowed values
            Dim minValue As Double
            Dim maxValue As Double

            Try
                ' Convert the text value to base units.
                If .RequiresConversion OrElse (.SpecialConversion IsNot Nothing) Then
                    data = ConvertToBaseUnits(sender.ControlName, CDbl(newText), convSettings, SpecialConversionType.Value)
                    data = data * .DeviceScalingFactor

                    ' Use display units to get the increment of the base units from the format
                    ' of the display units.
                    Dim i2s As String = FormatUtils.GetIncrementFromFormat(data, .DeviceFormat, increment, False).ToString()

                    ' Snap to the nearest multiple of the step, with ties going to the next
                    ' multiple. For example, 10.7 with step 0.5 has remainder 0.2; candidates 10.5
                    ' and 11.0 give 10.5. For -10.7 the remainder is -0.2, giving -10.5. A zero
                    ' step throws and ends in the Catch.
                    Dim remainder As Decimal = System.Decimal.Remainder(data, i2s)
                    If remainder <> 0 Then
                        Dim lastIncrement As Decimal = CDec(data) - remainder
                        Dim nextIncrement As Decimal
                        If data > lastIncrement Then
                            nextIncrement = lastIncrement + CDec(i2s)
                        Else
                            nextIncrement = lastIncrement - CDec(i2s)
                        End If
                        Dim deltaLower As Double = Math.Abs(data - lastIncrement)
                        Dim deltaUpper As Double = Math.Abs(data - nextIncrement)
                        If deltaLower < deltaUpper Then
                            data = lastIncrement
                        Else
                            data = nextIncrement
                        End If
                    End If
                Else
                    ' Unconverted path: the text goes through FormatUtils.Format with DeviceFormat
                    ' and is taken as the base value.
                    data = FormatUtils.Format(CDbl(newText), .DeviceFormat, "0")

                End If
            Catch ex As Exception
                ' errorType is not assigned on this path and keeps its prior value.
                Return False
            End Try

            ' A blank limit leaves its variable at 0.
            If .DeviceNumMin.Trim() <> "" Then
                minValue = CDbl(FormatUtils.SetDecimalSeparator(.DeviceNumMin))
            End If
            If .DeviceNumMax.Trim() <> "" Then
                maxValue = CDbl(FormatUtils.SetDecimalSeparator(.DeviceNumMax))
            End If

            ' Note that we don't want to use a record format here because the value from the device could be set
            ' to any bit pattern because we need to return the same complement value.  Record format throws its
            ' hands up and any bit patterns will just result in the minimum value.
            Dim i2 As String = FormatUtils.GetIncrementFromFormat(data, .DeviceFormat, increment, False).ToString()

            ' Zero is tested before the range. A read-only control accepts exactly 0. An editable
            ' one accepts 0 only when DeviceNumZeroAllowed, even outside min..max, and skips the
            ' step check.
            If If(.IsReadOnly, data = CDbl(0), (data = CDbl(0)) And .DeviceNumZeroAllowed) Then
                .DeviceData = CStr(0)
                errorType = NumericErrorType.NoErrors
                If CDbl(.DeviceData) <> CDbl(oldControlData) Then
                    controlDataDirty = True
                End If
            ElseIf If(.IsReadOnly, True, (minValue <= data AndAlso maxValue >= data)) Then
                errorType = NumericErrorType.NoErrors

                ' Stored before the step check, so DeviceData holds the value even when the
                ' increment test then fails.
                .DeviceData = data.ToString

                If Not .IsReadOnly Then
                    ' The step test runs on the culture-formatted string of data, not on the
                    ' Double.
                    If CheckNumIncrement(.DeviceData, i2) Then
                        If CDbl(.DeviceData) <> CDbl(oldControlData) Then
                            controlDataDirty = True
                        End If
                    Else
                        errorType = NumericErrorType.NumIncrementError
                        Return False    'Invalid step size
                    End If
                End If
            Else
                errorType = NumericErrorType.OutOfRangeError
                Return False    'out of range
            End If
        End With

        Return True 'value safe
    End Function

    ''' <summary>
    ''' Updates the unit and displayed text of the control for the given configuration membership.
    ''' </summary>
    Friend Shared Sub ConfigurationMembershipChanged(ByVal sender As INumericControl, ByVal newValue As String)

        With sender
            'Get element
            Dim elem As ElementAttribute = .ElementAttributes(newValue)

            'Must set FormatUnit to cause hosted control to be updated
            .Unit = elem.Unit.Abbreviation

            ' DeviceData stays in base units. Only the displayed Text is rebuilt, using the
            ' control's conversion settings.
            Dim cvtVal As Double = ConvertFromBaseUnits(sender.ControlName, CDbl(FormatUtils.SetDecimalSeparator(.DeviceData)), .ConversionMultiplier, .ConversionAdder, .SpecialConversion)
            .Text = FormatUtils.Format(cvtVal, .DeviceFormat, .DeviceNumIncrement)

        End With
    End Sub

    ''' <summary>
    ''' Sets whether the negative sign and the decimal point are allowed in the numeric control.
    ''' </summary>
    ''' <param name="sender"></param>
    Friend Shared Sub SetAllowableCharacters(ByVal sender As INumericControl)

        ' Handle the Negative sign
        With sender
            Dim numMinimum As Double
            Dim numMaximum As Double
            ' DeviceNumMax must parse whenever DeviceNumMin does. If DeviceNumMin is not numeric,
            ' AllowNegativeSign keeps its previous value.
            If IsNumeric(.DeviceNumMin) Then
                If .UseBaseDeviceUnitsOnly Then
                    ' When working directly with device units, we need to ensure that we use the converted
                    ' display values for the min an max in our calculations.
                    numMinimum = ConvertFromBaseUnits(sender.ControlName, CDbl(.DeviceNumMin), .ConversionMultiplier, .ConversionAdder, .SpecialConversion)
                    numMaximum = ConvertFromBaseUnits(sender.ControlName, CDbl(.DeviceNumMax), .ConversionMultiplier, .ConversionAdder, .SpecialConversion)
                Else
                    numMinimum = CDbl(.DeviceNumMin)
                    numMaximum = CDbl(.DeviceNumMax)
                End If

                ' A minus sign is allowed when either limit, in display units, is below zero.
                If numMinimum < 0 OrElse numMaximum < 0 Then
                    .AllowNegativeSign = True
                Else
                    .AllowNegativeSign = False
                End If
            End If

            ' Handle the decimal point
            If IsNumeric(.DeviceNumIncrement) AndAlso .DeviceFormat.Contains(".") Then
                .AllowDecimalPoint = True
            ElseIf .DeviceFormat.StartsWith("R") Then
                .AllowDecimalPoint = True
            ElseIf .DeviceFormat.StartsWith("C1") Then
                .AllowDecimalPoint = True
            ElseIf (.DeviceFormat.Contains("e")) AndAlso (.DeviceFormat.Contains(".")) Then
                .AllowDecimalPoint = True
            ElseIf .DeviceFormat.StartsWith("N") AndAlso (.DeviceFormat <> "N0") Then
                .AllowDecimalPoint = True
            Else
                .AllowDecimalPoint = False
            End If
        End With

    End Sub

    ''' <summary>
    ''' Numeric controls are only allowed a decimal point if it is a float or non-zero number
    ''' </summary>
    Friend Shared Function CheckAllowDecimalPoint(ByVal format As String) As Boolean
        ' Numeric controls are only allowed a decimal point if it is a float or non-zero number
        Dim allowDecimalPoint As Boolean = False

        ' Any format containing "." allows a separator, whatever the increment.
        If format.StartsWith("R") Then
            allowDecimalPoint = True
        ElseIf (format.Contains("e")) AndAlso (format.Contains(".")) Then
            allowDecimalPoint = True
        ElseIf format.Contains(".") Then
            allowDecimalPoint = True
        Else
            allowDecimalPoint = False
        End If

        Return allowDecimalPoint
    End Function
    ''' <summary>
    ''' Checks for either control testing or tooltip testing key presses
    ''' </summary>
    Friend Shared Function CheckTestKeyPresses(ByVal e As System.Windows.Forms.KeyEventArgs) As IControlTesting.KeyUpTestOptions
        ' Every other key combination returns Unknown.
        Dim retval As IControlTesting.KeyUpTestOptions = IControlTesting.KeyUpTestOptions.Unknown

        If e.KeyCode = Keys.T AndAlso e.Control Then
            'testing: press Ctrl+t to launch testing form
            retval = IControlTesting.KeyUpTestOptions.Control_T
        ElseIf e.KeyCode = Keys.OemQuestion AndAlso e.Control Then
            'tooltip testing: press Ctrl+? to launch tooltip testing form
            retval = IControlTesting.KeyUpTestOptions.Control_Question
        End If

        Return retval
    End Function

    '''******************************************************************
    ''' <summary>
    ''' Sets the error message based on the kind of error that has occurred.
    ''' </summary>
    '''******************************************************************
    Public Shared Sub ShowErrorTypeMessage(ByVal ctl As Control, ByVal provider As ErrorProvider)
        Dim sb As New StringBuilder()

        ' Matches the exact runtime type name, so a subclass of these controls falls to Case Else
        ' and gets an empty message.
        Select Case ctl.GetType().ToString()
            ' Nothing is appended, so the message passed on is empty.
            Case "Basler.IXSATRO.CustomControls.BaslerTextBox", _
                 "Basler.IXSATRO.CustomControls.BaslerResizingTextBox"

            Case "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel"

                ' Treat the control as an instance of BaslerTextBoxAndLabel
                Dim btl As BaslerTextBoxAndLabel = CType(ctl, BaslerTextBoxAndLabel)

                sb.Append(String.Format(MLString.ml_string(371, "Value [{0}] is invalid!"), ctl.Text) & ControlChars.NewLine & ControlChars.NewLine)

                ' The comma message is used only for user label text boxes whose text contains a
                ' comma. Every other failure is reported as too long.
                If btl.Text.Contains(",") AndAlso btl.UserLabelTextBox Then
                    sb.Append(MLString.ml_string(434, "Commas are not supported for this item.") & ControlChars.NewLine & ControlChars.NewLine)

                Else
                    sb.Append(MLString.ml_string(372, "The input value is too long.") & ControlChars.NewLine & ControlChars.NewLine)

                End If

            Case "Basler.IXSATRO.CustomControls.NumericTextBox", _
                 "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel"

                ' Handle a NumericTextBox or NumericTextBoxAndLabel control.

                ' Treat the control as an instance of INumericControl
                Dim nc As INumericControl = CType(ctl, INumericControl)

                sb.Append(String.Format(MLString.ml_string(371, "Value [{0}] is invalid!"), ctl.Text) & ControlChars.NewLine & ControlChars.NewLine)

                Select Case nc.GetErrorType
                    Case NumericErrorType.NumIncrementError
                        sb.Append(MLString.ml_string(373, "The input value has an invalid increment.") & ControlChars.NewLine & ControlChars.NewLine)

                    Case NumericErrorType.OutOfRangeError
                        sb.Append(MLString.ml_string(374, "The input value is out of range!") & ControlChars.NewLine & ControlChars.NewLine)

                    Case NumericErrorType.NotNumericError
                        sb.Append(MLString.ml_string(375, "The input is not numeric!") & ControlChars.NewLine & ControlChars.NewLine)

                End Select

                With nc
                    Dim min As String = ""
                    Dim max As String = ""
                    Dim inc As String = String.Empty
                    ' Without a special conversion, limits and step use the control's own
                    ' formatting. With one, limits are divided by DeviceScalingFactor and passed
                    ' through the conversion unformatted, and no step line is shown.
                    If .SpecialConversion Is Nothing Then
                        If IsNumeric(.DeviceNumMin) Then
                            min = .GetFormattedValue(.DeviceNumMin)
                        End If
                        If IsNumeric(.DeviceNumMax) Then
                            max = .GetFormattedValue(.DeviceNumMax)
                        End If
                        ' An increment of "0" means no step, so the step line is left out.
                        If IsNumeric(.DeviceNumIncrement) AndAlso .DeviceNumIncrement <> "0" Then
                            inc = .GetFormattedIncrement()
                        End If
                    Else
                        Dim sce As New SpecialConversionEventArgs(.DeviceNumMin / .DeviceScalingFactor, True, SpecialConversionType.MinMax)
                        Dim data As Double = .SpecialConversion(.ControlName, sce)
                        min = data.ToString()
                        sce = New SpecialConversionEventArgs(.DeviceNumMax / .DeviceScalingFactor, True, SpecialConversionType.MinMax)
                        data = .SpecialConversion(.ControlName, sce)
                        max = data.ToString()
                    End If

                    ' Zero is listed beside the minimum because CheckNumValue accepts 0 even below
                    ' the range.
                    If .DeviceNumZeroAllowed Then
                        min = String.Format("0 or {0}", min)
                    End If

                    sb.Append(String.Format(MLString.ml_string(376, "Min Value: {0}"), min) & ControlChars.NewLine)
                    sb.Append(String.Format(MLString.ml_string(377, "Max Value: {0}"), max) & ControlChars.NewLine)
                    If inc <> "" Then
                        sb.Append(String.Format(MLString.ml_string(378, "Step Value: {0}"), inc) & ControlChars.NewLine)
                    End If
                End With

            Case "Basler.IXSATRO.CustomControls.IpAddressControl"

                ' Treat the control as an instance of IpAddressControl
                Dim nc As IpAddressControl = CType(ctl, IpAddressControl)

                sb.Append(String.Format(MLString.ml_string(371, "Value [{0}] is invalid!"), nc.IPAddressText) & ControlChars.NewLine & ControlChars.NewLine)

                Select Case nc.GetErrorType
                    Case NumericErrorType.NumIncrementError
                        sb.Append(MLString.ml_string(373, "The input value has an invalid increment.") & ControlChars.NewLine & ControlChars.NewLine)

                    Case NumericErrorType.OutOfRangeError
                        sb.Append(MLString.ml_string(374, "The input value is out of range!") & ControlChars.NewLine & ControlChars.NewLine)

                    Case NumericErrorType.NotNumericError
                        sb.Append(MLString.ml_string(375, "The input is not numeric!") & ControlChars.NewLine & ControlChars.NewLine)

                End Select

                sb.Append(String.Format(MLString.ml_string(376, "Min Value: {0}"), nc.OutOfRangeMin) & ControlChars.NewLine)
                sb.Append(String.Format(MLString.ml_string(377, "Max Value: {0}"), nc.OutOfRangeMax) & ControlChars.NewLine)
                ' IP address parts are always reported with a step of 1.
                sb.Append(String.Format(MLString.ml_string(378, "Step Value: {0}"), "1") & ControlChars.NewLine)

            Case Else

        End Select

        ' Called for every type, including unmatched ones with an empty message.
        ShowErrorProvider(ctl, sb.ToString(), provider)
    End Sub

    '''******************************************************************
    ''' <summary>
    ''' Sets the error provider based on whether the given control is an IErrorAware
    ''' control or any other kind of control.
    ''' </summary>
    ''' <param name="ctl">The control with an error.</param>
    ''' <param name="message">The message to display.</param>
    ''' <param name="provider">The error provider to use.</param>
    '''******************************************************************
    Public Shared Sub ShowErrorProvider(ByVal ctl As Control, ByVal message As String, ByVal provider As ErrorProvider)
        If TypeOf ctl Is IErrorAware Then
            ' Same settings as the ErrorProvider branch: right-aligned, 2 px padding, 500 ms blink
            ' rate.
            CType(ctl, IErrorAware).SetError(message, ErrorIconAlignment.MiddleRight, 2, 500, ErrorBlinkStyle.BlinkIfDifferentError)
        Else
            provider.SetError(ctl, String.Empty)
            provider.SetIconAlignment(ctl, ErrorIconAlignment.MiddleRight)
            provider.SetIconPadding(ctl, 2)
            provider.BlinkRate = 500
            provider.BlinkStyle = ErrorBlinkStyle.BlinkIfDifferentError

            provider.SetError(ctl, message)
        End If
    End Sub

    Private Const WM_SETFOCUS As Integer = &H7

    '''******************************************************************
    ''' <summary>
    ''' Mono, when a box refuses its value as the focus moves into another box, makes the refused box's
    ''' text box the ActiveControl of the box the focus was moving into. When that box later gets the
    ''' focus, Mono selects that control, which the box does not hold, and throws "Cannot activate
    ''' invisible or disabled control", which ends the program. The box selects its own first control
    ''' instead; True when it did.
    ''' </summary>
    '''******************************************************************
    Friend Shared Function SelectOwnControlOnFocus(ByVal box As ContainerControl, ByVal m As Message) As Boolean
        Return m.Msg = WM_SETFOCUS AndAlso box.ActiveControl IsNot Nothing AndAlso Not box.Contains(box.ActiveControl) AndAlso
               box.SelectNextControl(Nothing, True, True, True, False)
    End Function

    Private Delegate Sub SetControlEnabledStateDelegate( _
        ByVal control As Control, ByVal state As Boolean)

    Public Shared Sub SetControlEnabledState( _
        ByVal control As Control, ByVal state As Boolean)
        ' Invoke blocks this thread until the UI thread re-enters this method. Before a window
        ' handle exists, InvokeRequired is False and the property is set directly.
        If (control.InvokeRequired()) Then
            Dim d As New SetControlEnabledStateDelegate(AddressOf SetControlEnabledState)
            control.Invoke(d, New Object() {control, state})
        Else
            control.Enabled = state
        End If
    End Sub

    Private Delegate Sub SetControlTextDelegate( _
        ByVal control As Control, ByVal test As String)

    Public Shared Sub SetControlText( _
        ByVal control As Control, ByVal text As String)
        ' Same marshalling rule as SetControlEnabledState.
        If (control.InvokeRequired()) Then
            Dim d As New SetControlTextDelegate(AddressOf SetControlText)
            control.Invoke(d, New Object() {control, text})
        Else
            control.Text = text
        End If
    End Sub

    Private Delegate Sub SetControlVisibleStateDelegate( _
        ByVal control As Control, ByVal state As Boolean)

    Public Shared Sub SetControlVisibleState( _
        ByVal control As Control, ByVal state As Boolean)
        ' Same marshalling rule as SetControlEnabledState.
        If (control.InvokeRequired()) Then
            Dim d As New SetControlVisibleStateDelegate(AddressOf SetControlVisibleState)
            control.Invoke(d, New Object() {control, state})
        Else
            control.Visible = state
        End If
    End Sub

End Class
