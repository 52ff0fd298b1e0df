Imports System.ComponentModel
Imports Basler.Utilities

''' <summary>
''' Used by the MarginAttribute class to determine standard margin
''' and padding attributes for controls.
''' </summary>    
Public Class BaslerControlSpacing
    ' These are our standard spacing values for margins and padding
    Public Const HorzMarginNormal As Integer = 3 '3,6,9,12 are all the values to use
    Public Const HorzMarginContainer As Integer = 8
    Public Const HorzMarginPanel As Integer = 0
    Public Const HorzMarginMeter As Integer = 0 ' Currently not used because of the need for fonts
    Public Const VertMarginNormal As Integer = 3
    Public Const VertMarginContainer As Integer = 3
    Public Const VertMarginPanel As Integer = 3
    Public Const VertMarginMeter As Integer = 0
    Public Const VertMarginRadio As Integer = 0
    Public Const VertMarginLabel As Integer = 0
    Public Const BottomMarginTitle As Integer = 6
    Public Const TopPaddingContainer As Integer = 6
    Public Const LeftPaddingContainer As Integer = 6
    Public Const RightPaddingContainer As Integer = 6
    Public Const BottomPaddingContainer As Integer = 6
    Public Const TopPaddingPanel As Integer = 0
    Public Const LeftPaddingPanel As Integer = 0
    Public Const RightPaddingPanel As Integer = 0
    Public Const BottomPaddingPanel As Integer = 0

    ''' <summary>
    ''' Returns the horizontal spacing between controls.  Use to determine the
    ''' physical space between controls in Bay Explorer.
    ''' </summary>
    ''' <returns>horizontal spacing between controls</returns>
    Public Shared Function GetDefaultHorizontalGroupBoxSpacing() As Integer
        ' The container margin is 8, so this gives 16.
        Return BaslerControlSpacing.HorzMarginContainer * 2
    End Function

    ''' <summary>
    ''' Returns the vertical spacing between controls.  Use to determine the
    ''' physical space between controls in Bay Explorer.
    ''' </summary>
    ''' <returns>vertical spacing between controls</returns>
    Public Shared Function GetDefaultVerticalGroupBoxSpacing() As Integer
        ' The container margin is 3, so this gives 6.
        Return BaslerControlSpacing.VertMarginContainer * 2
    End Function

    ''' <summary>
    ''' Returns the horizontal spacing between a control and its parent.  
    ''' Use to determine the physical space between controls in Bay Explorer 
    ''' and other container controls.
    ''' </summary>
    ''' <param name="ctl">control</param>
    ''' <returns>Horizontal spacing between this control and its parent</returns>
    Public Shared Function GetHorizontalSpacing(ByVal ctl As System.Windows.Forms.Control) As Integer
        Dim sa As New SpacingAttribute()
        BaslerUserControlTypes.Utils.GetSpacing(ctl, sa)
        ' Adjacent controls each contribute their own margin, so the gap between them is twice
        ' the left margin. A group box gives 8 * 2 = 16. An unmatched type keeps the zero
        ' default and gives 0, because the result of GetSpacing is ignored.
        Return sa.Margin.Left * 2
    End Function

    ''' <summary>
    ''' Returns the vertical spacing between a control and its parent.  
    ''' Use to determine the physical space between controls in Bay Explorer 
    ''' and other container controls.
    ''' </summary>
    ''' <param name="ctl">control</param>
    ''' <returns>Vertical spacing between this control and its parent</returns>
    Public Shared Function GetVerticalSpacing(ByVal ctl As System.Windows.Forms.Control) As Integer
        Dim sa As New SpacingAttribute()
        BaslerUserControlTypes.Utils.GetSpacing(ctl, sa)
        ' A group box gives 3 * 2 = 6. A label gives 0 * 2 = 0, and so does any unmatched
        ' type.
        Return sa.Margin.Top * 2
    End Function
End Class


