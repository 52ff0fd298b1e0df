' A user control that pairs an LED shape with a text label and colours the LED with one of three
' gradients, chosen by an integer state from 0 to 2. Three LEDState objects hold the gradient
' colours, and SetLEDState copies the chosen pair onto the LED; both the LEDState property and the
' constructor go through it. SetLEDState, SetLEDStyle, SetDescription and the SetEnabled handler
' each re-run themselves on the UI thread when called from another thread. SetLEDStyle sets the
' layout, and so does ResizeControl on load or ForceResize, scaling the LED to the label's height
' unless LEDFixedSize is set. Enabled changes pass through a compatibility helper, which raises
' SetEnabled back to this control.
Imports System.ComponentModel
Imports Basler.ShapeControls

Public Class BaslerLEDAndLabel
    Implements IColumnControl
    Implements ICompatibilityControl
    Implements IAutoResizeable

#Region "Members"
    ''' <summary>
    ''' The helper is built with the base class's enabled-change handlers, which the overrides below
    ''' don't call themselves. WithEvents routes its SetEnabled event to
    ''' _compatibilityHelper_SetEnabled.
    ''' </summary>
    Private WithEvents _compatibilityHelper As New CompatibilityHelper(AddressOf MyBase.OnEnabledChanged, AddressOf MyBase.OnParentEnabledChanged)

    ''' <summary>
    ''' Index of the state last applied by SetLEDState, always 0, 1 or 2. It starts at 0, so a first
    ''' SetLEDState(0) returns early without touching the LED colours.
    ''' </summary>
    Private _activeLEDState As Int32 = 0
    ''' <summary>
    ''' Gradient colours for states 0, 1 and 2, in that order. Editing their colours changes the LED
    ''' only the next time SetLEDState moves into that state.
    ''' </summary>
    Private _LEDState1 As New LEDState
    Private _LEDState2 As New LEDState
    Private _LEDState3 As New LEDState
    ''' <summary>
    ''' When True, SetLEDState ignores every call that doesn't pass override = True, yet still
    ''' reports success.
    ''' </summary>
    Private _disableUpdates As Boolean = False
    Private _captureMouse As Boolean = True
    Private _updateDescription As Boolean = True
    Private _description As String = ""
    Private _energizedState As String = ""
    Private _deEnergizedState As String = ""
    ''' <summary>
    ''' Recorded by SetLEDStyle. The constructor never calls SetLEDStyle, so this starting value of
    ''' Round does not by itself lay out the LED.
    ''' </summary>
    Private _LEDStyle As LEDStyleEnum
    Private _bit As Int32 = 0
    Private _useDescription As Boolean = True
    Private _ledFixedSize As Boolean = False
    Private _columnNumber As Integer = 1
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left

    Public Delegate Sub SetEnabledDelegate(ByVal enabled As Boolean)
    Public Delegate Function SetLEDStateDelegate(ByVal state As Int32) As Boolean
    Public Delegate Sub SetLEDStyleDelegate(ByVal style As LEDStyleEnum)
    Private Delegate Sub SetDescriptionDelegate(ByVal value As String)

#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' _activeLEDState is already 0 here, so this call returns at the same-state check. The
        ' last two lines of the constructor set the gray gradient directly.
        Me.SetLEDState(0)
        _LEDState1.LEDColor = CustomControls.LEDState.ColorScheme.Gray
        _LEDState2.LEDColor = CustomControls.LEDState.ColorScheme.Green
        _LEDState3.LEDColor = CustomControls.LEDState.ColorScheme.Red
        Me.EnergizedState = "1"
        Me.DeEnergizedState = "0"
        Me.uiBaslerLED.GradiantOptions.StartColor = Color.WhiteSmoke
        Me.uiBaslerLED.GradiantOptions.EndColor = Color.Gray
    End Sub
#End Region

#Region "Properties"
    <Category("Basler Properties"), _
    DefaultValue(True), _
    Description("Tells the control whether or not to capture the mouse.")> _
    Public Property CaptureMouse() As Boolean
        Get
            Return Me._captureMouse
        End Get
        Set(ByVal Value As Boolean)
            Me._captureMouse = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue(True), _
    Description("Specifies if the description should be updated by the framework")> _
    Public Property UpdateDescription() As Boolean
        Get
            Return Me._updateDescription
        End Get
        Set(ByVal Value As Boolean)
            Me._updateDescription = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue("Description"), _
    Description("Description for Label"), _
    Localizable(True)> _
    Public Property Description() As String
        Get
            Return Me._description
        End Get
        Set(ByVal Value As String)
            ' Routed through SetDescription, so a change from another thread is marshalled and an
            ' unchanged value does nothing.
            SetDescription(Value)
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue("1"), _
    Description("String associated with the Energized State of the LED"), _
    Localizable(True)> _
    Public Property EnergizedState() As String
        Get
            Return Me._energizedState
        End Get
        Set(ByVal Value As String)
            Me._energizedState = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue("0"), _
    Description("String associated with the De-Energized State of the LED"), _
    Localizable(True)> _
    Public Property DeEnergizedState() As String
        Get
            Return Me._deEnergizedState
        End Get
        Set(ByVal Value As String)
            Me._deEnergizedState = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState() As Integer
        Get
            Return Me.GetLEDState()
        End Get
        Set(ByVal Value As Integer)
            ' SetLEDState also returns True when updates are disabled or the state is unchanged.
            ' With DisableUpdates True, assigning 5 neither throws nor changes anything; only an
            ' out-of-range value that gets past those checks throws.
            If Not Me.SetLEDState(Value) Then
                Throw New Exception("Invalid LED State Entered")
            End If
        End Set
    End Property

    <Category("Basler Properties"), _
DefaultValue(LEDStyleEnum.Round)> _
    Public Property LEDStyle() As LEDStyleEnum
        Get
            Return Me._LEDStyle
        End Get
        Set(ByVal value As LEDStyleEnum)
            Me.SetLEDStyle(value)
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("The location in the bitmap of the bit corresponding to this LED")> _
    Public Property Bit() As Int32
        Get
            Return Me._bit
        End Get
        Set(ByVal Value As Int32)
            Me._bit = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue(GetType(Int32), "_LEDState1.ColorScheme.Gray")> _
    Public Property LEDState1ColorScheme() As LEDState.ColorScheme
        Get
            Return Me._LEDState1.LEDColor
        End Get
        Set(ByVal Value As LEDState.ColorScheme)
            Me._LEDState1.LEDColor = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState1StartColor() As Color
        Get
            Return Me._LEDState1.StartColor
        End Get
        Set(ByVal Value As Color)
            Me._LEDState1.StartColor = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState1EndColor() As Color
        Get
            Return Me._LEDState1.EndColor
        End Get
        Set(ByVal Value As Color)
            Me._LEDState1.EndColor = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue(GetType(Int32), "_LEDState2.ColorScheme.Green")> _
    Public Property LEDState2ColorScheme() As LEDState.ColorScheme
        Get
            Return Me._LEDState2.LEDColor
        End Get
        Set(ByVal Value As LEDState.ColorScheme)
            Me._LEDState2.LEDColor = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState2StartColor() As Color
        Get
            Return Me._LEDState2.StartColor
        End Get
        Set(ByVal Value As Color)
            Me._LEDState2.StartColor = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState2EndColor() As Color
        Get
            Return Me._LEDState2.EndColor
        End Get
        Set(ByVal Value As Color)
            Me._LEDState2.EndColor = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue(GetType(Int32), "_LEDState1.ColorScheme.Red")> _
    Public Property LEDState3ColorScheme() As LEDState.ColorScheme
        Get
            Return Me._LEDState3.LEDColor
        End Get
        Set(ByVal Value As LEDState.ColorScheme)
            Me._LEDState3.LEDColor = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState3StartColor() As Color
        Get
            Return Me._LEDState3.StartColor
        End Get
        Set(ByVal Value As Color)
            Me._LEDState3.StartColor = Value
        End Set
    End Property

    <Category("Basler Properties")> _
    Public Property LEDState3EndColor() As Color
        Get
            Return Me._LEDState3.EndColor
        End Get
        Set(ByVal Value As Color)
            Me._LEDState3.EndColor = Value
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("Boolean which determines whether description is used"), _
    DefaultValue(True)> _
    Public Property UseDescription() As Boolean
        Get
            Return Me._useDescription
        End Get
        Set(ByVal value As Boolean)
            Me._useDescription = value
            ' Clearing goes through SetDescription, so the old text is lost, and setting this back
            ' to True doesn't restore it.
            If value = False Then Me.Description = String.Empty
        End Set
    End Property

    <Category("Basler Properties"), _
    Description("If false resizes the LED based on the descriptions font size (regardless if it is used or not)"), _
    DefaultValue(False)> _
Public Property LEDFixedSize() As Boolean
        Get
            Return Me._ledFixedSize
        End Get
        Set(ByVal value As Boolean)
            Me._ledFixedSize = value
        End Set
    End Property

    <Category("Basler Properties"), _
    DefaultValue(False)> _
    Public Property DisableUpdates() As Boolean
        Get
            Return Me._disableUpdates
        End Get
        Set(ByVal value As Boolean)
            Me._disableUpdates = value
        End Set

    End Property

    <Category("Basler Properties"), _
    Description("Column number the control is in."), _
    DefaultValue(1)> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Column numbers start at 1; a value of 0 or -3 is stored as 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    <Category("Basler Properties"), _
     Description("Column alignment (left,center,right) default is left"), _
     DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return Me._columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            ' Constant False: this control never asks for error-provider space.
            Return False
        End Get
    End Property

#Region "ICompatibilityControl Declarations"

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

    ''' <summary>
    ''' The base handler isn't called here; the helper receives the event and the current Enabled
    ''' value instead.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnEnabledChanged(e, Me.Enabled)
    End Sub

    Protected Overrides Sub OnParentEnabledChanged(ByVal e As System.EventArgs)
        _compatibilityHelper.OnParentEnabledChanged(e)
    End Sub

    Private Sub _compatibilityHelper_SetEnabled(ByVal enabled As Boolean) Handles _compatibilityHelper.SetEnabled
        ' If the helper raises SetEnabled off the UI thread, the same handler is re-invoked on the
        ' UI thread before Enabled is set.
        If Me.InvokeRequired Then
            Me.Invoke(New SetEnabledDelegate(AddressOf _compatibilityHelper_SetEnabled), enabled)
        Else
            Me.Enabled = enabled
        End If
    End Sub

