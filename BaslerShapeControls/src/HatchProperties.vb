' Holds a pen colour, background colour and HatchStyle for a hatch fill, shown as one expandable
' property and serializable by a designer. Each setter raises PropertyChanged. The attached
' converter writes the three values as a comma-separated string or as an InstanceDescriptor for
' the three-argument constructor. It parses that string back, filling blank fields with defaults,
' and any failure during conversion surfaces as an ArgumentException.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.Drawing.Drawing2D

<TypeConverter(GetType(HatchPropertiesConverter))> _
Public Class HatchProperties

    Private __PenColor As Color
    Private __BackColor As Color
    Private __HatchStyle As HatchStyle

    Public Property PenColor() As Color
        Get
            Return __PenColor
        End Get
        Set(ByVal value As Color)
            __PenColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return __BackColor
        End Get
        Set(ByVal value As Color)
            __BackColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Public Property HatchStyle() As HatchStyle
        Get
            Return __HatchStyle
        End Get
        Set(ByVal value As HatchStyle)
            __HatchStyle = value
            RaiseEvent PropertyChanged()
        End Set
    End Property
    ''' <summary>
    ''' The parameter order (pen, back, style) is what the converter's type array and argument array
    ''' mirror, so reorder all three together.
    ''' </summary>
    Public Sub New(ByVal penColor As Color, ByVal BackColor As Color, ByVal HatchStyle As HatchStyle)
        __PenColor = penColor
        __BackColor = BackColor
        __HatchStyle = HatchStyle
    End Sub
    ''' <summary>
    ''' Raised without arguments, and only by the setters after the field is stored.
    ''' </summary>
    Public Event PropertyChanged()
End Class

Friend Class HatchPropertiesConverter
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
            ' Any exception below becomes an ArgumentException naming the text read so far. That
            ' covers a NullReferenceException for a Nothing value, an index error for fewer than
            ' three fields, and a bad colour or number.
            strValue = value.ToString()
            If ((strValue Is Nothing) = False) Then
                strValue = strValue.Trim()
                ' The Integer length converts to Boolean, so only a non-empty trimmed string is
                ' parsed. An all-blank string goes to the base converter, and that failure is also
                ' rewrapped.
                If (strValue.Length()) Then
                    If (culture Is Nothing) Then
                        culture = System.Globalization.CultureInfo.CurrentCulture
                    End If
                    Dim values() As String = strValue.Split(",")
                    Dim penColor As Color
                    Dim backColor As Color
                    Dim hatch As HatchStyle
                    ' Blank fields fall back independently, e.g. ",," gives a black pen, a
                    ' transparent background and Horizontal style. Fields after the third, such as
                    ' the empty one ConvertTo appends, are ignored.
                    If IsNothing(values(0)) = True OrElse values(0) = "" Then
                        penColor = Color.Black
                    Else
                        penColor = System.Drawing.ColorTranslator.FromHtml(values(0))
                    End If

                    If IsNothing(values(1)) = True OrElse values(1) = "" Then
                        backColor = Color.Transparent
                    Else
                        backColor = System.Drawing.ColorTranslator.FromHtml(values(1))
                    End If
                    If IsNothing(values(2)) = True OrElse values(2) = "" Then
                        hatch = HatchStyle.Horizontal
                    Else
                        ' The style is read as the enum's integer value, matching the numeric text
                        ' ConvertTo writes.
                        hatch = CInt(values(2))
                    End If

                    Return New HatchProperties(penColor _
                                               , backColor, hatch)
                Else
                    Return MyBase.ConvertFrom(context, culture, value)
                End If
            End If
        Catch exp As Exception
            Throw New ArgumentException("Invalid string for conversion - " + strValue)
        End Try
        Return Nothing
    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        Try
            ' A value that is not a HatchProperties throws on this cast and leaves as a
            ' message-less ArgumentException, as does any failure in the base converter call
            ' below.
            Dim HatchProperties As HatchProperties = value
            If (destinationType Is GetType(InstanceDescriptor)) Then
                Dim Ci(2) As Type
                Ci(0) = GetType(Color)
                Ci(1) = GetType(Color)
                Ci(2) = GetType(HatchStyle)
                Dim ctor As System.Reflection.ConstructorInfo = GetType(HatchProperties).GetConstructor(Ci)
                Dim cv() As Object = New Object() {HatchProperties.PenColor _
      , HatchProperties.BackColor, HatchProperties.HatchStyle}
                Return New System.ComponentModel.Design.Serialization.InstanceDescriptor(ctor, cv)
            ElseIf (destinationType Is GetType(String)) Then
                If (culture Is Nothing) Then
                    culture = Globalization.CultureInfo.CurrentCulture
                End If
                ' VB turns the enum element into its numeric text, and the trailing Nothing adds
                ' an empty fourth field, so black on transparent with Horizontal becomes
                ' "Black,Transparent,0,".
                Return Join(New String() {System.Drawing.ColorTranslator.ToHtml(HatchProperties.PenColor) _
                                      , System.Drawing.ColorTranslator.ToHtml(HatchProperties.BackColor) _
                                      , HatchProperties.HatchStyle, Nothing}, ",")
            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        Catch exp As Exception
            Throw New ArgumentException
        End Try

    End Function
End Class
