''' <summary>
''' Extends the standard check box with a printable description, a stored previous state,
''' column-layout settings, Enter key detection and test key reporting. Enter detection spans two
''' events: KeyPress sets _enterKeyPressed when a carriage return arrives. The following KeyUp
''' raises EnterKeyPressed only if that flag is set, then clears it. Enabled changes go through a
''' CompatibilityHelper built from the base handlers, which reports back through its SetEnabled
''' event.
''' </summary>
Public Class BaslerCheckBox
    Inherits CheckBox
    Implements IColumnControl, ICompatibilityControl, IControlTesting

    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Set only by KeyPress and cleared at the end of every KeyUp. An Enter key-up with no matching
    ''' key press on this control, such as one whose key went down elsewhere, therefore raises
    ''' nothing.
    ''' </summary>
    Dim _enterKeyPressed As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Localizable(True)> _
    <System.ComponentModel.Description("User programmable description used for printing")> _
    Public Property UserProgrammableDescription() As String
        Set(ByVal Value As String)
            _userProgrammableDescription = Value
        End Set
        Get
            Return _userProgrammableDescription
        End Get
    End Property
    Private _userProgrammableDescription As String = ""

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Stores the old state of the control.")> _
    Public Property OldState() As Boolean
        Get
            Return _oldState
        End Get
        Set(ByVal value As Boolean)
            _oldState = value
        End Set
    End Property
    Private _oldState As Boolean

#Region "IColumnControl Implementation"

    <ComponentModel.Category("Basler Properties")> _
    <ComponentModel.DefaultValue(1)> _
    <System.ComponentModel.Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Set(ByVal Value As Integer)
            If Value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = Value
            End If
        End Set
        Get
            Return _columnNumber
        End Get
    End Property
    ''' <summary>
    ''' Starts at 1, and the setter turns 0 or negative values into 1.
    ''' </summary>
    Dim _columnNumber As Integer = 1

    <ComponentModel.Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Always False for the check box.
            Return False
        End Get
    End Property

#End Region
#Region "ICompatibilityControl Implementation"

    ''' <summary>
    ''' Created by the field initializer, which runs after MyBase.New and before the rest of the
    ''' constructor, so it exists before OnEnabledChanged can use it.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' Unlike the button, the check box assigns Enabled directly. When the value differs, this
        ' raises EnabledChanged and so passes back through OnEnabledChanged.
        Me.Enabled = enabled
    End Sub

#End Region
#Region "IControlTesting Interface Implementation"

    'Declare the event which will be raised when a pressed key is detected.
    Public Event KeysPressedForTesting(ByVal key As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub BaslerCheckBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' EnterKeyPressed is raised before the test-key check, and both use the same key-up event
        ' arguments.
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If

        'raise the KeysPressedForTesting event if the conditions are met
        Dim keyCode As IControlTesting.KeyUpTestOptions = ControlHelpers.CheckTestKeyPresses(e)
        If keyCode <> 0 Then
            RaiseEvent KeysPressedForTesting(keyCode)
        End If

        _enterKeyPressed = False
    End Sub

#End Region

    Private Sub BaslerCheckBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Keys.Enter converted to a character is the carriage return that KeyPress reports for the
        ' Enter key.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            _enterKeyPressed = True
        End If
    End Sub

    <System.ComponentModel.Category("Basler Properties")> _
    <System.ComponentModel.DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <System.ComponentModel.Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

    Dim _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
End Class
