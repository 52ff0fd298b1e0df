' Holds a caption's text, font, colour and alignment as one expandable property that a designer
' can serialize. Setters raise PropertyChanged. The public converter writes the four values as a
' comma-separated string or as an InstanceDescriptor for the four-argument constructor. It parses
' the string back, rejoining a font that was split apart at its own commas. Blank font, colour and
' alignment fields come back as Nothing, Color.Empty and zero.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization

<TypeConverter(GetType(TextPropertiesConverter))> _
Public Class TextProperties
    Private __Text As String
    Private __TextFont As Font
    Private __TextColor As Color
    Private __TextALignment As System.Drawing.ContentAlignment

    ''' <summary>
    ''' These constants feed the DefaultValue attributes, which only tell the designer what to leave
    ''' out of generated code.
    ''' </summary>
    Private Const DEFAULT__TEXT As String = ""
    Private Const DEFAULT__TEXT_ALIGNMENT As ContentAlignment = System.Drawing.ContentAlignment.TopCenter
    <DefaultValue(DEFAULT__TEXT), Browsable(True), _
    Description("Set the text"), _
    NotifyParentProperty(True)> _
    Public Property Text() As String
        Get
            Return __Text
        End Get
        Set(ByVal value As String)
            __Text = value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    <Browsable(True), _
  Description("Set the text font"), _
  NotifyParentProperty(True)> _
    Public Property TextFont() As Font
        Get
            Return __TextFont
        End Get
        Set(ByVal value As Font)
            __TextFont = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <Browsable(True), _
  Description("Set the text color"), _
  NotifyParentProperty(True)> _
    Public Property TextColor() As Color
        Get
            Return __TextColor
        End Get
        Set(ByVal value As Color)
            __TextColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <Browsable(True), _
  Description("Set the text alignment"), _
  NotifyParentProperty(True), _
  DefaultValue(System.Drawing.ContentAlignment.TopCenter)> _
   Public Property TextAlignment() As ContentAlignment
        Get
            Return __TextALignment
        End Get
        Set(ByVal value As ContentAlignment)
            __TextALignment = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' Stores the arguments as given, a Nothing font included; the parameter order is what the
    ''' converter's type and argument arrays mirror.
    ''' </summary>
    Public Sub New(ByVal Text As String, ByVal TextFont As Font, ByVal TextColor As Color, ByVal TextAlignment As ContentAlignment)
        Try
            __Text = Text
            __TextFont = TextFont
            __TextColor = TextColor
            __TextALignment = TextAlignment
        Catch exo As Exception
            Throw New ArgumentException
        End Try

    End Sub

    ''' <summary>
    ''' Raised with no arguments after each setter, never by the constructor.
    ''' </summary>
    Public Event PropertyChanged()
End Class

Public Class TextPropertiesConverter
    Inherits ExpandableObjectConverter

    Public Overloads Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        If (sourceType Is GetType(String)) Then
            Return True
        End If
        Return MyBase.CanConvertFrom(context, sourceType)
    End Function

    Public Overloads Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        If ((destinationType Is GetType(InstanceDescriptor)) Or (destinationType Is GetType(String))) Then
            Return True
        End If
        Return MyBase.CanConvertTo(context, destinationType)

    End Function

    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Dim strValue As String = String.Empty
        Try
            ' The value is converted to String implicitly, so a value that cannot convert fails
            ' here. Like every error below, that surfaces as an ArgumentException.
            strValue = value
            If ((strValue Is Nothing) = False) Then
                strValue = strValue.Trim()
                ' A nonzero length counts as True; an all-blank string goes to the base converter.
                If (strValue.Length()) Then
                    If (culture Is Nothing) Then
                        culture = System.Globalization.CultureInfo.CurrentCulture
                    End If
                    ' Splitting happens at every comma, so the text field may not contain one, or
                    ' later fields shift; commas inside the font field are joined back below.
                    ' All four positions must be present:
                    ' "Hi,,,2" gives "Hi", no font, Color.Empty and TopCenter.
                    Dim values() As String = strValue.Split(",")
                    ' With more than four pieces, the middle ones are the font's own parts. For
                    ' example, "Hi,Sans, 8pt,#FF0000,2" splits into five, and joining Length - 3 =
                    ' 2 pieces from index 1 restores "Sans, 8pt".
                    If values.Length > 4 Then
                        values = New String() {values(0), String.Join(",", values, 1, values.Length - 3), _
                                               values(values.Length - 2), values(values.Length - 1)}
                    End If
                    Dim Text As String
                    Dim TextFont As Font
                    Dim TextColor As Color
                    Dim TextAlignment As ContentAlignment
                    Text = values(0)
                    If IsNothing(values(1)) = True OrElse values(1) = "" Then
                        TextFont = Nothing
                    Else
                        ' FontConverter reads the font text in the same form that ConvertTo writes
                        ' it through the font type's converter.
                        TextFont = New System.Drawing.FontConverter().ConvertFromString(values(1))
                    End If
                    If IsNothing(values(2)) = True OrElse values(2) = "" Then
                        TextColor = Color.Empty
                    Else
                        TextColor = ColorTranslator.FromHtml(values(2))
                    End If
                    If IsNothing(values(3)) = True OrElse values(3) = "" Then
                        ' Nothing for an enum is its zero value, which differs from the TopCenter
                        ' default declared on the property.
                        TextAlignment = Nothing
                    Else
                        ' Alignment is read as the enum's integer value, matching the numeric text
                        ' ConvertTo writes.
                        TextAlignment = CInt(values(3))
                    End If

                    Return New TextProperties(Text, TextFont, TextColor, TextAlignment)
                Else
                    Return MyBase.ConvertFrom(context, culture, value)
                End If
            End If
        Catch exp As Exception
            ' The message carries the trimmed input, or empty text if the value itself failed to
            ' convert to String.
            Throw New ArgumentException("Invalid string for conversion - " + strValue)
        End Try
        Return Nothing
    End Function
    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, _
                                        ByVal culture As System.Globalization.CultureInfo, _
                                        ByVal value As Object, ByVal destinationType As System.Type) As Object
        Try
            ' A value that is not a TextProperties throws on this cast, and every exception in
            ' this method becomes a message-less ArgumentException.
            Dim TextProperties As TextProperties = value
            If (destinationType Is GetType(InstanceDescriptor)) Then
                Dim Ci(3) As Type
                Ci(0) = GetType(String)
                Ci(1) = GetType(Font)
                Ci(2) = GetType(Color)
                Ci(3) = GetType(ContentAlignment)
                Dim ctor As System.Reflection.ConstructorInfo = GetType(TextProperties).GetConstructor(Ci)
                ' Must follow the type array: text, font, colour, alignment.
                Dim cv() As Object = New Object() {TextProperties.Text, TextProperties.TextFont, _
                                                   TextProperties.TextColor, TextProperties.TextAlignment}
                Return New System.ComponentModel.Design.Serialization.InstanceDescriptor(ctor, cv)
            ElseIf (destinationType Is GetType(String)) Then
                If (culture Is Nothing) Then
                    culture = Globalization.CultureInfo.CurrentCulture
                End If
                ' The text goes in as is, the font through its own converter, the colour as a name
                ' or #RRGGBB, and the enum as numeric text, e.g. "Hi,Sans, 8pt,Red,2". No trailing
                ' field is added, so ConvertFrom sees four pieces plus any the font adds.
                Return Join(New String() {TextProperties.Text, _
                                      TypeDescriptor.GetConverter(GetType(Font)).ConvertToString(TextProperties.TextFont), _
                                      ColorTranslator.ToHtml(TextProperties.TextColor), _
                                      TextProperties.TextAlignment}, ",")
            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        Catch exp As Exception
            Throw New ArgumentException
        End Try

    End Function
End Class