Public Class SpacingAttribute
    Public Margin As Padding
    Public Padding As Padding

    Public Sub New()
        ' do nothing          
    End Sub

    Public Sub New(ByVal m As Padding)
        ' Padding defaults to zero when only a margin is given.
        Init(m, New Padding(0, 0, 0, 0))
    End Sub

    Public Sub Init(ByVal m As Padding, ByVal p As Padding)
        Margin = m
        Padding = p
    End Sub

    Public Shared Function Parse(ByVal leftright As Integer, ByVal topBottom As Integer) As Padding
        ' The arguments are in Padding's left, top, right, bottom order. For example, Parse(8,
        ' 3) gives (8, 3, 8, 3).
        Return New Padding(leftright, topBottom, leftright, topBottom)
    End Function

    Public Shared Function ZeroPadding() As Padding
        Return New Padding(0)
    End Function

End Class
''' <summary>
''' Each constant must equal the control's full type name exactly, namespace included. Renaming
''' or moving a control silently drops it from the spacing and font lookups.
''' </summary>
Public Class BaslerUserControlTypes
    Public Const BASE_NUMERIC_CONTROL As String = "Basler.IXSATRO.CustomControls.BaseNumericControl"
    Public Const BASLER_BUTTON As String = "Basler.IXSATRO.CustomControls.BaslerButton"
    Public Const BASLER_CHECKBOX As String = "Basler.IXSATRO.CustomControls.BaslerCheckBox"
    Public Const BASLER_CHECKEDLISTBOX As String = "Basler.IXSATRO.CustomControls.BaslerCheckedListBox"
    Public Const BASLER_COMBOBOX As String = "Basler.IXSATRO.CustomControls.BaslerComboBox"
    Public Const BASLER_COMBOBOX_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel"
    Public Const BASLER_DATAGRID As String = "Basler.IXSATRO.CustomControls.BaslerDataGrid"
    Public Const BASLER_DATATREE As String = "Basler.IXSATRO.CustomControls.BaslerDataTree"
    Public Const BASLER_DATATREELIST As String = "Basler.IXSATRO.CustomControls.BaslerDataTreeList"
    Public Const BASLER_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerLabel"    ' BaslerDataLabel is derived from BaslerLabel
    Public Const BASLER_DATA_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerDataLabel"    ' BaslerLabel control
    Public Const BASLER_TITLE As String = "Basler.IXSATRO.CustomControls.BaslerTitle"
    Public Const BASLER_BITMAPPED_LED_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel"
    Public Const BASLER_LED_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerLEDAndLabel"
    Public Const BASLER_LISTBOX As String = "Basler.IXSATRO.CustomControls.BaslerListBox"
    Public Const BASLER_METER_LISTBOX As String = "Basler.IXSATRO.CustomControls.BaslerMeterListBox"
    Public Const BASLER_METER_VALUE As String = "Basler.IXSATRO.CustomControls.BaslerMeterValue"
    Public Const BASLER_RADIO_CONTROL As String = "Basler.IXSATRO.CustomControls.BaslerRadioControl"
    Public Const BASLER_RESIZING_TEXTBOX As String = "Basler.IXSATRO.CustomControls.BaslerResizingTextBox"
    Public Const BASLER_TEXTBOX As String = "Basler.IXSATRO.CustomControls.BaslerTextBox"
    Public Const BASLER_TEXTBOX_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerTextBoxAndLabel"
    Public Const IP_ADDRESS_CONTROL As String = "Basler.IXSATRO.CustomControls.IpAddressControl"
    Public Const BINARY_CHECKBOX As String = "Basler.IXSATRO.CustomControls.BinaryCheckBox"
    Public Const DEVICE_INFO_LISTBOX As String = "Basler.IXSATRO.CustomControls.DeviceInfoListBox"
    Public Const HMI_CHECKED_TREEVIEW As String = "Basler.IXSATRO.CustomControls.HMICheckedTreeView"
    Public Const NUMERIC_TEXTBOX As String = "Basler.IXSATRO.CustomControls.NumericTextBox"
    Public Const NUMERIC_TEXTBOX_AND_LABEL As String = "Basler.IXSATRO.CustomControls.NumericTextBoxAndLabel"
    Public Const STYLE_OPTION_COMBO_BOX As String = "Basler.IXSATRO.CustomControls.StyleOptionComboBox"
    Public Const SUMMARY_LED_AND_LABEL As String = "Basler.IXSATRO.CustomControls.SummaryLEDAndLabel"
    Public Const _43_BUTTON As String = "Basler.IXSATRO.CustomControls._43Button"
    Public Const BASLER_RESIZING_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerResizingLabel"
    Public Const BASLER_LISTVIEW As String = "Basler.IXSATRO.CustomControls.BaslerListView"
    Public Const RICHTEXTBOX As String = "System.Windows.Forms.RichTextBox"
    Public Const PARAM_GRAPH_UC As String = "Basler.IXSATRO.CustomControls.ParamGraphUC"
    Public Const BASLER_GROUP_BOX As String = "Basler.IXSATRO.CustomControls.BaslerGroupBox"
    Public Const BASLER_PANEL As String = "Basler.IXSATRO.CustomControls.BaslerPanel"
    Public Const BASLER_LED_AND_LABEL_CONTAINER As String = "Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer"
    Public Const BASLER_ZED_GRAPH As String = "Basler.IXSATRO.CustomControls.BaslerZedGraphControl"

    ''' <summary>
    ''' Utils class is named/set up similar to how it's used in xaml 
    ''' </summary>
    Public Class Utils
        ''' <summary>
        ''' Sets margin and padding by looking up the appropriate values based on 
        ''' pre-defined settings.
        ''' </summary>
        ''' <param name="ctl">control to modify</param>
        Public Shared Sub SetAttributes(ByVal ctl As Control)
            ' A new SpacingAttribute starts with an all-zero Padding, and only some cases set
            ' it. So labels, checkboxes, LEDs, meters and radios have their Padding reset to
            ' zero here. Unmatched types are left untouched.
            Dim sa As New SpacingAttribute
            If (GetSpacing(ctl, sa)) Then
                ctl.Margin = sa.Margin
                ctl.Padding = sa.Padding
            End If
        End Sub

        ''' <summary>
        ''' Sets padding by looking up the appropriate values based on 
        ''' pre-defined settings.
        ''' </summary>
        ''' <param name="ctl">control to modify</param>
        Public Shared Sub SetPadding(ByVal ctl As Control)
            Dim sa As New SpacingAttribute
            ' Unmatched types keep their current Padding, but matched types without a padding
            ' entry get zero.
            If (GetSpacing(ctl, sa)) Then
                ctl.Padding = sa.Padding
            End If
        End Sub
        
        ''' <summary>
        ''' Sets margin by looking up the appropriate values based on 
        ''' pre-defined settings.
        ''' </summary>
        ''' <param name="ctl">control to modify</param>
        Public Shared Sub SetMargin(ByVal ctl As Control)
            Dim sa As New SpacingAttribute
            ' Only the margin changes here. Padding is left as it was, even for matched types.
            If (GetSpacing(ctl, sa)) Then
                ctl.Margin = sa.Margin
            End If
        End Sub

        ''' <summary>
        ''' Sets the font of the control to a value stored in the Resource file
        ''' </summary>
        ''' <param name="ctl">Control</param>
        Public Shared Sub SetFont(ByVal ctl As Control, Optional ByVal defFont As Font = Nothing)
            ' This check runs before the IAutoFont test, so a Lucida Console control always
            ' receives the console font, even when EnableAutoFont is False.
            If ctl.Font.FontFamily.Name = "Lucida Console" Then
                ctl.Font = New Font(FormUtils.GetConsoleFont(), ctl.Font.Style)
            ElseIf Not (TypeOf (ctl) Is IAutoFont) OrElse CType(ctl, IAutoFont).EnableAutoFont = True Then
                Dim fontType As BaslerControlFontType = GetFontType(ctl)
                Select Case fontType
                    Case BaslerControlFontType.Normal
                        ctl.Font = New Font(FormUtils.GetNormalFont(), ctl.Font.Style)
                    Case BaslerControlFontType.Meter
                        ctl.Font = New Font(FormUtils.GetMeterFont(), ctl.Font.Style)
                    Case BaslerControlFontType.Container
                        ' Container fonts are assigned as returned, so a container's existing
                        ' style is not carried over.
                        ctl.Font = FormUtils.GetContainerFont()
                    Case BaslerControlFontType.Title
                        ' Titles are always forced to Bold here, and their current style is
                        ' dropped. SetMeterFont keeps the existing style instead.
                        ctl.Font = New Font(FormUtils.GetTitleFont(), FontStyle.Bold)
                    Case Else
                        ' defFont is only reached for types with no font kind. Titles, meters
                        ' and containers never use it.
                        If defFont IsNot Nothing Then
                            ctl.Font = New Font(defFont, ctl.Font.Style)
                        Else
                            ctl.Font = New Font(FormUtils.GetNormalFont(), ctl.Font.Style)
                        End If
                End Select


            End If
        End Sub

        ''' <summary>
        ''' Unlike SetFont, this method does not check for Lucida Console, and it does not force
        ''' titles to Bold.
        ''' </summary>
        Public Shared Sub SetMeterFont(ByVal ctl As Control, Optional ByVal defFont As Font = Nothing)
            ' Note(): we're using a trick in assigning the fonts because 
            '   If you specify a font for a Windows form, all other created controls 
            '   on that form will get that font.

            If Not (TypeOf (ctl) Is IAutoFont) OrElse CType(ctl, IAutoFont).EnableAutoFont = True Then
                Dim fontType As BaslerControlFontType
                fontType = GetFontType(ctl)
                Select Case fontType
                    Case BaslerControlFontType.Container
                        ctl.Font = FormUtils.GetContainerFont()
                    Case BaslerControlFontType.Title
                        ctl.Font = New Font(FormUtils.GetTitleFont(), ctl.Font.Style)
                    ' Normal and Meter kinds both land here. In this method they get defFont
                    ' or the meter font, never the normal font.
                    Case Else
                        If defFont IsNot Nothing Then
                            ctl.Font = New Font(defFont, ctl.Font.Style)
                        Else
                            ctl.Font = New Font(FormUtils.GetMeterFont(), ctl.Font.Style)
                        End If
                End Select
            End If
        End Sub

        Public Shared Function GetFontType(ByVal ctl As Control) As BaslerControlFontType

            Dim fontType As BaslerControlFontType
            ' Same exact-name match as GetSpacing, so derived types return None unless they
            ' are listed themselves.
            Select Case ctl.GetType.ToString
                Case BaslerUserControlTypes.BASLER_TITLE
                    fontType = BaslerControlFontType.Title
                Case BaslerUserControlTypes.BASLER_METER_LISTBOX, _
                    BaslerUserControlTypes.BASLER_METER_VALUE, _
                    BaslerUserControlTypes.SUMMARY_LED_AND_LABEL, _
                    BaslerUserControlTypes.BASLER_BITMAPPED_LED_AND_LABEL, _
                    BaslerUserControlTypes.BASLER_LED_AND_LABEL
                    fontType = BaslerControlFontType.Meter
                Case BaslerUserControlTypes.BASLER_GROUP_BOX, _
                     BaslerUserControlTypes.BASLER_LED_AND_LABEL_CONTAINER, _
                     BaslerUserControlTypes.BASLER_PANEL
                    fontType = BaslerControlFontType.Container
                Case Else
                    fontType = BaslerControlFontType.None
            End Select
            Return fontType

        End Function

        Public Shared Function GetSpacing(ByVal ctrl As Control, ByRef sa As SpacingAttribute) As Boolean
            ' Types are matched by their exact full name, so a subclass of a listed control
            ' gets no spacing and this returns False. That is why BaslerDataLabel is listed
            ' beside BaslerLabel. Cases without their own Return fall through to the True at
            ' the end.
            Select Case ctrl.GetType.ToString
                Case BaslerUserControlTypes.BASLER_LABEL,
                     BaslerUserControlTypes.BASLER_DATA_LABEL
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.VertMarginLabel)
                    Return (True)
                ' Checkboxes keep a vertical margin of 3 instead of the label value of 0, so
                ' their text is not cut off.
                Case BaslerUserControlTypes.BASLER_CHECKBOX
                    ' Note(): When margin is 0, the checkbox's text gets cutoff
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.VertMarginNormal)
                    Return (True)
                Case BaslerUserControlTypes.BASLER_TITLE
                    ' Parse applies its second value to both top and bottom, so a title gets 6
                    ' above it as well as below. Its right padding of 5 is a literal here.
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.BottomMarginTitle)
                    sa.Padding = New Padding(0, 0, 5, 0)
                Case BaslerUserControlTypes.BASLER_BITMAPPED_LED_AND_LABEL,
                     BaslerUserControlTypes.BASLER_LED_AND_LABEL
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.VertMarginLabel)
                Case BaslerUserControlTypes.BASLER_METER_VALUE
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.VertMarginMeter)
                Case BaslerUserControlTypes.BASLER_RADIO_CONTROL
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.VertMarginRadio)
                Case BaslerUserControlTypes.SUMMARY_LED_AND_LABEL
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginNormal, BaslerControlSpacing.VertMarginLabel)
                Case BaslerUserControlTypes.BASLER_GROUP_BOX,
                     BaslerUserControlTypes.BASLER_LED_AND_LABEL_CONTAINER
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginContainer, BaslerControlSpacing.VertMarginContainer)
                    ' These literals match the container padding constants, but those
                    ' constants are not read here, so changing them has no effect on this
                    ' padding.
                    sa.Padding = New Padding(6, 6, 6, 6)
                Case BaslerUserControlTypes.BASLER_PANEL
                    sa.Margin = SpacingAttribute.Parse(BaslerControlSpacing.HorzMarginPanel, BaslerControlSpacing.VertMarginPanel)
                    ' Same as above: the panel padding constants are not read here.
                    sa.Padding = New Padding(0, 0, 0, 0)
                Case Else
                    Return (False)
            End Select
            Return (True)
        End Function
    End Class

    Public Class AttributeScaling
        ''' <summary>
        ''' Adjust the values in Margin and Padding for a font that's increased in size
        ''' </summary>
        ''' <param name="p">Padding or Margin</param>
        ''' <returns>scaled Padding or Margin</returns>
        Public Shared Function Scale(ByVal ctl As Control, ByVal p As Padding) As Padding
            ' The factor comes from the control's screen, so the same Padding can scale
            ' differently on different monitors.
            Dim scale_factor As Single = Utilities.FormUtils.GetScreenDPIScaleFactor(ctl)
            ' CInt rounds half to even, so small values can scale unevenly. At a 1.25 factor,
            ' 3 becomes 3.75, which rounds to 4, and 6 becomes 7.5, which rounds to 8. At a
            ' 1.5 factor, 3 becomes 4.5, which rounds to 4.
            Return (New Padding(CInt(p.Left * scale_factor), CInt(p.Top * scale_factor), CInt(p.Right * scale_factor), CInt(p.Bottom * scale_factor)))
        End Function
    End Class
End Class
