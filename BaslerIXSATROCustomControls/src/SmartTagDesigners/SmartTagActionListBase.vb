Imports System.ComponentModel
Imports System.ComponentModel.Design

Namespace SmartTagDesigners
    ''' <summary>
    ''' Base of the smart-tag action lists: a subclass names its headers and properties in
    ''' AddActionItems; the list is built from them each time the designer asks for it.
    ''' </summary>
    Public MustInherit Class SmartTagActionListBase
        Inherits DesignerActionList

        Private _items As DesignerActionItemCollection

        Public Sub New(ByVal component As IComponent)
            MyBase.New(component)
        End Sub

        ''' <summary>Adds the headers and properties of this list.</summary>
        Public MustOverride Sub AddActionItems()

        Protected Sub AddActionHeader(ByVal text As String)
            _items.Add(New DesignerActionHeaderItem(text))
        End Sub

        ''' <summary>Adds a property of the list (not of the control) to the section category.</summary>
        Protected Sub AddActionProperty(ByVal memberName As String, ByVal displayName As String, ByVal category As String, ByVal description As String)
            _items.Add(New DesignerActionPropertyItem(memberName, displayName, category, description))
        End Sub

        ''' <summary>
        ''' Sets the control's property through its descriptor so that the designer records the
        ''' change (undo, serialization).
        ''' </summary>
        Protected Sub SetPropertyByName(ByVal control As Object, ByVal propertyName As String, ByVal value As Object)
            Dim prop As PropertyDescriptor = TypeDescriptor.GetProperties(control)(propertyName)
            If prop Is Nothing Then
                Throw New ArgumentException(String.Format("Property '{0}' not found.", propertyName), "propertyName")
            End If
            prop.SetValue(control, value)
        End Sub

        Public Overrides Function GetSortedActionItems() As DesignerActionItemCollection
            _items = New DesignerActionItemCollection()
            AddActionItems()
            Return _items
        End Function
    End Class
End Namespace
