Imports Basler.IXSATRO.CustomControls.SummaryLEDState

''' <summary>
''' This component provides a LED that can be in 1 of 3 states: OK(Green), Alarmed(Red), Disabled(gray)
''' It contains a basler shape control with a small label to the right.
''' This provides an easy way to have the LED Oriented properly so the user doesn't have to worry about
''' sizing and putting the controls together.
''' </summary>
''' <remarks>Properties:
'''     Description
'''         - Gets and sets the description text for the LED Label
'''     SummaryLEDState
'''         - Gets and sets the summaryLED as Disabled(gray), OK(Green) or Alarmed(red)
''' </remarks>
''' 
Public Class SummaryLEDAndLabel : Inherits UserControl : Implements IColumnControl, IAutoResizeable

#Region "Private Properties"
    ''' <summary>
    ''' Holds the current state and the gradient colours read for this LED.
    ''' </summary>
    Private _summaryLEDState As SummaryLEDState = New SummaryLEDState()
    Private _description As String = ""
    Private _ledFixedSize As Boolean = False
    Private _NavigateViewID As String
    Private _columnNumber As Integer = 1
    Private _columnAlignment As ColumnControlAlignment = ColumnControlAlignment.Left
#End Region

#Region "Delegates"
    Private Delegate Sub SetDescriptionDelegate(ByVal Value As String)
    Public Delegate Function SetSummaryLEDStateDelegate(ByVal state As SummaryLEDState.SummaryLEDStates) As Boolean
#End Region

#Region "Public Properties"

    ''' <summary> 
    ''' Description of the item, this is the text displayed on the right of the item. 
    ''' </summary>
    ''' <remarks>Fires OnPropertyChanged when value is changed and commited</remarks>
    <Category("Basler Properties"), DefaultValue("#description"), Localizable(True), Description("Description for Label")> _
    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal Value As String)
            SetDescription(Value)
        End Set
    End Property

    <Category("Basler Properties")> _
    <DefaultValue(GetType(Integer), "_summaryLEDState.SummaryLEDStates.Disabled")> _
    Public Property SummaryLEDState() As SummaryLEDState.SummaryLEDStates
        Get
            Return _summaryLEDState.SummaryState
        End Get
        Set(ByVal value As SummaryLEDState.SummaryLEDStates)
            _summaryLEDState.SummaryState = value
            Me.SetSummaryLEDState(value)
        End Set
    End Property

    ''' <summary>
    ''' Setting this does not resize; it takes effect on the next ResizeControl call.
    ''' </summary>
    <Category("Basler Properties"), DefaultValue(False), Description("If false resizes the LED based on the descriptions font size (regardless if it is used or not)")> _
    Public Property LEDFixedSize() As Boolean
        Get
            Return _ledFixedSize
        End Get
        Set(ByVal value As Boolean)
            _ledFixedSize = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored here; nothing in this class reads it.
    ''' </summary>
    <Category("Basler Properties"), DefaultValue(""), Description("Gets or sets the ViewID to navigate to when the LED is clicked."), Localizable(True)> _
    Public Property NavigateViewID() As String
        Get
            Return _NavigateViewID
        End Get
        Set(ByVal value As String)
            _NavigateViewID = value
        End Set
    End Property

    Public ReadOnly Property Led As Control
        Get
            Return uiBaslerLED
        End Get
    End Property

    ''' <summary>
    ''' Used to define the column that the control belongs to
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <Category("Basler Properties")> _
    <DefaultValue(1)> _
    <Description("Column number the control is in.")> _
    Public Property ColumnNumber() As Integer Implements IColumnControl.ColumnNumber
        Get
            Return _columnNumber
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 are clamped, so 0 or -3 become 1.
            If value < 1 Then
                _columnNumber = 1
            Else
                _columnNumber = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Used if the control is not in a fixed width column.
    ''' This forces the control to be Left, Center, or Right aligned in the column
    ''' </summary>
    ''' <value></value>
    ''' <remarks>the default setting is Left</remarks>
    <Category("Basler Properties")> _
    <DefaultValue(GetType(ColumnControlAlignment), "Left")> _
    <Description("Column alignment (left,center,right) default is left")> _
    Public Property ColumnAlignment() As ColumnControlAlignment Implements IColumnControl.ColumnAlignment
        Get
            Return _columnAlignment
        End Get
        Set(ByVal value As ColumnControlAlignment)
            _columnAlignment = value
        End Set
    End Property

    <Browsable(False)> _
    Public ReadOnly Property NeedsSpaceForErrorProvider() As Boolean Implements IColumnControl.NeedsSpaceForErrorProvider
        Get
            Return False
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Gives the LED the disabled gradient before any state is assigned.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        'Initialize to disabled state
        Me.SetSummaryLEDState(SummaryLEDStates.Disabled)
    End Sub

    ''' <summary>
    ''' Sets the summaryLED State
    ''' </summary>
    ''' <param name="state"></param>
    ''' <returns>True if succesful, False otherwise</returns>
    ''' <remarks>The summaryLED state can be: 0 (Disabled), 1 (Enabled), 2 (Alarmed)</remarks>
    Public Function SetSummaryLEDState(ByVal state As SummaryLEDState.SummaryLEDStates) As Boolean
        If Me.InvokeRequired Then
            ' Re-runs on the UI thread; the boxed result of Invoke is converted back to Boolean.
            SetSummaryLEDState = Me.Invoke(New SetSummaryLEDStateDelegate(AddressOf SetSummaryLEDState), state)
        Else
            'Only modify if we need to
            Dim succes As Boolean = True
            'Validate state value
            If state < 0 Or state > 3 Then
                ' Out-of-range values return False and leave the LED colours unchanged.
                succes = False
            Else
                'Set state
                _summaryLEDState.SetSummaryLEDState(state)
                'Set gradient colors
                Me.uiBaslerLED.GradiantOptions.StartColor = _summaryLEDState.StartColor
                ' Only the gradient ends change; FillColor stays as set in the designer.
                Me.uiBaslerLED.GradiantOptions.EndColor = _summaryLEDState.EndColor
            End If
            Return succes
        End If
    End Function

