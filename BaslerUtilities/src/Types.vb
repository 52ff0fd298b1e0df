''' <summary>
''' Holds fixed, fully qualified type-name strings for .NET primitives, custom controls and a
''' WinForms control. It also provides one shared function that turns a device data-type keyword
''' into a DeviceDataType value. The constants and the function are reached through the structure
''' name, so no instance is needed. The one instance field, Count, is not used by any of the shown
''' members.
''' </summary>
Public Structure Types

    ' This structure provides constants to use

    Public Count As Integer

    ' Qualified Names
    ' Unqualified types will be taken from the "System.Windows.Forms" namespace
    Public Const WINFORMS_NAMESPACE As String = "System.Windows.Forms"

    ' System data types
    Public Const TYPE_INT32 As String = "System.Int32"
    ''' <summary>
    ''' These strings match what FullName returns for each primitive; for example,
    ''' GetType(Short).FullName is "System.Int16".
    ''' </summary>
    Public Const TYPE_INT16 As String = "System.Int16"
    Public Const TYPE_SINGLE As String = "System.Single"
    Public Const TYPE_DOUBLE As String = "System.Double"
    Public Const TYPE_BYTE As String = "System.Byte"
    ' Custom Controls
    Public Const BASE_NUMERIC_CONTROL As String = "Basler.IXSATRO.CustomControls.BaseNumericControl"
    Public Const BASLER_BUTTON As String = "Basler.IXSATRO.CustomControls.BaslerButton"
    Public Const BASLER_CHECKBOX As String = "Basler.IXSATRO.CustomControls.BaslerCheckBox"
    Public Const BASLER_CHECKEDLISTBOX As String = "Basler.IXSATRO.CustomControls.BaslerCheckedListBox"
    Public Const BASLER_COMBOBOX As String = "Basler.IXSATRO.CustomControls.BaslerComboBox"
    Public Const BASLER_COMBOBOX_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerComboBoxAndLabel"
    Public Const BASLER_DATAGRID As String = "Basler.IXSATRO.CustomControls.BaslerDataGrid"
    Public Const BASLER_DATATREE As String = "Basler.IXSATRO.CustomControls.BaslerDataTree"
    Public Const BASLER_DATATREELIST As String = "Basler.IXSATRO.CustomControls.BaslerDataTreeList"
    Public Const BASLER_GROUPBOX As String = "Basler.IXSATRO.CustomControls.BaslerGroupBox"
    Public Const BASLER_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerLabel"
    Public Const BASLER_BITMAPPED_LED_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerBitmappedLEDAndLabel"
    Public Const BASLER_LED_AND_LABEL As String = "Basler.IXSATRO.CustomControls.BaslerLEDAndLabel"
    Public Const BASLER_LED_AND_LABEL_CONTAINER As String = "Basler.IXSATRO.CustomControls.BaslerLedAndLabelContainer"
    Public Const BASLER_LED_AND_LABEL_RESIZING_CONTAINER As String = "Basler.IXSATRO.CustomControls.BaslerLedAndLabelResizingContainer"
    Public Const BASLER_LISTBOX As String = "Basler.IXSATRO.CustomControls.BaslerListBox"
    Public Const BASLER_LISTVIEW As String = "Basler.IXSATRO.CustomControls.BaslerListView"
    Public Const BASLER_METER_LISTBOX As String = "Basler.IXSATRO.CustomControls.BaslerMeterListBox"
    Public Const BASLER_METER_UNITS As String = "Basler.IXSATRO.CustomControls.BaslerMeterUnits"
    Public Const BASLER_METER_VALUE As String = "Basler.IXSATRO.CustomControls.BaslerMeterValue"
    Public Const BASLER_RADIO_CONTROL As String = "Basler.IXSATRO.CustomControls.BaslerRadioControl"
    Public Const BASLER_RADIO_CONTROL_CONTAINER As String = "Basler.IXSATRO.CustomControls.BaslerRadioControlContainer"
    Public Const BASLER_RESIZING_RADIO_CONTROL_CONTAINER As String = "Basler.IXSATRO.CustomControls.BaslerResizingRadioControlContainer"
    Public Const BASLER_RESIZING_GROUP_BOX As String = "Basler.IXSATRO.CustomControls.BaslerResizingGroupBox"
    Public Const BASLER_RESIZING_PANEL As String = "Basler.IXSATRO.CustomControls.BaslerResizingPanel"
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
    ' WinForms and 3rd party controls
    Public Const RICHTEXTBOX As String = "System.Windows.Forms.RichTextBox"
    ''' <summary>
    ''' The identifier starts with an underscore because a Visual Basic identifier cannot begin with
    ''' a digit.
    ''' </summary>
    Public Const _43_BUTTON As String = "Basler.IXSATRO.CustomControls._43Button"

    ' This is the one method in this structure. It takes a string and
    ' returns the matching DeviceDataType. Case is not important. If the
    ' string is empty or it is not recognized, UINT32 is returned and
    ' isKnown is set to false. If the string is recognized, isKnown is
    ' true.
    Public Shared Function GetDeviceDataType(ByVal dataType As String, _
        Optional ByRef isKnown As Boolean = True) As DeviceDataType

        ' Assigning to the function name sets VB's implicit return value, so any path that does
        ' not reassign it, including both unknown branches, returns UINT32.
        GetDeviceDataType = DeviceDataType.UINT32
        ' Setting isKnown to True first means a caller's variable that held False from an earlier
        ' call is updated; only the two unrecognized branches clear it. When the caller omits the
        ' argument, the flag is written to a temporary and lost.
        isKnown = True

        ' if the string is empty, isKnown is set to false
        ' and UINT32 is returned as the result.
        If dataType <> "" Then

            ' Trimming before upper-casing lets " uint16 " match "UINT16". A string of only spaces
            ' passes the empty check, trims to "", and falls to Case Else. Nothing never reaches
            ' Trim, because VB string comparison treats Nothing as equal to "".
            Select Case dataType.Trim.ToUpper()

                ' "FLOAT" maps to the single-precision member, not a double.
                Case "FLOAT"
                    GetDeviceDataType = DeviceDataType.Single

                Case "INT32"
                    GetDeviceDataType = DeviceDataType.INT32

                ' This case returns the same value as the default but is needed so that "UINT32"
                ' keeps isKnown True.
                Case "UINT32"
                    GetDeviceDataType = DeviceDataType.UINT32

                Case "INT16"
                    GetDeviceDataType = DeviceDataType.INT16

                Case "UINT16"
                    GetDeviceDataType = DeviceDataType.UINT16

                ' The keyword's 8-bit signed form maps to SignedByte, while "UINT8" maps to the
                ' unsigned Byte member.
                Case "INT8"
                    GetDeviceDataType = DeviceDataType.SignedByte

                Case "UINT8"
                    GetDeviceDataType = DeviceDataType.Byte

                Case "STRING"
                    GetDeviceDataType = DeviceDataType.String

                Case "FILESTREAM"
                    GetDeviceDataType = DeviceDataType.FileStream

                Case Else
                    ' The return value is left at the UINT32 default, so callers must check
                    ' isKnown to tell this from a real "UINT32".
                    isKnown = False

            End Select

        Else
            ' This branch handles both "" and Nothing.
            isKnown = False
        End If

    End Function

End Structure
