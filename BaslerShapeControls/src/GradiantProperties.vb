' Holds a start colour, end colour and LinearGradientMode for a linear gradient, edited as one
' expandable property-grid entry and serializable by a designer. Each setter stores its value and
' then raises PropertyChanged. The attached converter writes an instance either as a
' comma-separated string in constructor order (start, end, style) or as an InstanceDescriptor
' naming the three-argument constructor. It parses that string back through the same constructor.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization
Imports System.Drawing.Drawing2D

<TypeConverter(GetType(GradiantPropertiesConverter))> _
Public Class GradiantProperties
    ''' <summary>
    ''' Only the constructor and the setters assign these fields; the setters raise PropertyChanged,
    ''' the constructor does not.
    ''' </summary>
    Private __StartColor As System.Drawing.Color
    Private __EndColor As System.Drawing.Color
    Private __GradiantStyle As Drawing2D.LinearGradientMode

    <Browsable(True), _
  Description("Select the starting color for gradiant"), _
  NotifyParentProperty(True)> _
    Public Property StartColor() As System.Drawing.Color
        Get
            Return __StartColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            __StartColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <Browsable(True), _
  Description("Select the end color for gradiant"), _
  NotifyParentProperty(True)> _
    Public Property EndColor() As System.Drawing.Color
        Get
            Return __EndColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            __EndColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' DefaultValue only tells the designer which value to leave out of generated code; the field
    ''' still holds whatever the constructor was given.
    ''' </summary>
    <Browsable(True), _
  Description("Select the gradiant style"), _
  NotifyParentProperty(True), _
  DefaultValue(Drawing2D.LinearGradientMode.Horizontal)> _
    Public Property GradiantStyle() As Drawing2D.LinearGradientMode
        Get
            Return __GradiantStyle
        End Get
        Set(ByVal value As Drawing2D.LinearGradientMode)
            __GradiantStyle = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    Public Sub New(ByVal Start_Color As Color, ByVal End_Color As Color, ByVal Options As LinearGradientMode)
        __StartColor = Start_Color
        __EndColor = End_Color
        __GradiantStyle = Options
    End Sub
    ''' <summary>
    ''' It carries no arguments, so a listener cannot tell which of the three properties changed and
    ''' must reread all of them.
    ''' </summary>
    Public Event PropertyChanged()
End Class

Friend Class GradiantPropertiesConverter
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
    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Dim strProperty As String = value

        If Not IsDBNull(strProperty) Then
            ' Expects the ConvertTo string form, e.g. "Red,#0000FF,Vertical" gives a red start, a
            ' blue end and Vertical mode. Enum.Parse accepts a member name or number, and fewer
            ' than three fields raise IndexOutOfRangeException, which this method lets through.
            Dim values() As String = strProperty.Split(",")
            Return New GradiantProperties(ColorTranslator.FromHtml(values(0)) _
 , ColorTranslator.FromHtml(values(1)), CType([Enum].Parse(GetType(LinearGradientMode), values(2)), LinearGradientMode))
        Else
            Return MyBase.ConvertFrom(context, culture, value)
        End If

    End Function

    Public Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object, ByVal destinationType As System.Type) As Object
        If TypeOf value Is GradiantProperties Then
            Dim sp As GradiantProperties = value
            If destinationType Is GetType(InstanceDescriptor) Then
                ' The type array must match the constructor's signature and the argument array its
                ' parameter order, or the generated constructor call cannot be built.
                Return New InstanceDescriptor(GetType(GradiantProperties).GetConstructor(New Type() {GetType(Color), GetType(Color), GetType(LinearGradientMode)}) _
                                              , New Object() {sp.StartColor, sp.EndColor, sp.GradiantStyle})
            ElseIf destinationType Is GetType(String) Then
                ' ToHtml writes a colour name or #RRGGBB without alpha, and the enum is formatted
                ' by name, e.g. "Red,Blue,Horizontal".
                Return String.Format("{0},{1},{2}", ColorTranslator.ToHtml(sp.StartColor) _
                                      , ColorTranslator.ToHtml(sp.EndColor), sp.GradiantStyle)
            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        Else
            ' Any value that is not a GradiantProperties, Nothing included, yields Nothing without
            ' reaching the base converter.
            Return Nothing
        End If
    End Function
End Class
