' Holds the eight settings of a shape's outline; every setter stores its value and then raises
' PropertyChanged, which ShapeEx subscribes to in its BorderOptions setter, so changing one
' sub-property in place repaints the owning control. The constructor writes the fields directly
' and raises nothing, since no listener can be attached before the object exists. The
' TypeConverter and NotifyParentProperty attributes let the designer show the object as an
' expandable group whose edits refresh the parent property.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' Outline of a ShapeEx: width, colour and dash style, or a gradient between two colours
''' when GradiantBorder is set. Border3DStyle frames a Rectangle shape when it is not Flat.
''' </summary>
<TypeConverter(GetType(ExpandableObjectConverter))> _
Public Class BorderProperties
    ''' <summary>
    ''' Backing fields. ShapeEx builds its default with width 1, Silver, no gradient, Solid, Flat,
    ''' empty gradient colours and Horizontal.
    ''' </summary>
    Private __BorderWidth As Int16
    Private __BorderColor As Color
    Private __GradiantBorder As Boolean
    Private __DashStyle As DashStyle
    Private __Border3DStyle As Border3DStyle
    Private __GradiantStartColor As Color
    Private __GradiantEndColor As Color
    Private __GradiantMode As LinearGradientMode

    ''' <summary>
    ''' Arguments follow the field order above, so a call reads the same as the field list.
    ''' </summary>
    Public Sub New(ByVal BorderWidth As Int16, ByVal BorderColor As Color, ByVal GradiantBorder As Boolean, ByVal DashStyle As DashStyle, _
                   ByVal Border3DStyle As Border3DStyle, ByVal GradiantStartColor As Color, ByVal GradiantEndColor As Color, ByVal GradiantMode As LinearGradientMode)
        __BorderWidth = BorderWidth
        __BorderColor = BorderColor
        __GradiantBorder = GradiantBorder
        __DashStyle = DashStyle
        __Border3DStyle = Border3DStyle
        __GradiantStartColor = GradiantStartColor
        __GradiantEndColor = GradiantEndColor
        __GradiantMode = GradiantMode
    End Sub

    <NotifyParentProperty(True)> _
    Public Property BorderWidth() As Int16
        Get
            Return __BorderWidth
        End Get
        Set(ByVal value As Int16)
            ' The value is stored before the event is raised, so a listener that repaints reads
            ' the new value. The event fires even when the value is unchanged.
            __BorderWidth = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <NotifyParentProperty(True)> _
    Public Property BorderColor() As Color
        Get
            Return __BorderColor
        End Get
        Set(ByVal value As Color)
            __BorderColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' When True, ShapeEx strokes with a gradient from GradiantStartColor to GradiantEndColor along
    ''' GradiantMode and ignores BorderColor.
    ''' </summary>
    <NotifyParentProperty(True)> _
    Public Property GradiantBorder() As Boolean
        Get
            Return __GradiantBorder
        End Get
        Set(ByVal value As Boolean)
            __GradiantBorder = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <NotifyParentProperty(True)> _
    Public Property DashStyle() As DashStyle
        Get
            Return __DashStyle
        End Get
        Set(ByVal value As DashStyle)
            __DashStyle = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' ShapeEx draws this frame only around a Rectangle shape, only when BorderWidth is above zero,
    ''' and never for Flat.
    ''' </summary>
    <NotifyParentProperty(True)> _
    Public Property Border3DStyle() As Border3DStyle
        Get
            Return __Border3DStyle
        End Get
        Set(ByVal value As Border3DStyle)
            __Border3DStyle = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <NotifyParentProperty(True)> _
    Public Property GradiantStartColor() As Color
        Get
            Return __GradiantStartColor
        End Get
        Set(ByVal value As Color)
            __GradiantStartColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <NotifyParentProperty(True)> _
    Public Property GradiantEndColor() As Color
        Get
            Return __GradiantEndColor
        End Get
        Set(ByVal value As Color)
            __GradiantEndColor = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    <NotifyParentProperty(True)> _
    Public Property GradiantMode() As LinearGradientMode
        Get
            Return __GradiantMode
        End Get
        Set(ByVal value As LinearGradientMode)
            __GradiantMode = value
            RaiseEvent PropertyChanged()
        End Set
    End Property

    ''' <summary>
    ''' The event carries no arguments, so a listener cannot tell which property changed; ShapeEx
    ''' simply invalidates the whole control.
    ''' </summary>
    Public Event PropertyChanged()
End Class
