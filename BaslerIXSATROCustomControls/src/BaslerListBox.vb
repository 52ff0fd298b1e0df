Imports System.ComponentModel

Public Class BaslerListBox
    Inherits System.Windows.Forms.ListBox
    Implements ICompatibilityControl, IControlTesting


#Region "Properties"

    Private _oldState As Integer

    <Browsable(False), _
    Description("Stores the old state of the control.")> _
    Public Property OldState() As Integer

        Get
            Return _oldState
        End Get

        Set(ByVal value As Integer)
            _oldState = value
        End Set

    End Property

#End Region


    ''' <summary>
    ''' This event is raised when there is a vertical scroll on the control.
    ''' </summary>
    ''' <remarks>
    ''' A vertical scroll is usually the result of the mouse wheel being
    ''' turned. This makes it simpler to consume so as not to waste time
    ''' doing work if the mouse wheel is not used.
    ''' </remarks>
    Public Event VerticalScroll()

    ''' <summary>
    ''' This event is raised when there is a horizontal scroll on the control.
    ''' </summary>
    ''' <remarks>
    ''' A horizontal scroll is usually the result of the scroll bar being
    ''' moved or the keyboard being used to navigate within the control.
    ''' </remarks>
    Public Event HorizontalScroll()

    ''' <summary>
    ''' Scroll bar window message.
    ''' </summary>
    ''' <remarks>
    ''' This message is sent to a window when a scroll event occurs in
    ''' the window's standard horizontal scroll bar.
    ''' </remarks>
    Private Const WM_HSCROLL As Integer = &H114

    ''' <summary>
    ''' Scroll bar window message.
    ''' </summary>
    ''' <remarks>
    ''' This message is sent to a window when a scroll event occurs in
    ''' the window's standard vertical scroll bar.
    ''' </remarks>
    Private Const WM_VSCROLL As Integer = &H115


#Region "Compatibility"

    Public Sub New()
        ' The helper must exist before anything can raise EnabledChanged, because the overrides
        ' below call it without a null check.
        _compatibilityHelper = New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

        InitializeComponent()
    End Sub

    Private WithEvents _compatibilityHelper As CompatibilityHelper

    <Browsable(False), _
    DefaultValue(True)> _
    Public Property IsCompatible() As Boolean Implements ICompatibilityControl.IsCompatible
        Get
            Return _compatibilityHelper.IsCompatible
        End Get
        Set(ByVal value As Boolean)
            _compatibilityHelper.IsCompatible = value
        End Set
    End Property

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        Me.Enabled = enabled
    End Sub

#End Region

#Region "testing"
    Public Event KeysPressedForTesting(ByVal keyTestOption As IControlTesting.KeyUpTestOptions) Implements IControlTesting.KeysPressedForTesting

    Private Sub BaslerListBox_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim keyTestOption As IControlTesting.KeyUpTestOptions
        ' EnterKeyPressed fires only if this control also received the Enter KeyPress. An Enter
        ' pressed elsewhere and released here does not raise it.
        If e.KeyCode = Keys.Enter AndAlso _enterKeyPressed Then
            RaiseEvent EnterKeyPressed(sender, e)
        End If
        keyTestOption = ControlHelpers.CheckTestKeyPresses(e)
        ' Zero means the key combination is not a test key.
        If keyTestOption <> 0 Then
            RaiseEvent KeysPressedForTesting(keyTestOption)
        End If
        ' The flag is cleared on every key up, so one Enter press raises EnterKeyPressed at most
        ' once.
        _enterKeyPressed = False
    End Sub

    Private _enterKeyPressed As Boolean = False
    Private Sub BaslerListBox_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter arrives in KeyPress as a carriage return character.
        If e.KeyChar = ChrW(13) Then
            _enterKeyPressed = True
        End If
    End Sub
#End Region

#Region "New Events"
    ''' <summary>
    ''' Occurs when the Enter key is pressed while from within the control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Event EnterKeyPressed(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

    ''' <summary>
    ''' The mouse wheel or scroll bar was used to scroll up or down.
    ''' </summary>
    ''' <param name="msg">The windows message that describes the change.</param>
    ''' <remarks>
    ''' Get the windows messages and determine which kind of scroll occurs.
    ''' </remarks>
    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        ' These events are raised before the base control processes the message, so handlers see
        ' the list before it moves.
        If msg.Msg = WM_VSCROLL Then
            RaiseEvent VerticalScroll()
        ElseIf msg.Msg = WM_HSCROLL Then
            RaiseEvent HorizontalScroll()
        End If

        MyBase.WndProc(msg)
    End Sub

    ''' <summary>
    ''' The mouse wheel was turned to scroll up or down.
    ''' </summary>
    ''' <param name="e">The standard event arguments.</param>
    ''' <remarks>This event just raises the <see cref="VerticalScroll"/> event.</remarks>
    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' MyBase.OnMouseWheel is not called, so the MouseWheel event is never raised for this
        ' control. Wheel turns are reported only as VerticalScroll.
        RaiseEvent VerticalScroll()
    End Sub

End Class
