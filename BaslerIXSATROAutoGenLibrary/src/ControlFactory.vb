' Builds Windows Forms controls from a type string and a caption, and sets their widths from a
' size code. CreateAutoGenControl maps each recognized type string to a custom control, sets its
' text or description and gives it a length-limited name. GetAutoGenControlLength turns a size
' code into a width from the table for that type family, and SetAutoGenControlLength applies that
' width to a control made for the same type string. UpdateBitInfo hands out consecutive bit
' indexes to LED controls through a counter the caller owns. The type string must be the same for
' creation and sizing, because sizing casts the control according to the string.
Imports System.Windows.Forms
Imports Basler.IXSATRO.CustomControls

Friend Class ControlFactory
    ''' <summary>
    ''' Names longer than this are cut to their first 100 characters when a control is created.
    ''' </summary>
    Const MAX_CONTROL_NAME_LENGTH As Integer = 100
    Const MAX_TEXTBOX_LENGTH As Integer = 65536

    ''' <summary>
    ''' Pairs one size code with a width; the width tables below are arrays of these, searched by
    ''' GetLength.
    ''' </summary>
    Friend Class ControlLength
        Public LengthType As AutoGenControl.CtlLength
        Public Width As Integer

        Public Sub New(ByVal lType As AutoGenControl.CtlLength, ByVal w As Integer)
            LengthType = lType
            Width = w
        End Sub

        ' parses a list of values, [control length,width,control length,width,...] into a list of ControlLength entries
        Public Shared Function Parse(ByVal ParamArray clst As Integer()) As ControlLength()
            Dim cl As New List(Of ControlLength)

            For ix As Integer = 0 To clst.Length - 1
                ' Only odd indexes add an entry, pairing the value before them (the code) with
                ' their own (the width): Parse(XS, 25, S, 50) adds (XS, 25) at ix 1 and (S, 50) at
                ' ix 3. A trailing unpaired value is ignored, and no arguments give an empty
                ' array.
                If ix Mod 2 = 1 Then
                    cl.Add(New ControlLength(CType(clst(ix - 1), AutoGenControl.CtlLength), clst(ix)))
                End If
            Next

            Return cl.ToArray
        End Function
    End Class

    ''' <summary>
    ''' Widths for TextBox, ReadOnlyTextBox, NumericTextBox and NumericTextBoxwAltView.
    ''' </summary>
    Friend Shared TextBoxLength() As ControlLength = ControlLength.Parse( _
                AutoGenControl.CtlLength.XS, 25, _
                AutoGenControl.CtlLength.S, 50, _
                AutoGenControl.CtlLength.M, 100, _
                AutoGenControl.CtlLength.L, 200, _
                AutoGenControl.CtlLength.XL, 400)

    ''' <summary>
    ''' Widths for ComboBox.
    ''' </summary>
    Friend Shared ComboBoxLength() As ControlLength = ControlLength.Parse( _
                AutoGenControl.CtlLength.XS, 45, _
                AutoGenControl.CtlLength.S, 70, _
                AutoGenControl.CtlLength.M, 100, _
                AutoGenControl.CtlLength.L, 220, _
                AutoGenControl.CtlLength.XL, 420)

    ''' <summary>
    ''' Widths for MeterValue, which are applied as its ValueLength.
    ''' </summary>
    Friend Shared MeterValueLength() As ControlLength = ControlLength.Parse( _
                AutoGenControl.CtlLength.XS, 50, _
                AutoGenControl.CtlLength.S, 70, _
                AutoGenControl.CtlLength.M, 100, _
                AutoGenControl.CtlLength.L, 150, _
                AutoGenControl.CtlLength.XL, 200)

    ''' <summary>
    ''' Widths for Button, which are applied as its minimum width.
    ''' </summary>
    Friend Shared ButtonLength() As ControlLength = ControlLength.Parse( _
                AutoGenControl.CtlLength.XS, 25, _
                AutoGenControl.CtlLength.S, 50, _
                AutoGenControl.CtlLength.M, 75, _
                AutoGenControl.CtlLength.L, 100, _
                AutoGenControl.CtlLength.XL, 150)

    ''' <summary>
    ''' Returns the width of the first entry whose code matches, or currentWidth when no entry
    ''' matches; callers pass 0, so a missing code yields 0. For example, TextBoxLength with L gives
    ''' 200.
    ''' </summary>
    Private Shared Function GetLength(ByVal clMap() As ControlLength, ByVal clTarget As AutoGenControl.CtlLength, _
                                    ByVal currentWidth As Integer) As Integer
        Dim w As Integer = currentWidth

        For Each cl As ControlLength In clMap
            If cl.LengthType = clTarget Then
                w = cl.Width
                Exit For
            End If
        Next

        Return w
    End Function

    ''' <summary>
    ''' Returns Nothing for a type string not listed below. Any exception while building or naming
    ''' is caught, and the method then returns whatever ctl holds at that point, which can be
    ''' Nothing or a control that was only partly set up.
    ''' </summary>
    Friend Shared Function CreateAutoGenControl(ByVal name As String, ByVal ctltype As String, ByVal text As String) As Control
        Dim ctl As Control = Nothing

        Try
            Select Case ctltype
                Case "TextBox", "ReadOnlyTextBox"
                    ctl = New BaslerTextBoxAndLabel
                    With CType(ctl, BaslerTextBoxAndLabel)
                        .AutoResize = True
                        .Description = text
                        ' ReadOnlyTextBox uses the same control as TextBox, with only the ReadOnly
                        ' flag added.
                        If ctltype = "ReadOnlyTextBox" Then
                            .ReadOnly = True
                        End If
                    End With
                Case "NumericTextBox", "NumericTextBoxwAltView"
                    ctl = New NumericTextBoxAndLabel
                    With CType(ctl, NumericTextBoxAndLabel)
                        .AutoResize = True
                        .Description = text
                        .AllowUpDownArrows = True
                        ' The alternate view is switched on here at creation.
                        ' SetAutoGenControlLength switches it on again for this type.
                        If ctltype = "NumericTextBoxwAltView" Then
                            .ShowAltUnitTextBox = True
                        End If
                    End With
                Case "ComboBox"
                    ctl = New BaslerComboBoxAndLabel
                    With CType(ctl, BaslerComboBoxAndLabel)
                        .Description = text
                        .AutoResize = True
                    End With
                Case "CheckBox"
                    Dim check As New BaslerCheckBox
                    With check
                        .AutoSize = True
                        .Text = text
                    End With
                    ctl = check
                Case "BinaryCheckBox"
                    Dim check As New BinaryCheckBox
                    With check
                        .AutoSize = True
                        .Text = text
                    End With
                    ctl = check
                Case "MeterValue"
                    ctl = New BaslerMeterValue
                    CType(ctl, BaslerMeterValue).Description = text
                Case "LED"
                    ctl = New BaslerLEDAndLabel
                    With CType(ctl, BaslerLEDAndLabel)
                        .AutoSize = True
                        .AutoSizeMode = AutoSizeMode.GrowAndShrink
                        .Description = text
                    End With
                Case "BitmappedLED"
                    ctl = New BaslerBitmappedLEDAndLabel
                    CType(ctl, BaslerBitmappedLEDAndLabel).Description = text
                Case "IpAddressControl"
                    ctl = New IpAddressControl
                    CType(ctl, IpAddressControl).AllowUpDownArrows = True
                Case "Label"
                    ctl = New BaslerResizingLabel
                    ' Label sets only its text here and leaves sizing to the control itself.
                    ctl.Text = text
                Case "DataLabel"
                    ctl = New BaslerDataLabel
                    With ctl
                        .AutoSize = True
                        .Text = text
                    End With
                Case "Title"
                    ctl = New BaslerTitle
                    With ctl
                        .AutoSize = True
                        .Text = text
                    End With
                Case "Spacer"
                    ctl = New BaslerSpacer
                    With ctl
                        .AutoSize = False
                        .Text = String.Empty
                    End With
                Case "ZedGraph"
                    ctl = New BaslerZedGraphControl
                Case "Button"
                    ctl = New BaslerButton
                    With CType(ctl, Button)
                        .AutoSize = True
                        .AutoSizeMode = AutoSizeMode.GrowOnly
                    End With
                    ctl.Text = text
                Case "CheckedListBox"
                    ctl = New BaslerCheckedListBox
                    ctl.Text = text
                Case "RadioControl"
                    ctl = New BaslerRadioControl
                    ctl.Text = text
                Case "HMICheckedTreeView"
                    ctl = New HMICheckedTreeView
                    ctl.Text = text
                Case "LEDcontainer"
                    ctl = New BaslerLedAndLabelContainer
                    With CType(ctl, GroupBox)
                        .AutoSize = True
                        .AutoSizeMode = AutoSizeMode.GrowAndShrink
                    End With
                    ctl.Text = text
                    ' The 16 by 16 size is only a starting size; with AutoSize and GrowAndShrink
                    ' the box fits itself to the children placed in it later.
                    ctl.Size = New Size(16, 16)

                Case "GroupBox"
                    ctl = New BaslerGroupBox
                    With CType(ctl, GroupBox)
                        .AutoSize = True
                        .AutoSizeMode = AutoSizeMode.GrowAndShrink
                    End With
                    ctl.Text = text
                    ctl.Size = New Size(16, 16)

                Case "Panel"
                    ctl = New BaslerPanel
                    With CType(ctl, Panel)
                        .AutoSize = True
                        .AutoSizeMode = AutoSizeMode.GrowAndShrink
                    End With
                    ctl.Text = text
                    ctl.Size = New Size(16, 16)
                ' The caption is not used for a picture box; it sizes itself to its image.
                Case "PictureBox"
                    ctl = New PictureBox
                    With CType(ctl, PictureBox)
                        .SizeMode = PictureBoxSizeMode.AutoSize
                    End With

            End Select

            If ctl IsNot Nothing Then
                ' Math.Min keeps short names whole; a 150-character name becomes its first 100
                ' characters.
                ctl.Name = name.Substring(0, Math.Min(name.Length, MAX_CONTROL_NAME_LENGTH))
            End If

        Catch ex As Exception

        End Try

        Return ctl
    End Function

    ''' <summary>
    ''' Only the two LED types use up a bit: with nextBit at 3, an LED gets Bit 3 and nextBit
    ''' becomes 4. Any other control leaves nextBit unchanged, so calling this on every control in
    ''' layout order numbers the LEDs 0, 1, 2 and so on.
    ''' </summary>
    Friend Shared Function UpdateBitInfo(ByVal ctl As Control, ByRef nextBit As Integer) As Integer
        If TypeOf (ctl) Is BaslerLEDAndLabel Then
            CType(ctl, BaslerLEDAndLabel).Bit = nextBit
            nextBit += 1
        ElseIf TypeOf (ctl) Is BaslerBitmappedLEDAndLabel Then
            CType(ctl, BaslerBitmappedLEDAndLabel).Bit = nextBit
            nextBit += 1
        End If
    End Function

    ''' <summary>
    ''' FlowLayoutPanel and TableLayoutPanel derive from Panel, so they count as containers too.
    ''' </summary>
    Friend Shared Function IsContainer(ByVal ctl As Control) As Boolean
        Return TypeOf (ctl) Is GroupBox Or _
                TypeOf (ctl) Is Panel
    End Function

    ''' <summary>
    ''' Returns False and leaves len untouched for types that have no width table. Otherwise it sets
    ''' len and returns True: ComboBox with XL gives 420, and a code missing from the table gives 0.
    ''' </summary>
    Friend Shared Function GetAutoGenControlLength(ByVal type As String, ByVal ctlLen As AutoGenControl.CtlLength, ByRef len As Integer) As Boolean
        Select Case type
            Case "TextBox", "ReadOnlyTextBox"
                len = GetLength(TextBoxLength, ctlLen, 0)
                Return True
            Case "NumericTextBox"
                len = GetLength(TextBoxLength, ctlLen, 0)
                Return True
            Case "NumericTextBoxwAltView"
                len = GetLength(TextBoxLength, ctlLen, 0)
                Return True
            Case "ComboBox"
                len = GetLength(ComboBoxLength, ctlLen, 0)
                Return True
            Case "MeterValue"
                len = GetLength(MeterValueLength, ctlLen, 0)
                Return True
            Case "Button"
                len = GetLength(ButtonLength, ctlLen, 0)
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The control is cast according to the type string, so it must be one created by
    ''' CreateAutoGenControl with the same string, or the cast throws. Each case calls ForceResize
    ''' after the width changes so the control lays itself out again. Types without a case return
    ''' False and are left unchanged.
    ''' </summary>
    Friend Shared Function SetAutoGenControlLength(ByVal ctl As Control, ByVal type As String, ByVal len As Integer) As Boolean

        Select Case type
            Case "TextBox", "ReadOnlyTextBox"
                With CType(ctl, BaslerTextBoxAndLabel)
                    .SetTextBoxWidth(len)
                    .ForceResize()
                End With
                Return True
            Case "NumericTextBox"
                With CType(ctl, NumericTextBoxAndLabel)
                    .SetTextBoxWidth(len)
                    .ForceResize()
                End With
                Return True

            Case "NumericTextBoxwAltView"
                With CType(ctl, NumericTextBoxAndLabel)
                    ' The alternate unit box is shown before the width is set, so the resize takes
                    ' it into account.
                    .ShowAltUnitTextBox = True
                    .SetTextBoxWidth(len)
                    .ForceResize()
                End With
                Return True

            Case "ComboBox"
                With CType(ctl, BaslerComboBoxAndLabel)
                    .AutoResize = True
                    .SetComboBoxWidth(len)
                    .ForceResize()
                End With
                Return True

            Case "MeterValue"
                With CType(ctl, BaslerMeterValue)
                    .ValueLength = len
                    .ForceResize()
                End With
                Return True

            Case "Button"
                With CType(ctl, BaslerButton)
                    ' Only the minimum width is set and the current height is kept; because the
                    ' button auto-sizes with GrowOnly, longer text can still make it wider than
                    ' len.
                    .MinimumSize = New Size(len, .Height)
                    .ForceResize()
                End With
                Return True
            Case Else
                Return False
        End Select

    End Function

End Class
