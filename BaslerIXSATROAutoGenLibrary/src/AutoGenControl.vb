''' <summary>
''' Describes one generated control as loaded from the database: its name, tab order, type string,
''' display text, width class and extra name/value properties. CtlLength gives five width steps, and
''' each step can be named by a long or a short name. CtlType collects the type strings as constants
''' to compare with ControlType.
''' </summary>
<Serializable()> _
Public Class AutoGenControl

	Private _ControlName As String
	Public Property ControlName() As String
		Get
			Return _ControlName
		End Get
		Set(ByVal value As String)
			_ControlName = value
		End Set
	End Property
	Private _TabOrder As Integer
	Public Property TabOrder() As Integer
		Get
			Return _TabOrder
		End Get
		Set(ByVal value As Integer)
			_TabOrder = value
		End Set
	End Property
	Private _ControlType As String
	Public Property ControlType() As String
        Get
            Return _ControlType
        End Get
        Set(ByVal value As String)
            _ControlType = value
        End Set
    End Property
    Private _ControlText As String
    Public Property ControlText() As String
        Get
            Return _ControlText
        End Get
        Set(ByVal value As String)
            _ControlText = value
        End Set
    End Property
    Private _ControlLength As CtlLength
    Public Property ControlLength() As CtlLength
        Get
            Return _ControlLength
        End Get
        Set(ByVal value As CtlLength)
            _ControlLength = value
        End Set
    End Property
    ''' <summary>
    ''' When filled by AutoGenCompositeCollection this list is empty rather than Nothing for rows
    ''' with no Properties text.
    ''' </summary>
    Private _Properties As List(Of AutoGenProperty)
    Public Property Properties() As List(Of AutoGenProperty)
        Get
            Return _Properties
        End Get
        Set(ByVal value As List(Of AutoGenProperty))
            _Properties = value
        End Set
    End Property

    ''' <summary>
    ''' The aliases share values with the full names, so XS and ExtraShort are both 0 and XL and
    ''' ExtraLong both 4; converting such a value to text may yield either name.
    ''' </summary>
    Public Enum CtlLength
        ExtraShort = 0
        [Short]
        Normal
        [Long]
        ExtraLong
        XS = ExtraShort
        S = [Short]
        M = Normal
        L = [Long]
        XL = ExtraLong
    End Enum
    ''' <summary>
    ''' Each constant's value equals its own name, so the stored ControlType text must match one of
    ''' them exactly, including case, for an ordinary string comparison to succeed.
    ''' </summary>
    Public Class CtlType
        Public Const BinaryCheckBox As String = "BinaryCheckBox"
        Public Const BitmappedLED As String = "BitmappedLED"
        Public Const Button As String = "Button"
        Public Const CheckBox As String = "CheckBox"
        Public Const CheckedListBox As String = "CheckedListBox"
        Public Const ComboBox As String = "ComboBox"
        Public Const DataLabel As String = "DataLabel"
        Public Const GroupBox As String = "GroupBox"
        Public Const HMICheckedTreeView As String = "HMICheckedTreeView"
        Public Const IpAddressControl As String = "IpAddressControl"
        Public Const Label As String = "Label"
        Public Const LED As String = "LED"
        Public Const LEDcontainer As String = "LEDcontainer"
        Public Const MeterValue As String = "MeterValue"
        Public Const NumericTextBox As String = "NumericTextBox"
        Public Const NumericTextBoxwAltView As String = "NumericTextBoxwAltView"
        Public Const Panel As String = "Panel"
        Public Const PictureBox As String = "PictureBox"
        Public Const RadioControl As String = "RadioControl"
        Public Const ReadOnlyTextBox As String = "ReadOnlyTextBox"
        Public Const Spacer As String = "Spacer"
        Public Const TextBox As String = "TextBox"
        Public Const Title As String = "Title"
        Public Const ZedGraph As String = "ZedGraph"
    End Class
End Class