#End Region

#End Region

#Region "Public Subs"
    Public Sub CreateToolTip(ByRef thisToolTip As ToolTip, ByVal caption As String)
        ' The tooltip is attached to the LED only, so hovering over the label shows nothing from
        ' this call.
        thisToolTip.SetToolTip(Me.uiBaslerLED, caption)
    End Sub

    ''' <summary>
    ''' Round is 0 and Rectangle is 1, and each alias below shares one of those values. So
    ''' SetLEDStyle(Circle) takes the Round branch, and LEDStyle then reads back as Round.
    ''' </summary>
    Public Enum LEDStyleEnum As Integer
        Round
        Rectangle
        ' Names the screens use.
        Circle = Round
        Standard = Round
        ShowStateTextIfNotDescription = Round
        Square3D = Rectangle
    End Enum

    ''' <summary>LEDState values: 0 off (gray), 1 green, 2 red, with the default colour schemes.</summary>
    Public Enum LEDStateEnum As Integer
        Off = 0
        Green = 1
        Offline = Off
        Healthy = Green
        Unhealthy = 2
    End Enum

    Public Function GetLEDState() As Int32
        ' Returns the cached state, not anything read from the LED's colours.
        Return Me._activeLEDState
    End Function

    ''' <summary>
    ''' Returns True when applied or when nothing was done (updates disabled, same state). Returns
    ''' False for a state outside 0..2. When marshalled, the state and override both cross
    ''' threads.
    ''' </summary>
    Public Function SetLEDState(ByVal state As Int32, Optional ByVal override As Boolean = False) As Boolean
        Dim result As Boolean = True
        ' These no-op checks come before the range test, so a disabled or unchanged call returns
        ' True even for a value such as 7.
        If (Me._disableUpdates = True AndAlso override = False) Or _activeLEDState = state Then
            'If updates are disabled, just return true;
            Return result
        End If
        If state > 2 Or state < 0 Then
            result = False
            Return result
        Else
            ' On a worker thread the whole call, override included, is re-run on the UI thread
            ' through a lambda, and Invoke's boxed Boolean is unboxed with CBool. The checks above
            ' run again there.
            If Me.InvokeRequired Then
                Return CBool(Me.Invoke(New Func(Of Boolean)(Function() SetLEDState(state, override))))
            Else
                If state = 0 Then
                    Me.uiBaslerLED.GradiantOptions.StartColor = Me._LEDState1.StartColor
                    Me.uiBaslerLED.GradiantOptions.EndColor = Me._LEDState1.EndColor
                ElseIf state = 1 Then
                    Me.uiBaslerLED.GradiantOptions.StartColor = Me._LEDState2.StartColor
                    Me.uiBaslerLED.GradiantOptions.EndColor = Me._LEDState2.EndColor
                ElseIf state = 2 Then
                    Me.uiBaslerLED.GradiantOptions.StartColor = Me._LEDState3.StartColor
                    Me.uiBaslerLED.GradiantOptions.EndColor = Me._LEDState3.EndColor
                End If
                ' The state is recorded only on this path, after the matching gradient is set.
                ' Refresh then repaints at once instead of waiting for the next paint cycle.
                Me._activeLEDState = state
                Me.Refresh()
                Return result
            End If
        End If
    End Function

    Public Sub SetLEDStyle(ByVal style As LEDStyleEnum)
        If Me.InvokeRequired Then
            Me.Invoke(New SetLEDStyleDelegate(AddressOf SetLEDStyle), style)
        Else
            ' The two layouts share a vertical centre at y = 8: the 14-high circle sits at y 1 (1
            ' + 7) and the 8-high bar at y 4 (4 + 4). The label starts 20 or 24 pixels in,
            ' clearing the 14- or 20-wide LED after its 1-pixel offset.
            If style = LEDStyleEnum.Round Then
                uiDescription.Left = 20
                Me.uiBaslerLED.Shape = Shapes.Ellipse
                Me.uiBaslerLED.Location = New Point(1, 1)
                Me.uiBaslerLED.Size = New Size(14, 14)
            ElseIf style = LEDStyleEnum.Rectangle Then
                uiDescription.Left = 24
                Me.uiBaslerLED.Shape = Shapes.Rectangle
                Me.uiBaslerLED.Size = New Size(20, 8)
                Me.uiBaslerLED.Location = New Point(1, 4)
            Else
                'No other options
            End If
            ' Any other integer cast to the enum leaves the layout as it was, but it is still
            ' stored and reported by LEDStyle.
            Me._LEDStyle = style
        End If
    End Sub
