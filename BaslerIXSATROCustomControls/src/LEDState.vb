''' <summary>
''' Provides the states of the LED
''' </summary>
Public Class LEDState

    Private _startColor As System.Drawing.Color
    Private _endColor As System.Drawing.Color
    Private _colorScheme As ColorScheme

    ''' <summary>
    ''' Sets the colors associated with the color scheme
    ''' </summary>
    ''' <param name="setColor">Name of the color scheme.  
    ''' Use ColorSchemeNames to control the values here.</param>
    Public Sub SetColorScheme(ByVal setColor As String)

        ' Matches on the scheme name string. A string that is not one of the constants leaves both
        ' colours unchanged. Custom resets to White and Black.
        Select Case setColor
            Case ColorSchemeNames.Custom
                Me._startColor = System.Drawing.Color.White
                Me._endColor = System.Drawing.Color.Black
            Case ColorSchemeNames.Gray
                Me._startColor = System.Drawing.Color.WhiteSmoke
                Me._endColor = System.Drawing.Color.Gray
            Case ColorSchemeNames.Green
                Me._startColor = System.Drawing.Color.GreenYellow
                Me._endColor = System.Drawing.Color.Green
            Case ColorSchemeNames.Red
                Me._startColor = System.Drawing.Color.LightSalmon
                Me._endColor = System.Drawing.Color.Red
            Case ColorSchemeNames.Blue
                Me._startColor = System.Drawing.Color.Lavender
                Me._endColor = System.Drawing.Color.DarkBlue
            Case ColorSchemeNames.Yellow
                Me._startColor = System.Drawing.Color.LightYellow
                Me._endColor = System.Drawing.Color.Gold
        End Select
    End Sub

    <System.ComponentModel.Category("Color Scheme"), _
    System.ComponentModel.Description("")> _
    Public Property LEDColor() As ColorScheme
        Get
            Return Me._colorScheme
        End Get
        Set(ByVal Value As ColorScheme)
            ' The scheme is applied through its ColorSchemeNames constant, e.g. ColorScheme.Green
            ' (or a name standing for it) gives "Green".
            SetColorScheme(SchemeName(Value))
            _colorScheme = Value
        End Set
    End Property

    <System.ComponentModel.Category("Custom Colors"), _
    System.ComponentModel.Description("")> _
    Public Property StartColor() As System.Drawing.Color
        Get
            Return _startColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _startColor = Value
            ' Setting either colour by hand marks the scheme Custom without applying the Custom
            ' colours.
            _colorScheme = ColorScheme.Custom
        End Set
    End Property

    <System.ComponentModel.Category("Custom Colors"), _
    System.ComponentModel.Description("")> _
    Public Property EndColor() As System.Drawing.Color
        Get
            Return _endColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            _endColor = Value
            _colorScheme = ColorScheme.Custom
        End Set
    End Property

    ''' <summary>
    ''' Provides the color schemes of the LED
    ''' </summary>
    ''' <remarks>NOTE: This enum has a corresponding 
    ''' ColorSchemeNames structure, which must match.</remarks>
    Public Enum ColorScheme
        ''' <summary>
        ''' Custom is 0, so a new LEDState reports Custom while both colours are still Color.Empty
        ''' until a setter runs.
        ''' </summary>
        Custom  'Backwards compatibility
        Gray
        Green
        Red
        Blue
        Yellow
        ' Names the screens use: the schemes whose colours their designer sets itself ...
        SolidColor = Custom
        Standard = Custom
        Custom_Color = Custom
        [Nothing] = Custom
        Color = Custom
        Traditional_Light = Custom
        Preset = Custom
        HighLow = Custom
        Flat = Custom
        GradientColor = Custom
        ' ... and two-colour names, by the colour of the state they are given to.
        RedGreen = Red
        GreenRed = Green
        Panel = Green
    End Enum

    ''' <summary>LEDState value of an LED that is off (gray, the LEDState1 colours).</summary>
    Public Const Off As Integer = 0
    Public Const OffGraySolidStateFlag As Integer = Off

    ''' <summary>LEDState values by state number; State1 is the off state.</summary>
    Public Enum States
        State1 = 0
    End Enum

    Public Enum LEDStateValue
        Off = 0
    End Enum

    ''' <summary>
    ''' The ColorSchemeNames constant of a scheme. Several names stand for one value, so the
    ''' value's ToString may give any of them.
    ''' </summary>
    Private Shared Function SchemeName(ByVal scheme As ColorScheme) As String
        Select Case scheme
            Case ColorScheme.Gray : Return ColorSchemeNames.Gray
            Case ColorScheme.Green : Return ColorSchemeNames.Green
            Case ColorScheme.Red : Return ColorSchemeNames.Red
            Case ColorScheme.Blue : Return ColorSchemeNames.Blue
            Case ColorScheme.Yellow : Return ColorSchemeNames.Yellow
            Case Else : Return ColorSchemeNames.Custom
        End Select
    End Function

    ''' <summary>
    ''' Provides the list of color scheme names available in the ColorScheme enum
    ''' </summary>
    Public Structure ColorSchemeNames
        Dim Count As Integer
        ''' <summary>
        ''' Each constant's text must equal an enum member name for SetColorScheme to match it.
        ''' </summary>
        Const Custom As String = "Custom"
        Const Gray As String = "Gray"
        Const Green As String = "Green"
        Const Red As String = "Red"
        Const Blue As String = "Blue"
        Const Yellow As String = "Yellow"
    End Structure

End Class
