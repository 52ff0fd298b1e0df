' The tests make forms; Mono's Windows Forms takes them on one thread at a time only.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Numeric entry as a settings screen uses it: the device value shown as text, the typed text
''' checked against the setting's range and step when the control validates.
''' </summary>
Public Class NumericEntryTests

    ''' <summary>A 0..100 setting in steps of 1 showing the device value 50, on a form.</summary>
    Private Shared Function NewSettingBox(form As Form, Optional min As String = "0", Optional increment As String = "1") As NumericTextBox
        ' The maximum is fixed at 100, while the minimum and step vary per test; "#0" shows whole
        ' numbers.
        Dim box As New NumericTextBox With {.Name = "uiPickup", .IsValidObject = True, .DeviceNumMin = min, .DeviceNumMax = "100",
                                            .DeviceNumIncrement = increment, .DeviceFormat = "#0"}
        form.Controls.Add(box)
        ' The box is given its device value only after it is on the form. The dirty flag is then
        ' reset, so later asserts see only the test's own typing.
        box.DeviceData = "50"
        box.ResetControlDataDirty()
        Return box
    End Function

    <Fact>
    Public Sub NumericTextBox_RefusesValueOutsideRange_AcceptsOneInside()
        Using form As New Form
            Dim box As NumericTextBox = NewSettingBox(form)
            Assert.Equal("50", box.Text)
            Dim screenSaw As New List(Of Boolean)
            ' Records the Cancel verdict each time the screen-level handler is raised.
            AddHandler box.ValidatingChild, Sub(sender, e) screenSaw.Add(e.Cancel)

            box.Text = "150"
            Dim refused As New CancelEventArgs
            ' Calls validation directly instead of moving focus away from the box.
            box.ValidateData(refused)
            Assert.True(refused.Cancel)
            Assert.Equal(ControlHelpers.NumericErrorType.OutOfRangeError, box.GetErrorType)
            ' A refused value leaves the device value at 50 and the box clean.
            Assert.Equal("50", box.DeviceData)
            Assert.False(box.ControlDataDirty)

            box.Text = "70"
            Dim accepted As New CancelEventArgs
            box.ValidateData(accepted)
            Assert.False(accepted.Cancel)
            Assert.Equal(ControlHelpers.NumericErrorType.NoErrors, box.GetErrorType)
            Assert.Equal("70", box.DeviceData)
            Assert.True(box.ControlDataDirty)
            Assert.Equal("70", box.DataToSend)

            ' The screen's handler runs after the control's own check and sees its verdict.
            Assert.Equal(New Boolean() {True, False}, screenSaw.ToArray())
        End Using
    End Sub

    <Theory>
    <InlineData("abc", "10", False, ControlHelpers.NumericErrorType.NotNumericError)>
    <InlineData("52", "5", False, ControlHelpers.NumericErrorType.NumIncrementError)>
    <InlineData("55", "5", False, ControlHelpers.NumericErrorType.NoErrors)>
    <InlineData("0", "10", False, ControlHelpers.NumericErrorType.OutOfRangeError)>
    <InlineData("0", "10", True, ControlHelpers.NumericErrorType.NoErrors)>
    Public Sub NumericTextBox_ChecksTextStepAndDisableValue(text As String, increment As String, zeroAllowed As Boolean, expected As ControlHelpers.NumericErrorType)
        Using form As New Form
            ' With no zero allowed, "0" is tested against a minimum of 10 (0 < 10 gives out of
            ' range). With zero allowed, the same minimum of 10 still passes "0".
            Dim box As NumericTextBox = NewSettingBox(form, If(zeroAllowed OrElse text = "0", "10", "0"), increment)
            box.DeviceNumZeroAllowed = zeroAllowed
            box.Text = text
            Dim e As New CancelEventArgs
            box.ValidateData(e)
            Assert.Equal(expected, box.GetErrorType)
            ' Cancel is set exactly when any error type is reported.
            Assert.Equal(expected <> ControlHelpers.NumericErrorType.NoErrors, e.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub RestoreOldData_ShowsTheLastAcceptedValueAgain()
        Using form As New Form
            Dim box As NumericTextBox = NewSettingBox(form)
            box.Text = "80"
            box.ValidateData(New CancelEventArgs)
            Assert.True(box.ControlDataDirty)

            ' Reverts to 50, the value held when the dirty flag was last reset, not to the
            ' validated 80.
            box.RestoreOldData()
            Assert.Equal("50", box.DeviceData)
            Assert.Equal("50", box.Text)
            Assert.False(box.ControlDataDirty)
        End Using
    End Sub

    <Fact>
    Public Sub IpAddressControl_ShowsDeviceAddress_RefusesSectionAbove255()
        Using form As New Form
            Dim ip As New IpAddressControl
            form.Controls.Add(ip)
            ' 192·2^24 + 168·2^16 + 1·256 + 1 = 3232235777.
            ip.DeviceData = "3232235777"
            Assert.Equal("192.168.1.1", ip.IPAddressText)
            ip.ResetControlDataDirty()

            ip.uiIP4.Text = "300"
            ' A section above 255 fails, is reported as out of range with 255 as its limit, and
            ' leaves the address clean.
            Assert.False(ip.ValidateSection(ip.uiIP4))
            Assert.Equal(ControlHelpers.NumericErrorType.OutOfRangeError, ip.uiIP4.GetErrorType)
            Assert.Equal("255", ip.OutOfRangeMax)
            Assert.False(ip.ControlDataDirty)

            ip.uiIP4.Text = "20"
            Assert.True(ip.ValidateSection(ip.uiIP4))
            Assert.Equal("192.168.1.20", ip.IPAddressText)
            Assert.True(ip.ControlDataDirty)
            ' Changing the last section from 1 to 20 adds 19: 3232235777 + 19 = 3232235796.
            Assert.Equal(CStr(3232235796UI), ip.DeviceData)
        End Using
    End Sub

End Class