#End Region

#Region "Protected Overrides"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Layout is fitted before the base OnLoad raises Load, so Load handlers see the final
        ' size.
        ResizeControl()
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Only capture the mouse if it is in design mode
        If Me.DesignMode = True Then
            MyBase.WndProc(m)
        Else
            ' At run time with CaptureMouse False, message &H84 is answered with -1 and not passed
            ' on. Every other message, and all messages in design mode, go to the base WndProc.
            If (_captureMouse = False AndAlso m.Msg = &H84) Then
                ' If a mouse message comes through,
                ' see if it matches a designated mouse message
                ' and do not return the HT_Caption value

                ' Do not call MyBase.WndProc (do not process this message)
                ' Set the result to -1 DefWindowProc (since DefWindowProc is
                ' not called)
                m.Result = CType(-1, IntPtr)
            Else
                MyBase.WndProc(m)
            End If
        End If
    End Sub
#End Region

#Region "Private Subs"
    Private Sub BaslerLEDAndLabel_FontChanged(ByVal sender As Object, _
   ByVal e As System.EventArgs) Handles MyBase.FontChanged

        ' Only the label's font follows. Sizes aren't recalculated until ResizeControl runs again
        ' through OnLoad or ForceResize.
        Me.uiDescription.Font = Me.Font
    End Sub

    Private Sub ResizeControl()
        ' Any exception during layout is swallowed, leaving whatever sizes were set before it was
        ' thrown.
        Try
            ' The taller of the LED and the label sets the row height; with a 20-pixel label and a
            ' 14-pixel LED, maxHeight is 20.
            Dim maxHeight As Int32 = Math.Max(Me.uiBaslerLED.Height, Me.uiDescription.Height)
            ' Unless the size is fixed, the LED becomes a square at 60% of that height, overriding
            ' the size SetLEDStyle chose. A height of 20 gives 12 x 12, the label moves to 5
            ' pixels past the LED, and the LED top becomes the label top plus CInt((20 - 12) / 2)
            ' - 1 = 3.
            If Me._ledFixedSize = False Then
                Me.uiBaslerLED.Size = New Size(CType(maxHeight * 0.6F, Int32), CType(maxHeight * 0.6F, Int32))
                Me.uiDescription.Left = Me.uiBaslerLED.Right + 5
                Me.uiBaslerLED.Top = Me.uiDescription.Top + CInt((maxHeight - maxHeight * 0.6F) / 2.0F) - 1
            End If

            If Me.UseDescription = True Then
                Me.uiDescription.Visible = True
                ' Width is LED width + 8 + label width + 4, so a 12-wide LED and an 80-wide label
                ' give 104, with height 20. Without a description the label is hidden and the
                ' control ends 2 pixels past the LED.
                Me.Size = New Size(Me.uiBaslerLED.Size.Width + 8 + uiDescription.Size.Width + 4, maxHeight)
            Else
                Me.uiDescription.Visible = False
                Me.Size = New Size(Me.uiBaslerLED.Right + 2, maxHeight)
            End If
            Me.Invalidate()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SetDescription(ByVal value As String)
        ' VB string equality treats Nothing and an empty string as equal, so assigning Nothing
        ' over "" is ignored. The comparison runs before marshalling, so a repeated value from any
        ' thread costs no Invoke.
        If value = _description Then
            ' Nothing changed, don't do anything
            Return
        End If
        If Me.InvokeRequired Then
            Me.Invoke(New SetDescriptionDelegate(AddressOf SetDescription), value)
        Else
            ' The full text is kept even when UseDescription is False, but the label then shows
            ' nothing.
            Me._description = value
            If Me._useDescription = True Then
                uiDescription.Text = Me._description
            Else
                uiDescription.Text = ""
            End If
        End If
    End Sub
#End Region

#Region "Public Functions"

    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ' Re-runs the same layout as OnLoad, for use after changing the font, text or
        ' UseDescription.
        ResizeControl()
    End Sub

#End Region
End Class
