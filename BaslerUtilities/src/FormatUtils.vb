Imports System.Globalization

''' <summary>
''' Formats doubles by prefix letter: R, M and Z give significant digits, C a custom format, and X
''' hex. Any other string goes to Strings.Format, which follows the current culture's separators.
''' </summary>
Public Class FormatUtils

    ' This is the prefix used to identify special number formats.
    Private Const SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR As String = "R"
    Private Const SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR As String = "M"
    Private Const SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO As String = "Z"
    Private Const SPECIAL_FORMAT_PREFIX_CUSTOM As String = "C"

    Private Const SPECIAL_FORMAT_PREFIX_HEXADECIMAL As String = "X"

    ''' <summary>Create a custom number format.</summary>
    ''' <param name="value">The number to format.</param>
    ''' <param name="formatStr">A string containing a custom format.  Currently only one custom
    ''' format is implemented, and the string must be "C1".</param>
    ''' <returns>A string containing the formatted number.</returns>
    ''' <example>Dump(FormatUtils.CustomFormat(1.56657, "C1"))</example>
    Public Shared Function CustomFormat(ByVal value As Double, ByVal formatStr As String) As String
        Dim s As String
        ' TrimStart removes every leading C and CInt parses the rest, so the code needs digits
        ' after the prefix: "C1" gives 1, while a bare "C" throws.
        Dim formatNum As Integer = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_CUSTOM.ToCharArray()))

        If formatNum = 1 Then
            ' The range is tested before rounding: 1.56657 gives "1.6", 12345.6 gives "12,346",
            ' and 999.96 gives "1,000.0".
            If value > -1000 AndAlso value < 1000 Then
                s = value.ToString("N1")
            Else
                s = value.ToString("N0")
            End If
        Else
            ' Only implemented so far is C1.
            Throw New System.NotImplementedException
        End If

        Return s

    End Function


    ''' <summary>Increment by 0.1 if the current value is less than 1000. Increment by 1 if 1000 or greater</summary>
    ''' <param name="value">The number to format.</param>
    ''' <param name="formatStr">A string containing a custom format.  Currently only one custom
    ''' format is implemented, and the string must be "C1".</param>
    ''' <param name="isKeyUp">Changes tolerence to increment when Key is not down.</param>    
    Public Shared Function CustomIncrement(ByVal value As Double, ByVal formatStr As String, ByVal isKeyUp As Boolean) As Double
        Dim c As Double
        Dim formatNum As Integer = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_CUSTOM.ToCharArray()))

        If formatNum = 1 Then
            ' The bounds differ at the ends. At 1000, isKeyUp gives 1 and otherwise 0.1; at -1000,
            ' isKeyUp gives 0.1 and otherwise 1.
            If isKeyUp Then
                If value >= -1000 AndAlso value < 1000 Then
                    c = 0.1
                Else
                    c = 1
                End If
            Else
                If value > -1000 AndAlso value <= 1000 Then
                    c = 0.1
                Else
                    c = 1
                End If
            End If
        Else
            ' Only implemented so far is C1.
            Throw New System.NotImplementedException
        End If

        Return c

    End Function
    ' No other SPECIAL_FORMAT exists that incorproates the use of a fix decmial point.
    ' Variables stored in the database use '.' as decimal point. 
    ' SetDecimalSeparator takes in '.' and sets the data type the the local decimal point.
    ' If region/lang is any english type at current '.' is used no change.
    Public Shared Function SetDecimalSeparator(ByVal data As String) As String
        If String.IsNullOrWhiteSpace(data) Then
            Return data
        End If
        Dim localDecimal As String = GetRegionalDecimalSeparator()
        If (localDecimal <> ".") Then
            ' For example, "1.5" becomes "1,5" where the culture's decimal separator is ",". Every
            ' "." is replaced.
            Return data.Replace(".", localDecimal)
        End If
        Return data
    End Function


    Public Shared Function UnsetDecimalSeparator(ByVal data As String) As String
        If String.IsNullOrWhiteSpace(data) Then
            Return data
        End If
        Dim localDecimal As String = GetRegionalDecimalSeparator()
        If (localDecimal <> ".") Then
            ' Inverse of SetDecimalSeparator for strings without group separators: "1,5" becomes
            ' "1.5".
            Return data.Replace(localDecimal, ".")
        End If
        Return data
    End Function
    Public Shared Function GetRegionalDecimalSeparator() As String
        Return NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
    End Function
    Public Shared Function GetUSDecimalSeparator() As String
        ' Always the en-US value, whatever the machine's culture.
        Return New CultureInfo("en-US").NumberFormat.NumberDecimalSeparator
    End Function
    Public Shared Function GetRegionalListSeparator() As String
        Return CultureInfo.CurrentCulture.TextInfo.ListSeparator
    End Function
    Public Shared Function GetUSListSeparator() As String
        Return New CultureInfo("en-US").TextInfo.ListSeparator
    End Function

    ''' <summary>Create a formatted number.</summary>
    ''' <param name="expression">The number to format.</param>
    ''' <param name="formatStr">A string containing a numeric format, or a special format.
    ''' A special format includes a prefix of R or M, a variable number of number signs
    ''' to specify the maximum number of significant digits, and optionally more number
    ''' signs or zeros to specify a fixed number of digits after the decimal point.  See 
    ''' example below.</param>
    ''' <param name="databaseIncrement">The value of parameter being formatted. The database value if the 
    ''' increment value in the format is not specific enough.</param>
    ''' <returns>A string containing the formatted number.</returns>
    ''' <example>FormatUtils.Format(1.50001, "R7")
    ''' <para>This example creates a string containing "1.5"</para></example>
    ''' <example>FormatUtils.Format(1.58745, "M5.00")
    ''' <para>This example creates a string containing "1.59"</para></example>
    Public Shared Function Format(ByVal expression As Double, ByVal formatStr As String, Optional ByVal databaseIncrement As String = "0") As String
        Dim fmtStr As String = ""

        If formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR) Then
            Dim sigDigits As Integer
            ' The rest after the prefix must be an integer. The increment string uses "." and is
            ' converted to the local separator because CDbl parses with the current culture; a
            ' non-numeric increment falls back to 0.
            sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR.ToCharArray()))

            'Calculate which increment to use.
            Dim dbIncrement As Double
            If IsNumeric(databaseIncrement) Then
                dbIncrement = CDbl(FormatUtils.SetDecimalSeparator(databaseIncrement))
            Else
                dbIncrement = 0
            End If
            ' ToString and the CDbl inside SignificantDigitFormat both use the current culture, so
            ' the increment round-trips.
            Dim actualIncrement As String = GetIncrementFromFormat(expression, formatStr, dbIncrement).ToString()
            fmtStr = FormatUtils.SignificantDigitFormat(expression, sigDigits, False, True, actualIncrement)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR) Then
            Dim sigDigits As Integer
            sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR.ToCharArray()))
            fmtStr = FormatUtils.SignificantDigitFormat(expression, sigDigits, True, False)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO) Then
            Dim sigDigits As Integer
            sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO.ToCharArray()))
            ' Z differs from M only in printing zero as "0".
            fmtStr = FormatUtils.SignificantDigitFormat(expression, sigDigits, True, False, Nothing, True)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_CUSTOM) Then
            ' Any format starting with C, including currency formats such as "C2", ends here, and
            ' only "C1" is handled.
            fmtStr = CustomFormat(expression, formatStr)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_HEXADECIMAL) Then
            ' CInt rounds halves to even before hex formatting: 255 with "X4" gives "0x00FF".
            fmtStr = "0x" + Strings.Format(CInt(expression), formatStr)
        Else
            ' This is a standard .NET format of non-zero length containing one of the following strings:
            '  N, D, Dn, A, An, F, Fn, E, En, G, Gn, C, Cn, P, Pn.   
            fmtStr = Strings.Format(expression, formatStr)
        End If

        Return fmtStr
    End Function

    ''' <summary>Create a parameters format.</summary>
    ''' <param name="expression">The number to format.</param>
    ''' <param name="formatStr">A string containing a numeric format, or a special format.
    ''' A special format includes a prefix of R or M, a variable number of number signs
    ''' to specify the maximum number of significant digits, and optionally more number
    ''' signs or zeros to specify a fixed number of digits after the decimal point.  See 
    ''' example below.</param>
    ''' <param name="actualIncrement">The database value/increment of parameter being formatted.
    ''' </param>
    ''' <returns>A string containing the formatted number.</returns>
    ''' <example>FormatUtils.Format(1.50001, "R7")
    ''' <para>This example creates a string containing "1.5"</para></example>
    ''' <example>FormatUtils.Format(1.58745, "M5.00")
    ''' <para>This example creates a string containing "1.59"</para></example>
    Public Shared Function Format(ByVal expression As Double, ByVal formatStr As String, ByVal actualIncrement As Double) As String
        ' Same dispatch as the overload above, except R takes the given increment as is; keep the
        ' two in step.
        Dim fmtStr As String = ""

        If formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR) Then
            Dim sigDigits As Integer
            sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR.ToCharArray()))
            fmtStr = FormatUtils.SignificantDigitFormat(expression, sigDigits, False, True, actualIncrement.ToString())
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR) Then
            Dim sigDigits As Integer
            sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR.ToCharArray()))
            fmtStr = FormatUtils.SignificantDigitFormat(expression, sigDigits, True, False)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO) Then
            Dim sigDigits As Integer
            sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO.ToCharArray()))
            fmtStr = FormatUtils.SignificantDigitFormat(expression, sigDigits, True, False, Nothing, True)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_CUSTOM) Then
            fmtStr = CustomFormat(expression, formatStr)
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_HEXADECIMAL) Then
            fmtStr = "0x" + Strings.Format(CInt(expression), formatStr)
        Else
            ' This is a standard .NET format of non-zero length containing one of the following strings:
            '  N, D, Dn, A, An, F, Fn, E, En, G, Gn, C, Cn, P, Pn.   
            fmtStr = Strings.Format(expression, formatStr)
        End If

        Return fmtStr

    End Function

    ' Formats a number to display a specified number of significant digits.
    ' If includeGroupSeperator is True, digits are grouped by commas and 1 or
    ' more digits are shown after the decimal point.  If isSettingFormat is True,
    ' result will have one less sigDigits than the actualIncrement
    ' so that the precision of the increment is not exceeded.  If actualIncrement
    '  is included, then number of decimals will never exceed increment.
    ' If forceZero is True, then for a value of 0 only a single zero will be displayed.
    Private Shared Function SignificantDigitFormat( _
        ByVal value As Double, ByVal sigDigits As Integer, ByVal includeGroupSeperator As Boolean, ByVal isSettingFormat As Boolean, Optional ByVal actualIncrement As String = Nothing, Optional ByVal forceZero As Boolean = False) As String

        Dim nDecimals As Integer
        Dim format As String
        Dim maxDecimals As Integer
        Dim exact As Boolean = False

        nDecimals = GetDecimalPlaces(value, sigDigits, exact)

        If includeGroupSeperator Then
            format = "#,##0"
        Else
            format = "#0"
        End If

        ' For setting format values, one less sigdigit can be set so the user does not enter more significant digits than the hardware can actually perform.
        If isSettingFormat Then
            ' Only bites for values below 1. For 0.05 with 3 digits, nDecimals is 4, but a setting
            ' format keeps 2 ("0.05") instead of "0.0500".
            maxDecimals = CInt(Math.Min(sigDigits - 1, nDecimals))
        Else
            maxDecimals = nDecimals
        End If

        ' Only the fraction of |increment| is used, and n counts the places up to its first
        ' non-zero digit. 0.01 gives 2, 0.25 and 2.5 give 1, and a whole increment such as 5 gives
        ' 0 decimals.
        If Not String.IsNullOrWhiteSpace(actualIncrement) Then
            Dim inc As Double = Math.Abs(CDbl(actualIncrement))
            If inc > 0 Then
                inc = inc - Math.Truncate(CDbl(inc))
            End If
            If inc = 0 Then
                maxDecimals = 0
            Else

                Dim n As Integer = 0
                While (inc < 1)
                    inc = inc * 10
                    n = n + 1
                End While

                maxDecimals = CInt(Math.Min(maxDecimals, n))
            End If
        End If
        If maxDecimals > 0 Then
            format = format & "."
            For i = 0 To maxDecimals - 1
                format = format & "0"
            Next
        ElseIf nDecimals < 0 Then
            value = value * (10 ^ nDecimals)
            value = Math.Round(value, MidpointRounding.AwayFromZero)
            value = value / (10 ^ nDecimals)
        End If

        ' Replaces the decimal pattern so a zero value prints as "0".
        If forceZero = True And value = 0 Then
            format = "#0"
        End If

        Return Strings.Format(value, format)
    End Function

    ''' <summary>Return the minimum number of decimal places required to display a given value to a given significant digits.</summary>
    ''' <param name="value">The value to be displayed.</param>
    ''' <param name="sigDigits">The number of significant digits to display.</param>
    ''' <param name="exact">True if value can be represented with exactly sigDigits.  False otherwise.</param>
    ''' <returns>The minimum number of decimal places.</returns>
    ''' <remarks>
    ''' <para>This function returns the number of decimal places required to display a given value
    ''' to a given significant digit.  If the number of digits before the decimal point is
    ''' greater than sigDigits, decimal places is negative.</para>
    '''<para>For example 12.345 with 4 significant digits has 2 decimal places, which we have.</para>
    '''<para>12345 with 4 significant digits already has 5 digits before the decimal point
    ''' so negative one decimal places is required.</para>
    '''<example> Dump(GetDecimalPlaces(1.55, 2)) returns 1 
    '''<para>Dump(GetDecimalPlaces(13.55, 3)) returns 1 </para>
    '''<para>Dump(GetDecimalPlaces(135.55, 1)) returns -2 </para></example>
    ''' </remarks>
    Public Shared Function GetDecimalPlaces(ByVal value As Double, ByVal sigDigits As Integer, Optional ByRef isExact As Boolean = False) As Integer
        Dim before As Double

        ' Zero has no logarithm, so it is treated as having no integer digits and gets sigDigits
        ' decimals.
        If (value = 0) Then
            before = 0
            isExact = False
        Else
            ' For |value| of 1 or more this is the count of integer digits. Below 1 it is zero or
            ' negative: 0.05 gives floor(-0.30) = -1, so 3 digits need 4 decimals.
            before = System.Math.Log10(System.Math.Abs(value)) + 1
            ' isExact is True only when Log10 of |value| comes out whole, as for 100. It is never
            ' True for 0.
            If before = System.Math.Floor(before) Then
                isExact = True
            Else
                before = System.Math.Floor(before)
                isExact = False
            End If
        End If

        Return sigDigits - CInt(before)
    End Function

    ''' <summary>Return the number of decimal places in a numeric string.</summary>
    ''' <param name="value">The string.</param>
    ''' <returns>The number of decimal places.</returns>
    ''' <remarks>
    ''' <para>This function returns the number of decimal places a given numeric string.</para>
    '''<para>If there is no decimal point and the string is an integer, return zero.</para> 
    '''<example> Dump(GetDecimalPlaces("1.55")) returns 2 
    '''<para>Dump(GetDecimalPlaces("1355")) returns 0 </para></example>
    ''' </remarks>
    Public Shared Function GetDecimalPlaces(ByVal value As String) As Integer
        ' Uses the regional separator, so "1.55" returns 0 in a culture that uses ",".
        Dim decimalPosition As Integer = value.IndexOf(GetRegionalDecimalSeparator())
        If decimalPosition <> -1 Then
            Return value.Length - (decimalPosition + 1)
        End If
        Return 0
    End Function


    ''' <summary>Return the 1 in last deicimal place based on the current format and value being displayed</summary>
    ''' <param name="value">numric value</param>
    ''' <param name="formatStr">Current format string.</param>
    ''' <returns>The .1, 0.01, etc..  </returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GetIncrementFromFormat(ByVal value As Double, ByVal formatStr As String, ByVal databaseIncrement As Double, Optional ByVal isKeyUp As Boolean = False) As Double
        ' X and plain .NET formats fall to the Else branch and return databaseIncrement unchanged.
        Dim increment As Double = 1
        Dim sigDigits As Integer
        Dim isExact As Boolean

        If formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR) OrElse formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO) OrElse formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR) Then
            sigDigits = 0
            If formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR) Then
                sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR.ToCharArray()))
            ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO) Then
                sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO.ToCharArray()))
            ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR) Then
                sigDigits = CInt(formatStr.TrimStart(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR.ToCharArray()))
            End If

            ' Example: 12.3 with "R4" gives 2 places, so the step is 0.01.
            Dim decimalPlaces As Integer = FormatUtils.GetDecimalPlaces(value, sigDigits, isExact)
            'This section takes care of the data storage increment edge  cases that would otherwise
            'display wrong. Also takes into acount increment and keyup direction. 

            'Caller passes in increment, so compare database Increment to actual Increment.
            If (value >= 0) AndAlso isExact AndAlso Not isKeyUp AndAlso (databaseIncrement >= 0) Then
                decimalPlaces += 1
            ElseIf (value < 0) AndAlso isExact AndAlso isKeyUp AndAlso (databaseIncrement >= 0) Then
                decimalPlaces += 1
            ElseIf (value >= 0) AndAlso isExact AndAlso isKeyUp AndAlso (databaseIncrement < 0) Then
                decimalPlaces += 1
            ElseIf (value < 0) Then
                If isExact Then
                    If Not isKeyUp AndAlso (databaseIncrement < 0) Then
                        decimalPlaces += 1
                    End If
                End If
            End If

            ' Same sigDigits - 1 cap as SignificantDigitFormat applies to setting formats.
            ' Negative places give steps above 1: 12345 with "R3" gives 100.
            Dim maxDecimals As Integer = CInt(Math.Min(sigDigits - 1, decimalPlaces))
            increment = increment / (10 ^ maxDecimals)

            If (databaseIncrement < 0) Then
                increment = increment * -1
            End If

            ' The step takes the sign of databaseIncrement and never has a smaller magnitude: a
            ' computed 0.01 with 0.5 gives 0.5, and with -0.5 gives -0.5.
            If (databaseIncrement >= 0) Then
                increment = Math.Max(increment, databaseIncrement)
            Else
                increment = Math.Min(increment, databaseIncrement)
            End If
        ElseIf formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_CUSTOM) Then
            increment = CustomIncrement(value, formatStr, isKeyUp)
        Else
            increment = databaseIncrement
        End If
        Return increment

    End Function

    ''' <summary>
    ''' X is not listed here, so hex formats count as not special.
    ''' </summary>
    Public Shared Function IsSpecialFormat(ByVal formatStr As String) As Boolean
        If formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_SEPARATOR) _
        OrElse formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITH_FORCED_ZERO) _
        OrElse formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_WITHOUT_SEPARATOR) _
        OrElse formatStr.StartsWith(SPECIAL_FORMAT_PREFIX_CUSTOM) Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
