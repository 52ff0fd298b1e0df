' Holds a shadow's width, colour and position, shown as one expandable property and serializable
' by a designer. Setters raise PropertyChanged. The attached converter writes the values as a
' comma-separated string in constructor order (colour, position, width) or as an
' InstanceDescriptor for that constructor, and parses the string back. Every string field is
' required here; no defaults are filled in for blank ones.
Imports System
Imports System.Drawing
Imports System.ComponentModel
Imports System.ComponentModel.Design.Serialization

<TypeConverter(GetType(ShadowPropertiesConverter))> _
Public Class ShadowProperties

    Private __ShadowWidth As Int16
    Private __ShadowColor As System.Drawing.Color
    Private __ShadowPostion As Shadowpositions

    ''' <summary>
    ''' DefaultValue(5) only drives designer serialization; an instance's width is whatever the
    ''' constructor received.
    ''' </summary>
    <Browsable(True), _
       Description("Set the border width for shadow"), _
       DefaultValue(CShort(5)), _
       NotifyParentProperty(True)> _
    Public Property ShadowWidth() As Int16
        Get
            Return __ShadowWidth
        End Get
        Set(ByVal value As Int16)
            __ShadowWidth = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <Browsable(True), _
    Description("Select the shadow color"), _
 NotifyParentProperty(True)> _
    Public Property ShadowColor() As System.Drawing.Color
        Get
            Return __ShadowColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            __ShadowColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <Browsable(True), _
    Description("Select the shadow position"), _
 NotifyParentProperty(True), _
 DefaultValue(0)> _
    Public Property ShadowPostion() As Shadowpositions
        Get
            Return __ShadowPostion
        End Get
        Set(ByVal value As Shadowpositions)
            __ShadowPostion = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' The parameter order differs from the order the properties are declared in; the converter's
    ''' type and argument arrays follow this constructor, not the properties.
    ''' </summary>
    Public Sub New(ByVal ShadowColor As System.Drawing.Color, ByVal ShadowPosition As Shadowpositions, ByVal ShadowWidth As Int16)
        __ShadowColor = ShadowColor
        __ShadowPostion = ShadowPosition
        __ShadowWidth = ShadowWidth
    End Sub

    ''' <summary>
    ''' Raised with no arguments after each setter stores its value; the constructor raises nothing.
    ''' </summary>
    Public Event PropertyChanged()


End Class

Friend Class ShadowPropertiesConverter
    Inherits ExpandableObjectConverter

    ''' <summary>
    ''' On an exception, the message box is shown and the function falls off its end, which returns
    ''' False.
    ''' </summary>
    Public Overloads Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean
        Try
            If (sourceType Is GetType(String)) Then
                Return True
            End If
            Return MyBase.CanConvertFrom(context, sourceType)
        Catch exp As Exception
            MsgBox(exp.ToString())
        End Try
    End Function

    Public Overloads Overrides Function CanConvertTo(ByVal context As ITypeDescriptorContext, ByVal destinationType As System.Type) As Boolean
        Try
            If ((destinationType Is GetType(InstanceDescriptor)) Or (destinationType Is GetType(String))) Then
                Return True
            End If
            Return MyBase.CanConvertTo(context, destinationType)
        Catch exp As Exception
            MsgBox(exp.ToString())
        End Try

    End Function

    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object
        Dim strValue As String = String.Empty
        Try
            ' A Nothing value, fewer than three fields, or an unreadable colour or number all end
            ' in an ArgumentException naming the text.
            strValue = value.ToString()
            If ((strValue Is Nothing) = False) Then
                strValue = strValue.Trim()
                If (strValue.Length()) Then
                    If (culture Is Nothing) Then
                        culture = System.Globalization.CultureInfo.CurrentCulture
                    End If
                    Dim values() As String = strValue.Split(",")
                    Dim ShadowColor As System.Drawing.Color
                    Dim Shadowposition As Shadowpositions
                    Dim shadowwidth As Int16
                    ' Fields map by position, e.g. "Gray,1,5" gives a gray shadow, position value
                    ' 1 and width 5. Any extra field, such as the empty one ConvertTo appends, is
                    ' ignored.
                    ShadowColor = System.Drawing.ColorTranslator.FromHtml(values(0))
                    Shadowposition = CInt(values(1))
                    ' Implicit string-to-Int16 conversion: "5" becomes 5, while "40000" overflows
                    ' and is rewrapped below.
                    shadowwidth = values(2)

                    Return New ShadowProperties(ShadowColor, Shadowposition, shadowwidth)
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
            ' Casting a non-ShadowProperties value throws, and any exception in this method, base
            ' call included, becomes a message-less ArgumentException.
            Dim shadowProps As ShadowProperties = value
            If (destinationType Is GetType(InstanceDescriptor)) Then
                Dim Ci(2) As Type
                Ci(0) = GetType(Color)
                Ci(1) = GetType(Shadowpositions)
                Ci(2) = GetType(Int16)
                Dim ctor As System.Reflection.ConstructorInfo = GetType(ShadowProperties).GetConstructor(Ci)
                ' Must follow the type array above: colour, position, width.
                Dim cv() As Object = New Object() {shadowProps.ShadowColor, shadowProps.ShadowPostion, shadowProps.ShadowWidth}
                Return New System.ComponentModel.Design.Serialization.InstanceDescriptor(ctor, cv)
            ElseIf (destinationType Is GetType(String)) Then
                If (culture Is Nothing) Then
                    culture = Globalization.CultureInfo.CurrentCulture
                End If
                ' The enum and the Int16 become numeric text and the trailing Nothing adds an
                ' empty field, e.g. "Gray,1,5,", which ConvertFrom reads back.
                Return Join(New String() {System.Drawing.ColorTranslator.ToHtml(shadowProps.ShadowColor), shadowProps.ShadowPostion, shadowProps.ShadowWidth, Nothing}, ",")
            Else
                Return MyBase.ConvertTo(context, culture, value, destinationType)
            End If
        Catch exp As Exception
            Throw New ArgumentException
        End Try

    End Function
End Class