#Region "Event to resize when font is changed"
    Private Sub SummaryLEDAndLabel_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged
        ' The label follows the control font, and the resize rescales the LED to match.
        Me.uiDescription.Font = Me.Font
        ResizeControl()
    End Sub
#End Region

#Region "Event to perform a redraw when sizing occured"
    Private Sub uiDescription_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDescription.SizeChanged
        ' Invalidates the whole control so areas the label no longer covers are redrawn.
        Me.Invalidate()
    End Sub

    Private Sub uiDescription_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles uiDescription.Resize
        Me.Invalidate()
    End Sub
#End Region

#Region "Resize for LED and Label"
    Public Sub ResizeControl()
        Try
            'Session height is set to 'X' and resets to the original text after the height was recorded
            'This is required to get the maximum height, otherwise the text description size is not the
            ' maximum possible height
            Dim sessionText As String = Me.uiDescription.Text
            Me.uiDescription.Text = "X"
            ' Example: label 20 px, LED 12 px gives maxHeight 20; the LED becomes 12x12 and sits
            ' (20 - 12) / 2 - 1 = 3 px below the label top. If the LED is taller than the label,
            ' each call shrinks it to 60% until the label height sets the size.
            Dim maxHeight As Integer = Math.Max(Me.uiBaslerLED.Height, Me.uiDescription.Size.Height)
            Me.uiDescription.Text = sessionText

            ' With a fixed LED, its size, its position and the label position are left alone; only
            ' the container is resized. The container width is LED width + 8 + label width, e.g.
            ' 12 + 8 + 60 = 80 px for a 60 px label.
            If Not _ledFixedSize Then

                ' Calculate the height and width for the LED(for a square setup)
                Dim sizeLED As Single = 0.6

                ' Set the height of the LED and label
                Me.uiBaslerLED.Size = New Drawing.Size(CInt(maxHeight * sizeLED), CInt(maxHeight * sizeLED))
                ' Leaves a 5 px gap between the LED and the text.
                Me.uiDescription.Left = Me.uiBaslerLED.Right + 5
                Me.uiBaslerLED.Top = Me.uiDescription.Top + CInt((maxHeight - maxHeight * sizeLED) / 2) - 1
            End If

            ' Set the size of the overall container depending upon the font size
            Me.Size = New Drawing.Size(Me.uiBaslerLED.Size.Width + 8 + Me.uiDescription.Size.Width, maxHeight)

            'Discard old rendering
            Me.Invalidate()
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "SetDescription"
    Private Sub SetDescription(ByVal Value As String)
        ' VB string = treats Nothing and "" as equal, so assigning Nothing over "" changes
        ' nothing. The check runs on the calling thread before marshalling.
        If Value = _description Then
            'Ignore if text is the same as the set value
        Else
            If InvokeRequired Then
                Invoke(New SetDescriptionDelegate(AddressOf SetDescription), Value)
                Exit Sub
            End If
            _description = Value
            Me.uiDescription.Text = _description
            ResizeControl()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' IAutoResizeable callers get the same layout pass as a font or text change.
    ''' </summary>
    Public Sub ForceResize() Implements IAutoResizeable.ForceResize
        ResizeControl()
    End Sub
End Class
